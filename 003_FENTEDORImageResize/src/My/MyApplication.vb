Imports FENTEDOR.ImageResize
Imports FENTEDOR.BaseTools.LicenseCodes
Imports FENTEDOR.ImageResize.mduCodes

Namespace My
Partial Class MyApplication

    Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup

        ' The edition is read as a number from lt.dat in the program folder; if that file is
        ' missing or its text is not a whole number, the read or CLng throws here during startup.
        Dim licFile = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "lt.dat")

        CurrentSoftwareEdition = CLng(Microsoft.VisualBasic.FileIO.FileSystem.ReadAllText(licFile))

        If e.CommandLine.Count > 0 Then

            ' The first command-line argument names a list file, and only a first line of exactly
            ' "**" selects the converter form.
            ListPath = e.CommandLine.Item(0)

            Dim s = System.IO.File.ReadAllLines(ListPath)

            If s.Length > 0 AndAlso s(0) = "**" Then

                Dim myFrm As New frmConvertor

                ' When the converter returns Abort, Exit Sub lets startup carry on to the main
                ' form; any other result reaches End, which stops the whole program.
                If myFrm.ShowDialog = DialogResult.Abort Then

                    Exit Sub

                End If

                End

            End If

        End If

    End Sub

    Private Sub MyApplication_UnhandledException(sender As Object, e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException

        MessageBox.Show(e.Exception.Message & vbCrLf & e.Exception.ToString)

    End Sub

End Class
End Namespace
