Imports System.Diagnostics
Imports FENTEDOR.ImageResize

' Starting mgirb.exe: with no argument it ends; with the shell menu's list file,
' line 1 picks the panel and the other lines give the files, folders expanded to their images.
<Collection("mgirb settings")>
Public Class StartTests

    <Fact>
    Public Sub WithNoArgumentTheProgramEnds()
        Dim start As New ProcessStartInfo(Process.GetCurrentProcess().MainModule.FileName, """" & GetType(frmMain).Assembly.Location & """") With {.UseShellExecute = False}
        Using program = Process.Start(start)
            Dim ended = program.WaitForExit(60000)
            If Not ended Then program.Kill()
            Assert.True(ended)
            Assert.Equal(0, program.ExitCode)
        End Using
    End Sub

    <Fact>
    Public Sub TheListFileChoosesTheResizePanelAndExpandsFolders()
        Dim folder = NewFolder()
        Dim inner = Directory.CreateDirectory(Path.Combine(folder, "a", "b")).FullName
        Dim deep = NewImage(inner, "deep.gif", 10, 10, Color.Red)
        File.WriteAllText(Path.Combine(inner, "notes.txt"), "")
        Dim one = NewImage(NewFolder(), "one.png", 10, 10, Color.Blue)
        Using form = Open("2", Path.Combine(folder, "a"), one)
            Assert.True(form.tblMain.Visible)
            Assert.False(form.tblConvert.Visible)
            Assert.Equal({deep, one}, form.List)
            form.Close()
        End Using
    End Sub

End Class
