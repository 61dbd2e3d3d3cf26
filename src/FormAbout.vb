Partial Class FormAbout

#Region "Form Level Events"

    ''' <summary>
    ''' Fills the title and three labels from DataActions constants. An exception is swallowed, so a
    ''' failing line leaves it and every later label at its designer text.
    ''' </summary>
    Private Sub FormAbout_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            Me.Text = "About " & DataActions.__ProductName
            LabelProductName.Text = DataActions.__ProductName
            LabelVersion.Text = "Version " & DataActions.__Version
            LabelCopyright.Text = DataActions.__Copyright
        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
