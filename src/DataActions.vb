Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Manages the application's trial and registration state and checks product keys. The state is
''' kept as a TripleDES-encrypted text record in a file under the user's local application data
''' folder. CheckCopy is the entry point: it loads the record through CheckDataSources, which seeds
''' it and the support binaries from Support_Files on first run. It then reads the record's leading
''' marker and sets the shared DL and IsTrial values that other code reads through properties.
''' Starting a trial, expiring it and registering each rewrite the whole record through WriteMyFile,
''' while ValidateKey works independently of the file.
''' </summary>
Class DataActions

    ''' <summary>
    ''' Decrypted record from the last successful CheckDataSources call; CheckCopy parses it.
    ''' </summary>
    Dim Shared __FinalData As String

    ''' <summary>
    ''' Holds 32 characters, so any value mod 32 plus one indexes it; ValidateKey maps hash bytes
    ''' onto it.
    ''' </summary>
    Const VALID_CHARS As String = "0123456789ABCDEFGHJKLMNPQRTUVWXY"
    Const RANDOM_LOWER As Long = 0
    Const RANDOM_UPPER As Long = 31

    ''' <summary>
    ''' Holds 24 ASCII bytes, a key length TripleDES accepts, and is shared by every encrypt and
    ''' decrypt call in the class.
    ''' </summary>
    Dim Shared __LetMeIn() As Byte = Encoding.ASCII.GetBytes("24-BYTE-KEY-PLACEHOLDER!")

    Dim Shared __LetMeInString As String = "KEY_SALT_PLACEHOLDER"

    ''' <summary>
    ''' Name of the state file, used both in Support_Files and in the app data folder.
    ''' </summary>
    Dim Shared __SubFile As String = "sys13.dll" + ".fwt"
    ''' <summary>
    ''' Separator and prefix of every record. It is five characters long, so the prefix plus a
    ''' three-letter marker fills the eight characters CheckCopy compares.
    ''' </summary>
    Dim Shared __SplitKey As String = "(&" + "%^&"

    Public Shared __Version As String = "1.3"

    ''' <summary>
    ''' Trial length in days. A fresh trial sets DL to this value, and CalculateTrial subtracts the
    ''' days used from it.
    ''' </summary>
    Dim Shared __TD As Integer = 15
    ''' <summary>
    ''' Eight-byte IV matching the TripleDES block size, always used together with __LetMeIn.
    ''' </summary>
    Dim Shared __iv() As Byte = New Byte(7) {}

    Public Shared __ProductName As String = "PNG to PDF Converter"
    Public Shared __AppDataProductName As String = "PNG_to_PDF_Converter"
    Public Shared __ProductWebsite As String = "https://product-site.example"
    Public Shared __Purchase As String = "https://product-site.example/#purchase"
    Public Shared __Contact As String = "https://product-site.example/#contact"
    Public Shared __ProductHelp As String = "https://product-site.example/help.html"
    ''' <summary>
    ''' Evaluated once when the class initialises, from the current user's Documents folder.
    ''' </summary>
    Public Shared __DefaultOutputFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\BelvoVio Softwares\PNG to PDF Converter\Output"
    Public Shared __AppDataFolder As String = "BelvoVio_Softwares"
    Public Shared __Copyright As String = "Copyright © BelvoVio Softwares. All rights reserved."

    ''' <summary>
    ''' Days left in the trial; it stays 0 until CheckCopy sets it.
    ''' </summary>
    Dim Shared __DL As Integer = 0
    ''' <summary>
    ''' Starts True, so the copy counts as a trial until CheckCopy finds a valid registered record.
    ''' </summary>
    Dim Shared __IsTrial As Boolean = True

    Public Shared ReadOnly Property TD As Integer
        Get
            Return __TD
        End Get
    End Property

    Public Shared ReadOnly Property DL As Integer
        Get
            Return __DL
        End Get
    End Property

    ''' <summary>
    ''' Can be set from outside, which changes the in-memory state without touching the stored
    ''' record.
    ''' </summary>
    Public Shared Property IsTrial As Boolean
        Get
            Return __IsTrial
        End Get
        Set(ByVal value As Boolean)
            __IsTrial = value
        End Set
    End Property

    ''' <summary>
    ''' Copies the external converter executable and its runtime DLLs from Support_Files into the
    ''' app data folder, overwriting existing copies. The first failing copy skips the remaining
    ''' ones and shows an error box.
    ''' </summary>
    Private Shared Sub CopyProcessorFiles()
        Try
            My.Computer.FileSystem.CopyFile("Support_Files\magick.exe", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & __AppDataFolder & "\" & __AppDataProductName & "\magick.exe", True)
            My.Computer.FileSystem.CopyFile("Support_Files\mfc140u.dll", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & __AppDataFolder & "\" & __AppDataProductName & "\mfc140u.dll", True)
            My.Computer.FileSystem.CopyFile("Support_Files\msvcp140.dll", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & __AppDataFolder & "\" & __AppDataProductName & "\msvcp140.dll", True)
            My.Computer.FileSystem.CopyFile("Support_Files\msvcp140_1.dll", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & __AppDataFolder & "\" & __AppDataProductName & "\msvcp140_1.dll", True)
            My.Computer.FileSystem.CopyFile("Support_Files\msvcp140_2.dll", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & __AppDataFolder & "\" & __AppDataProductName & "\msvcp140_2.dll", True)
            My.Computer.FileSystem.CopyFile("Support_Files\msvcp140_atomic_wait.dll", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & __AppDataFolder & "\" & __AppDataProductName & "\msvcp140_atomic_wait.dll", True)
            My.Computer.FileSystem.CopyFile("Support_Files\msvcp140_codecvt_ids.dll", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & __AppDataFolder & "\" & __AppDataProductName & "\msvcp140_codecvt_ids.dll", True)
            My.Computer.FileSystem.CopyFile("Support_Files\vcomp140.dll", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & __AppDataFolder & "\" & __AppDataProductName & "\vcomp140.dll", True)
            My.Computer.FileSystem.CopyFile("Support_Files\vcruntime140.dll", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & __AppDataFolder & "\" & __AppDataProductName & "\vcruntime140.dll", True)
            My.Computer.FileSystem.CopyFile("Support_Files\vcruntime140_1.dll", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & __AppDataFolder & "\" & __AppDataProductName & "\vcruntime140_1.dll", True)
        Catch ex As Exception
            MsgBox("Error in loading application files, please install application again and retry.", MsgBoxStyle.Critical, __ProductName)
        End Try
    End Sub

    ''' <summary>
    ''' Starts a trial by storing the separator followed by the current tick count. On the next
    ''' CheckCopy this record has no marker, so it falls to the last branch, where CalculateTrial
    ''' reads the ticks as the start time.
    ''' </summary>
    Private Shared Function EnterTrial() As Boolean
        Try
            Dim currentDateTimeTicks As Long = Now.Ticks
            WriteMyFile(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & __AppDataFolder & "\" & __AppDataProductName & "\" & __SubFile, __SplitKey & currentDateTimeTicks)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Replaces the record with the separator plus the "pxe" marker, so later runs take the
    ''' matching branch in CheckCopy.
    ''' </summary>
    Private Shared Function EndTrial() As Boolean
        Try
            WriteMyFile(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & __AppDataFolder & "\" & __AppDataProductName & "\" & __SubFile, __SplitKey & "pxe")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads the record into __FinalData and returns True only when it decrypts to a non-empty
    ''' string. If the app data file is absent, ReadMyFile gives Nothing, and the method copies in
    ''' the seed file, copies the support binaries and retries the read once.
    ''' </summary>
    Private Shared Function CheckDataSources() As Boolean
        Try
            Dim ReadData As String = ReadMyFile(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & __AppDataFolder & "\" & __AppDataProductName & "\" & __SubFile)
            If ReadData IsNot Nothing Then
                If ReadData <> String.Empty Then
                    __FinalData = ReadData
                    Return True
                Else
                    Return False
                End If
            Else
                ' This first-run path is taken only when no record exists yet in the app data
                ' folder; the copy does not overwrite.
                If File.Exists("Support_Files/" & __SubFile) = True Then
                    My.Computer.FileSystem.CopyFile("Support_Files/" & __SubFile, Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & __AppDataFolder & "\" & __AppDataProductName & "\" & __SubFile)
                    CopyProcessorFiles()
                    ReadData = ReadMyFile(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & __AppDataFolder & "\" & __AppDataProductName & "\" & __SubFile)
                    If ReadData IsNot Nothing Then
                        If ReadData <> String.Empty Then
                            __FinalData = ReadData
                            Return True
                        Else
                            Return False
                        End If
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Encrypts pData as ASCII and replaces the whole file. The zero byte written after the data is
    ''' the end marker that ReadMyFile stops at.
    ''' </summary>
    Private Shared Function WriteMyFile(pFilePath As String, pData As String) As Boolean
        Try
            Dim fs As FileStream = New FileStream(pFilePath, FileMode.Create, FileAccess.Write)
            Dim tdes As TripleDES = New TripleDESCryptoServiceProvider()
            Dim cs As CryptoStream = New CryptoStream(fs, tdes.CreateEncryptor(__LetMeIn, __iv), CryptoStreamMode.Write)
            Dim encryptedBytes As Byte() = Encoding.ASCII.GetBytes(pData)
            cs.Write(encryptedBytes, 0, encryptedBytes.Length)
            cs.WriteByte(0)
            cs.Close()
            fs.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Decrypts one byte at a time until the zero terminator written by WriteMyFile. Returns
    ''' Nothing if the file is missing or any step throws, and an empty string if the first
    ''' decrypted byte is zero.
    ''' </summary>
    Private Shared Function ReadMyFile(pFilePath As String) As String
        Try
            Dim levelFile As FileInfo = New FileInfo(pFilePath)
            If levelFile.Exists Then
                Dim fs As FileStream = New FileStream(pFilePath, FileMode.Open, FileAccess.Read)
                Dim tdes As TripleDES = New TripleDESCryptoServiceProvider()
                Dim cs As CryptoStream = New CryptoStream(fs, tdes.CreateDecryptor(__LetMeIn, __iv), CryptoStreamMode.Read)
                Dim decrBytes As StringBuilder = New StringBuilder()
                Dim bytesRead As Integer

                ' Plaintext is never longer than its ciphertext, so the file length bounds the
                ' loop.
                For byteCount As Integer = 0 To fs.Length - 1
                    bytesRead = cs.ReadByte()
                    If bytesRead = 0 Then
                        Exit For
                    Else
                        decrBytes.Append(Convert.ToChar(bytesRead))
                    End If
                Next

                cs.Close()
                fs.Close()
                Return decrBytes.ToString()
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' In-memory counterpart of WriteMyFile, with no zero terminator; returns Nothing on any error.
    ''' </summary>
    Private Shared Function EncryptMyString(pString As String) As Byte()
        Try
            Dim encryptedBytes As Byte() = Encoding.ASCII.GetBytes(pString)
            Dim tdes As ICryptoTransform = New TripleDESCryptoServiceProvider().CreateEncryptor(__LetMeIn, __iv)
            Dim ms As MemoryStream = New MemoryStream()
            Dim cs As CryptoStream = New CryptoStream(ms, tdes, CryptoStreamMode.Write)
            cs.Write(encryptedBytes, 0, encryptedBytes.Length)
            ' Writes the padded final block so the stream holds the complete ciphertext before it
            ' is read back from position 0.
            cs.FlushFinalBlock()
            ms.Position = 0
            Dim encryptedBinary(ms.Length - 1) As Byte
            ms.Read(encryptedBinary, 0, ms.Length)
            cs.Close()
            Return encryptedBinary
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reverses EncryptMyString with the same key and IV. Input with the wrong length or padding
    ''' throws inside the method and yields Nothing.
    ''' </summary>
    Private Shared Function DecryptMyBytes(pBytes As Byte()) As String
        Try
            Dim tdes As ICryptoTransform = New TripleDESCryptoServiceProvider().CreateDecryptor(__LetMeIn, __iv)
            Dim ms As MemoryStream = New MemoryStream()
            Dim cs As CryptoStream = New CryptoStream(ms, tdes, CryptoStreamMode.Write)
            cs.Write(pBytes, 0, pBytes.Length)
            cs.FlushFinalBlock()
            ms.Position = 0
            Dim decryptedBinary(ms.Length - 1) As Byte
            ms.Read(decryptedBinary, 0, ms.Length)
            cs.Close()
            Return Encoding.ASCII.GetString(decryptedBinary)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the days remaining for a record of the form separator plus ticks, which splits into
    ''' an empty first part and the tick string. Example: if the trial started 4 calendar days ago,
    ''' daysUsed is 4 and the result is 15 - 4 = 11. A record of any other shape, a start date in
    ''' the future or a used-up trial all give 0.
    ''' </summary>
    Private Shared Function CalculateTrial(pFileData As String) As Integer
        Try
            Dim splitData() As String = pFileData.Split(New String() {__SplitKey}, StringSplitOptions.None)
            If splitData.Length = 2 Then
                Dim startTime As DateTime = New DateTime(Convert.ToInt64(splitData(1)))
                ' The day interval compares calendar dates only, so the time of day never changes
                ' the count.
                Dim daysUsed As Long = DateDiff(DateInterval.Day, startTime.Date, DateTime.Now.Date, FirstDayOfWeek.Saturday, FirstWeekOfYear.FirstFullWeek)
                If daysUsed >= 0 Then
                    Dim remainingDays As Integer = __TD - Convert.ToInt32(daysUsed)
                    If remainingDays > 0 Then
                        Return remainingDays
                    Else
                        Return 0
                    End If
                Else
                    Return 0
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns the MD5 hash of the UTF-8 bytes as 32 lowercase hex digits, or an empty string on
    ''' error.
    ''' </summary>
    Private Shared Function EncryptStringMD5(pStrToEncrypt As String) As String
        Try
            Dim ue As UTF8Encoding = New UTF8Encoding()
            Dim byteSource As Byte() = ue.GetBytes(pStrToEncrypt)
            Dim md5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()
            Dim byteHash As Byte() = md5.ComputeHash(byteSource)
            Dim strHex As String = ""

            For i As Integer = 0 To byteHash.Length - 1
                ' Pads each byte to two digits, so 0x0A becomes "0a" and the digit pairs line up
                ' with bytes for ValidateKey.
                strHex += Convert.ToString(byteHash(i), 16).PadLeft(2, "0"c)
            Next

            Return strHex.PadLeft(32, "0"c)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' A record written by RegTrial splits into exactly three parts: an empty string, the marker
    ''' and the user name. A user name that contains the separator produces more parts and fails the
    ''' check.
    ''' </summary>
    Private Shared Function CheckUserData(pFileData As String) As Boolean
        Try
            Dim splitData() As String = pFileData.Split(New String() {__SplitKey}, StringSplitOptions.None)
            If splitData.Length = 3 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Marks the copy as registered to pUser by overwriting the record. DL and IsTrial in memory
    ''' stay unchanged until the next CheckCopy.
    ''' </summary>
    Public Shared Function RegTrial(pUser As String) As Boolean
        Try
            WriteMyFile(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & __AppDataFolder & "\" & __AppDataProductName & "\" & __SubFile, __SplitKey & "ger" & __SplitKey & pUser)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Must run before anything relies on DL or IsTrial. It compares the first eight characters of
    ''' the record with the separator plus a marker. "rnu" starts a fresh trial of TD days. "ger"
    ''' means registered if the record has the expected shape and expired otherwise. "pxe" means
    ''' expired. Anything else is treated as a running trial, whose remaining days are recalculated
    ''' and which is expired once they reach 0.
    ''' </summary>
    Public Shared Sub CheckCopy()
        Try
            If CheckDataSources() = True Then
                Dim StateIndicator As String = Mid(__FinalData, 1, 8)

                If StateIndicator = __SplitKey & "rnu" Then
                    __IsTrial = True
                    If EnterTrial() = True Then
                        __DL = __TD
                        __IsTrial = True
                    Else
                        __DL = 0
                        __IsTrial = False
                    End If
                ElseIf StateIndicator = __SplitKey & "ger" Then
                    If CheckUserData(__FinalData) = True Then
                        __IsTrial = False
                    Else
                        ' A malformed registered record is rewritten as an expired record rather
                        ' than left in place.
                        __DL = 0
                        If __DL = 0 Then EndTrial()
                        __IsTrial = True
                    End If
                ElseIf StateIndicator = __SplitKey & "pxe" Then
                    __DL = 0
                    __IsTrial = True
                Else
                    __IsTrial = True
                    ' Any record without a known marker, including a corrupted one, goes through
                    ' CalculateTrial, which returns 0 for it and so expires it.
                    __DL = CalculateTrial(__FinalData)
                    If __DL = 0 Then EndTrial()
                End If

            Else
                ' A missing, unreadable or empty record, or any exception, leaves the copy as a
                ' trial with no days left.
                __DL = 0
                __IsTrial = True
            End If

        Catch ex As Exception
            __DL = 0
            __IsTrial = True
        End Try

    End Sub

    ''' <summary>
    ''' A key is valid when it equals its first nine characters followed by sixteen characters
    ''' derived from the MD5 hash of those nine characters plus the salt, which makes a valid key 25
    ''' characters long. Each hex byte pair is taken mod 32 and used as a 1-based index into
    ''' VALID_CHARS. Example: the pair "ff" is 255, 255 mod 32 = 31, and index 32 gives "Y"; the
    ''' pair "a7" is 167, 167 mod 32 = 7, and index 8 gives "7".
    ''' </summary>
    Public Shared Function ValidateKey(pKey As String) As Boolean
        Try
            Dim firstHalf As String = Mid(pKey, 1, 9)
            Dim secondHalf As String = ""
            Dim org_Key As Long = 0

            Dim myMD As String = EncryptStringMD5(firstHalf & __LetMeInString)
            secondHalf = firstHalf
            For index As Integer = 1 To 16
                ' The pairs start at positions 1, 3, ..., 31, which covers all 32 hex digits.
                org_Key = CLng("&H" & Mid(myMD, index * 2 - 1, 2)) Mod 32
                secondHalf = secondHalf & Mid(VALID_CHARS, CInt(org_Key + 1), 1)
            Next

            ' The comparison is exact and case-sensitive, so lowercase letters or extra characters
            ' fail.
            If secondHalf = pKey Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
