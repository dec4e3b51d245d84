' Records errors as separate text files in an ErrorRecords folder under the user's
' application-data folder, inside company and product subfolders, and later sends them to a
' server. RecordError writes one file per call. Upload starts a background thread that posts each
' file only when LicenseCodes.ShareErrors is true, and deletes a file only when the server answers
' OK.
Imports System.ComponentModel
Imports System.IO

<LicenseProvider(GetType(Licensing.ActivationLicenseProvider))>
Public Class ErrorRecorder

    Shared Sub New()
        LicenseManager.Validate(GetType(ErrorRecorder))
    End Sub

    Private Shared Function ErrorPath() As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), My.Application.Info.CompanyName, My.Application.Info.ProductName, "ErrorRecords")
    End Function


    Public Shared Sub RecordError(sec As String, method As String, Line As Integer, err As String)
        ' The folder is created on demand, so callers need no setup step first.
        If Not FileIO.FileSystem.DirectoryExists(ErrorPath) Then FileIO.FileSystem.CreateDirectory(ErrorPath)
        Randomize()
        Dim r As Integer = CInt(Rnd() * 10000)
        ' The timestamp plus a four-digit random suffix keeps names of records from the same
        ' second apart in most cases; for example, Rnd returning 0.0042 gives r = 42, formatted as
        ' 0042.
        Dim FilePath = Path.Combine(ErrorPath, "ERR" & Now.ToString("yyyyMMddhhmmss") & "-" & Format(r, "0000") & ".err")
        Dim sb As New Text.StringBuilder
        With sb
            .AppendLine("SECTION:" & sec)
            .AppendLine("DateTime: " & Now.ToString("yyyy-MM-dd hh:mm:ss"))
            .AppendLine("Method: " & method)
            .AppendLine("Error Line: " & Line)
            .AppendLine("Error Description: " & err)
            .AppendLine()
            .AppendLine("------------------------------------------------------")
            .AppendLine()
        End With
        ' Append mode adds to an existing file of the same name instead of replacing it.
        FileIO.FileSystem.WriteAllText(FilePath, sb.ToString, True)
    End Sub
    Public Shared Sub Upload()
        ' A background thread does not hold the process open, so exiting the program can cut
        ' pending uploads short.
        Dim thread As New Threading.Thread(AddressOf UploadErrThread)
        thread.IsBackground = True
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
    End Sub

    Private Shared Sub UploadErrThread()
        If Not FileIO.FileSystem.DirectoryExists(ErrorPath) Then FileIO.FileSystem.CreateDirectory(ErrorPath)
        Dim files = FileIO.FileSystem.GetFiles(ErrorPath)
        ' With sharing off, nothing is sent and the files stay on disk.
        If LicenseCodes.ShareErrors Then
            For Each file In files
                ' Only WebException is caught here, so other exceptions, for example from the
                ' delete, are not handled by this loop.
                Try
                    ' Only a reply that is exactly OK after trimming deletes the file; any other
                    ' reply keeps it for a later Upload call.
                    If (UploadFile("http://" & "www.vendor-a.example" & "/uploaderr.php", file)).Trim = "OK" Then
                        FileIO.FileSystem.DeleteFile(file, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
                    End If
                Catch ex As Net.WebException
                    ' A failed send leaves the file for the next call.
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Despite the parameter names, the first is the target address and the second is the local
    ''' file path; the reply bytes are decoded as ASCII.
    ''' </summary>
    Private Shared Function UploadFile(FileFullPath As String, dirstr As String) As String
        Dim client As New Net.WebClient
        Dim arrResult As Byte()
        arrResult = client.UploadFile(FileFullPath, dirstr)
        Dim RetFromServer = System.Text.Encoding.ASCII.GetString(arrResult)
        Return RetFromServer
    End Function

End Class
