Imports System.Reflection
Imports FENTEDOR.ImageResize

' Opens mgirb's window as the shell menu starts it (a list file: line 1 the mode, then files and
' folders) and reaches its private members. The settings store is kept in a folder of this test
' run (XDG_CONFIG_HOME is where Mono's ApplicationData lies), so no other program's settings mix in.
Friend Module Mgirb

    Private ReadOnly Store As String = Path.Combine(Path.GetTempPath(), "mgirb-tests-" & Guid.NewGuid().ToString("N"))

    Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "mgirb-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    Function NewImage(folder As String, name As String, width As Integer, height As Integer, color As Color) As String
        Dim file = Path.Combine(folder, name)
        Using bmp As New Bitmap(width, height)
            Using g = Graphics.FromImage(bmp)
                g.Clear(color)
            End Using
            bmp.Save(file, Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    Function Open(mode As String, ParamArray items() As String) As frmMain
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Store)
        Codes.FilePath = Path.Combine(NewFolder(), "x.lst")
        File.WriteAllLines(Codes.FilePath, {mode}.Concat(items))
        Dim form As New frmMain()
        form.Show()
        Return form
    End Function

    Function Run(form As frmMain, name As String, ParamArray args() As Object) As Object
        Return GetType(frmMain).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(form, args)
    End Function

    Function Field(form As frmMain, name As String) As Object
        Return GetType(frmMain).GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form)
    End Function

End Module
