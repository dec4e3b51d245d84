Imports DevExpress.XtraEditors

Imports System.Linq

Partial Public Class frmActivate
    Inherits DevExpress.XtraEditors.XtraForm

    Public Async Sub Submit()
        Dim SoftwareInfo As String = $"Action=Request&SoftwareName={SoftwareName}"
        Dim VersionInfo As String = $"&SoftwareVersion={My.Application.Info.Version.ToString()}"
        Dim TitleInfo As String = $"&FullName={txt_1_title.Text}"
        Dim FirstNameInfo As String = $"{txt_2_FirstName.Text}"
        Dim LastNameInfo As String = $"{txt_3_LastName.Text}"
        Dim SerialInfo As String = $"&Serial={txt_0_Serial.Text}"
        Dim EmptyInfo As String = $"&Code={""}"
        Dim CountryInfo As String = $"&Country={txt_4_Country.Text}"
        Dim HostInfo As String = $"&Industry={_serialNumber}"
        Dim OsInfo As String = $"&Number={""}"
        Dim EmailInfo As String = $"&Email={txt_5_Email.Text}"
        Dim MachineInfo As String = $"&Comments={"NoComents"}"
        Dim TimestampInfo As String = $"&UploadDate={Now.ToString()}"
        Dim HostKey As String = $"&Token={_serialNumber}"
        Dim SerialKey As String = $"{txt_0_Serial.Text}"
        Dim ServerLink As String = LicenseCodes.Brand.GetLink()

        Dim Result As String = Await Communications.PHP_Async(ServerLink & "/AcError.php", "YOUR_API_KEY", HostKey & SerialKey)
        If Result = "SNError" Or Result = "CodeError" Then

            Result = Await Communications.PHP_Async(ServerLink & "/AcError.php", "YOUR_API_KEY", SoftwareInfo & VersionInfo & TitleInfo & FirstNameInfo & LastNameInfo & SerialInfo & EmptyInfo & CountryInfo & HostInfo & OsInfo & EmailInfo & MachineInfo)

            If Result.Trim() = "NothingStrange" Then
                _retryCount = 0
                If txt_0_Serial.Enabled Then
                    tmrAuto.Start()
                Else
                    MessageBoxMdu.ShowMessage(Me, "Serial Already Activated", "Information", MessageBoxButtons.OK)
                End If
            Else
                If MessageBoxMdu.ShowMessage(Me, "There is a problem with the serial you provided, Do you want to try again", "Attention", MessageBoxButtons.OK) = DialogResult.Yes Then
                    RetryActivation(Nothing, Nothing)
                End If
            End If

        ElseIf Result.Contains("NoComents") Then
            MessageBoxMdu.ShowMessage(Me, "Error", "Wrong Serial, Try Again Later", MessageBoxButtons.OK)
        ElseIf Result.Contains("CodeError") Then
            MessageBoxMdu.ShowMessage(Me, "Error", "Wrong Serial, Try Again Later Or Contact " & LicenseCodes.Brand.GetSaleEmail() & ".", MessageBoxButtons.OK)
        ElseIf Result.Contains("DMASER" & _serialNumber & "DMASER" & SoftwareName) Then

            If Not FileIO.FileSystem.DirectoryExists(My.Application.Info.DirectoryPath) Then
                FileIO.FileSystem.CreateDirectory(My.Application.Info.DirectoryPath)
            End If

            Dim TrimmedResponse As String = Result.Replace("DMASER" & _serialNumber & "DMASER" & SoftwareName, "")

            Dim CleanedResponse As String = TrimmedResponse.ToString().Replace("++2++", "+")
            CleanedResponse = CleanedResponse.Replace("++ ", "+").Replace("++3++", "")

            Try
                If CleanedResponse.Trim() = "" Then
                    MessageBoxMdu.ShowMessage(Me, "Error", "Wrong Serial, Try Again Later Or Contact " & LicenseCodes.Brand.GetSaleEmail() & ".", MessageBoxButtons.OK)
                ElseIf CleanedResponse.StartsWith("http") Then

                    Dim TargetPath As String = My.Application.Info.DirectoryPath & "\ASER.exe"
                    Dim DownloadPath As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, CleanedResponse.Split("/"c).Last().Trim())

                    If FileIO.FileSystem.FileExists(DownloadPath) Then
                        FileIO.FileSystem.DeleteFile(DownloadPath, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
                    End If

                    My.Computer.Network.DownloadFile(CleanedResponse, DownloadPath)

                    ClientShell.FileInstaller.VerifyVersion(DownloadPath)

                    FileIO.FileSystem.CopyFile(DownloadPath, TargetPath,
                                                True _
                                                )

                    MessageBoxMdu.ShowMessage(Me, "New Version Installed, Software will start after you click OK", "Information", MessageBoxButtons.OK)
                    Me.DialogResult = DialogResult.Abort
                    ActivationResult = LicenseCodes.ActivationResults.Activated
                    Kill()
                    Me.Close()
                Else

                    Dim LicenseBytes As Byte() = Convert.FromBase64String(CleanedResponse.Trim())
                    Dim LicensePath As String = My.Application.Info.DirectoryPath & "\ASER.exe"

                    ClientShell.FileInstaller.VerifyVersion(LicenseBytes)
                    FileIO.FileSystem.WriteAllBytes(LicensePath, LicenseBytes, False)

                    MessageBoxMdu.ShowMessage(Me, "New Version Installed, Software will start after you click OK", "Information", MessageBoxButtons.OK)

                    Me.DialogResult = DialogResult.Abort
                    ActivationResult = LicenseCodes.ActivationResults.Activated

                    Kill()
                    Me.Close()
                End If
            Catch CaughtError As Exception
                If CaughtError.Message.ToLower().Contains("base-64".ToLower()) Then
                    MessageBoxMdu.ShowMessage(Me, "Error", CleanedResponse.Trim() & " - Contact: " & LicenseCodes.Brand.GetSaleEmail(), MessageBoxButtons.OK)
                ElseIf CleanedResponse.Trim() = "" Then
                    MessageBoxMdu.ShowMessage(Me, "Error", "Wrong Serial, Try Again Later Or Contact " & LicenseCodes.Brand.GetSaleEmail() & ".", MessageBoxButtons.OK)
                Else
                    MessageBoxMdu.ShowMessage(Me, "Error", CaughtError.Message & " - Contact: " & LicenseCodes.Brand.GetSaleEmail(), MessageBoxButtons.OK)
                End If
            End Try

        ElseIf Result.Length > 1000 Then

            Dim StrippedResponse As String = Result.Replace("DMASER" & _serialNumber & "DMASER" & SoftwareName, "")

            Dim StrippedMessage As String = StrippedResponse.ToString().Replace("DMASER", "+")
            StrippedMessage = StrippedMessage.Replace("++ ", "+").Replace("++3++", "")

            If StrippedMessage.Trim() <> "" Then
                MessageBoxMdu.ShowMessage(Me, "Error", StrippedMessage.Trim() & " - Contact: " & LicenseCodes.Brand.GetSaleEmail(), MessageBoxButtons.OK)
            ElseIf StrippedMessage.Trim() = "" Then
                MessageBoxMdu.ShowMessage(Me, "Error", "Wrong Serial, Try Again Later Or Contact " & LicenseCodes.Brand.GetSaleEmail() & ".", MessageBoxButtons.OK)
            Else
                MessageBoxMdu.ShowMessage(Me, "Server Probablems, Try Again Later", "Error", MessageBoxButtons.OK)
            End If
        Else

            Dim ResultBase As String = Result.Replace("DMASER" & _serialNumber & "DMASER" & SoftwareName, "")

            Dim ResultFinal As String = ResultBase.ToString().Replace("DMASER", "+")
            ResultFinal = ResultFinal.Replace("++ ", "+").Replace("++3++", "")

            If ResultFinal.Trim() <> "" Then
                MessageBoxMdu.ShowMessage(Me, "Error", ResultFinal.Trim() & " - Contact: " & LicenseCodes.Brand.GetSaleEmail(), MessageBoxButtons.OK)
            ElseIf ResultFinal.Trim() = "" Then
                MessageBoxMdu.ShowMessage(Me, "Error", "Wrong Serial, Try Again Later Or Contact " & LicenseCodes.Brand.GetSaleEmail() & ".", MessageBoxButtons.OK)
            Else
                MessageBoxMdu.ShowMessage(Me, "Server Probablems, Try Again Later", "Error", MessageBoxButtons.OK)
            End If

        End If

    End Sub

End Class
