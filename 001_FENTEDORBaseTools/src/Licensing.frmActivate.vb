Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars

Partial Public Class frmActivate
    Inherits XtraForm

    ''' <summary>
    ''' Runs only when the progress bar is at exactly 100. It stops the timer, re-enables the
    ''' activation controls, posts the machine and serial request to the brand's license endpoint,
    ''' and then chooses a branch from the reply text. A reply carrying the serial and software name
    ''' is a license payload, which is either downloaded or Base64-decoded into welcome.txt beside
    ''' the executable. Any other reply is shown as an error.
    ''' </summary>
    Private Async Sub StartActivation()
        ' At any other position the method does nothing; this is the only place the timer is
        ' stopped.
        If Me.prgProgress.Position = 100 Then
            tmrAuto.Stop()
            Me.LayoutControlGroup3.Enabled = True
            Me.btnActivate.Enabled = True

            Dim MachineId As String = Me._serialNumber
            Dim MachineRequest As String = String.Format("LicensePath={0}&LicensedProduct={1}", MachineId)
            Dim SerialRequest As String = String.Format("SerialNumber={0}", Me.txt_0_Serial.Text)

            ' Every branch below tests the reply with substring checks in order, so a reply
            ' containing both Unauthorized and -101 takes the Unauthorized branch.
            Dim Response As String = Await Communications.PHP_Async(LicenseCodes.Brand.GetLink() & "/controllers/postLicense.php", "AUTH_USERNAME", MachineRequest & SerialRequest)

            Try
                If Response.Contains("Unauthorized") Then
                    MessageBoxMdu.ShowMessage(Me, "Communication Error", LicenseCodes.ERROR_CONNECT_FAIL, MessageBoxButtons.OK)
                ElseIf Response.Contains("-101") Then
                    MessageBoxMdu.ShowMessage(Me, "Unknown Error", LicenseCodes.ERROR_NO_EMAIL & LicenseCodes.Brand.GetSaleEmail() & ".", MessageBoxButtons.OK)
                ElseIf Response.Contains(vbCrLf & Me._serialNumber & vbCrLf & Me.SoftwareName) Then
                    ' Makes sure the LICENSING folder beside the executable exists before anything
                    ' is written.
                    If FileIO.FileSystem.DirectoryExists(String.Concat(My.Application.Info.DirectoryPath, "\LICENSING")) = False Then FileIO.FileSystem.CreateDirectory(String.Concat(My.Application.Info.DirectoryPath, "\LICENSING"))
                    Dim ResponseWithoutKey As String = Response.Replace(vbCrLf & Me._serialNumber & vbCrLf & Me.SoftwareName, "")
                    Dim DownloadLink As String = ResponseWithoutKey.ToString.Replace("-BEGIN_LICENSE-", "")
                    DownloadLink = DownloadLink.Replace("-END_LICENSE-", "").Replace(vbCr, "")
                    Try
                        ' A reply that held only the serial block and markers leaves an empty
                        ' payload, which is reported without closing the form.
                        If DownloadLink.Trim = "" Then
                            MessageBoxMdu.ShowMessage(Me, "Hmm, an unknown error", "Sorry, there was an unknown error." & ControlChars.CrLf &
                                        "If you keep getting this during activation, Director A.I. can't be started." & ControlChars.CrLf &
                                        "Please email " & LicenseCodes.Brand.GetSaleEmail() & " for help.", MessageBoxButtons.OK)
                        ElseIf DownloadLink.StartsWith("Welcome!") Then
                            Dim TargetPath As String = String.Concat(My.Application.Info.DirectoryPath, "\welcome.txt")
                            ' The temp file is named after the text following the last slash in
                            ' the payload.
                            Dim TempFilePath As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, DownloadLink.Split("/"c).Last.Trim())
                            ' The two-argument DownloadFile does not overwrite an existing file,
                            ' so a leftover temp file from an earlier attempt is deleted first.
                            If FileIO.FileSystem.FileExists(TempFilePath) Then FileIO.FileSystem.DeleteFile(TempFilePath, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
                            My.Computer.Network.DownloadFile(DownloadLink, TempFilePath)
                            ClientShell.FileInstaller.UnblockFile(TempFilePath)
                            ' Copying with overwrite set to True replaces any welcome.txt left by
                            ' a previous activation.
                            FileIO.FileSystem.CopyFile(TempFilePath, TargetPath, True)
                            MessageBoxMdu.ShowMessage(Me, "#Done", "Welcome! Once you press Ok on this message, you can start using  Director A.I.", MessageBoxButtons.OK)
                            ' Success is reported through ActivationResult. DialogResult is set to
                            ' Abort on every path here that sets it.
                            Me.DialogResult = DialogResult.Abort
                            Me.ActivationResult = LicenseCodes.ActivationResults.Activated
                            Me.Kill()
                            Me.Close()
                        Else
                            ' Any other payload is treated as Base64. Invalid text throws
                            ' FormatException, which falls into the catch below. WriteAllBytes
                            ' with append set to False replaces the existing file.
                            Dim FileBytes() As Byte = Convert.FromBase64String(DownloadLink.Trim())
                            Dim OutputPath As String = String.Concat(My.Application.Info.DirectoryPath, "\welcome.txt")
                            FileIO.FileSystem.WriteAllBytes(OutputPath, FileBytes, False)
                            ClientShell.FileInstaller.UnblockData(FileBytes)
                            MessageBoxMdu.ShowMessage(Me, "#Done", "Congrats! Director A.I. has been activated!", MessageBoxButtons.OK)
                            Me.DialogResult = DialogResult.Abort
                            Me.ActivationResult = LicenseCodes.ActivationResults.Activated
                            Me.Kill()
                            Me.Close()
                        End If
                    Catch LastError As Exception

                        ' The check ignores case. When the exception message contains the
                        ' expired-trial text, the server's payload is shown instead of the
                        ' exception message, and the form is aborted.
                        If LastError.Message.ToLower.Contains(LicenseCodes.ERROR_EXPIRED_TRIAL.ToLower) Then
                            MessageBoxMdu.ShowMessage(Me, "Hmm, an unknown error", DownloadLink.Trim & LicenseCodes.ERROR_NO_PLEASE_REPORT & LicenseCodes.Brand.GetSaleEmail() & " for help.", MessageBoxButtons.OK)
                            Me.DialogResult = DialogResult.Abort
                            Me.Kill()
                        ElseIf DownloadLink.Trim = "" Then
                            MessageBoxMdu.ShowMessage(Me, "Hmm, an unknown error", "Sorry, there was an unknown error." & ControlChars.CrLf &
                                        "If you keep getting this during activation, Director A.I. can't be started." & ControlChars.CrLf &
                                        "Please email " & LicenseCodes.Brand.GetSaleEmail() & " for help.", MessageBoxButtons.OK)
                            Me.DialogResult = DialogResult.Abort
                            Me.Kill()
                        Else
                            ' Other failures only show the exception message. DialogResult is left
                            ' unset, so the form stays open and the re-enabled Activate button can
                            ' be pressed again.
                            MessageBoxMdu.ShowMessage(Me, "Hmm, an unknown error", LastError.Message & LicenseCodes.ERROR_NO_PLEASE_REPORT & LicenseCodes.Brand.GetSaleEmail() & " for help.", MessageBoxButtons.OK)
                        End If
                    End Try

                ElseIf Response.Length > 1000 Then
                    Dim CleanedSerialResponse As String = Response.Replace(vbCrLf & Me._serialNumber & vbCrLf & Me.SoftwareName, "")
                    Dim CleanedSerialResult As String = CleanedSerialResponse.ToString.Replace(vbCrLf, "")
                    CleanedSerialResult = CleanedSerialResult.Replace("-END_LICENSE-", "").Replace(vbCr, "")
                    If CleanedSerialResult.Trim <> "" Then
                        MessageBoxMdu.ShowMessage(Me, "Hmm, an unknown error", CleanedSerialResult.Trim & LicenseCodes.ERROR_NO_PLEASE_REPORT & LicenseCodes.Brand.GetSaleEmail() & " for help.", MessageBoxButtons.OK)
                        Me.DialogResult = DialogResult.Abort
                        Me.Kill()
                    ElseIf CleanedSerialResult.Trim = "" Then
                        MessageBoxMdu.ShowMessage(Me, "Hmm, an unknown error", "Sorry, there was an unknown error." & ControlChars.CrLf &
                                    "If you keep getting this during activation, Director A.I. can't be started." & ControlChars.CrLf &
                                    "Please email " & LicenseCodes.Brand.GetSaleEmail() & " for help.", MessageBoxButtons.OK)
                        Me.DialogResult = DialogResult.Abort
                        Me.Kill()
                    Else
                        MessageBoxMdu.ShowMessage(Me, "Unknown Error", LicenseCodes.ERROR_UNKNOWN, MessageBoxButtons.OK)
                    End If

                Else
                    ' Shorter replies are cleaned the same way. For example, "Serial in use" &
                    ' vbCrLf & "-END_LICENSE-" first loses the CRLF and then the marker, leaving
                    ' "Serial in use", which is shown before the form is aborted.
                    Dim CleanedResponse As String = Response.Replace(vbCrLf & Me._serialNumber & vbCrLf & Me.SoftwareName, "")
                    Dim CleanedResult As String = CleanedResponse.ToString.Replace(vbCrLf, "")
                    CleanedResult = CleanedResult.Replace("-END_LICENSE-", "").Replace(vbCr, "")
                    If CleanedResult.Trim <> "" Then
                        MessageBoxMdu.ShowMessage(Me, "Hmm, an unknown error", CleanedResult.Trim & LicenseCodes.ERROR_NO_PLEASE_REPORT & LicenseCodes.Brand.GetSaleEmail() & " for help.", MessageBoxButtons.OK)
                        Me.DialogResult = DialogResult.Abort
                        Me.Kill()
                    ElseIf CleanedResult.Trim = "" Then
                        MessageBoxMdu.ShowMessage(Me, "Hmm, an unknown error", "Sorry, there was an unknown error." & ControlChars.CrLf &
                                    "If you keep getting this during activation, Director A.I. can't be started." & ControlChars.CrLf &
                                    "Please email " & LicenseCodes.Brand.GetSaleEmail() & " for help.", MessageBoxButtons.OK)
                        Me.DialogResult = DialogResult.Abort
                        Me.Kill()
                    Else
                        MessageBoxMdu.ShowMessage(Me, "Unknown Error", LicenseCodes.ERROR_UNKNOWN, MessageBoxButtons.OK)
                    End If
                End If
            Catch CaughtError As Exception
                ' Reached when any step in the Try throws. Here Unauthorized must start the reply
                ' rather than just appear in it, and -101 gets a serial-specific message instead
                ' of the sales-email one.
                If Response.StartsWith("Unauthorized") Then
                    MessageBoxMdu.ShowMessage(Me, "Communication Error", LicenseCodes.ERROR_CONNECT_FAIL, MessageBoxButtons.OK)
                ElseIf Response.Contains("-101") Then
                    MessageBoxMdu.ShowMessage(Me, "Activation Error", "Sorry, this serial number can't be used with " & LicenseCodes.Brand.GetTheName() & ". Please check your serial number.", MessageBoxButtons.OK)
                Else
                    MessageBoxMdu.ShowMessage(Me, "I'm sorry", "Sorry, the activation could not be completed.", MessageBoxButtons.OK)
                End If
            End Try
        End If

    End Sub

End Class
