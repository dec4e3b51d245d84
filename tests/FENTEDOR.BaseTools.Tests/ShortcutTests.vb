Imports FENTEDOR.BaseTools

' A shortcut is read back with its target, arguments, folder and description, and running one
' whose target is missing tells the user instead of starting anything.
<Collection("BaseTools windows")>
Public Class ShortcutTests

    ''' <summary>Writes a .lnk (MS-SHLLINK) holding a relative target, a description, a folder and arguments.</summary>
    Private Shared Sub WriteLink(path As String, description As String, target As String, folder As String, args As String)
        Using w As New BinaryWriter(File.Create(path))
            w.Write(&H4C)
            w.Write(New Guid("00021401-0000-0000-C000-000000000046").ToByteArray())
            w.Write(&H4 Or &H8 Or &H10 Or &H20 Or &H80)
            w.Write(New Byte(&H4C - 25) {})
            For Each part In {description, target, folder, args}
                w.Write(CShort(part.Length))
                w.Write(System.Text.Encoding.Unicode.GetBytes(part))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub ShortcutLinkReadsALinkAndReportsAMissingTarget()
        Dim folder = FileBrowsingTests.NewFolder()
        Dim lnk = Path.Combine(folder, "Resize.lnk")
        WriteLink(lnk, "Resize pictures", "a.jpg", folder, "--size 800x600")

        Dim link As New ShortcutLink(lnk)
        Assert.Equal({"Resize", Path.Combine(folder, "a.jpg"), "--size 800x600", folder, "Resize pictures"}, {link.Name, link.Path, link.Args, link.WorkingDirectory, link.Description})

        WriteLink(lnk, "Gone", "missing.exe", folder, "")
        Dim caption As String = Nothing
        Using closer = MessageBoxTests.Answer("OK", Sub(f) caption = f.Text)
            Call New ShortcutLink(lnk).Execute()
        End Using
        Assert.Equal("Datei benötigt", caption)
    End Sub

    <Fact>
    Public Sub ShortcutLinkReadsALinkWithAnUpperCaseExtension()
        Dim folder = FileBrowsingTests.NewFolder()
        Dim lnk = Path.Combine(folder, "Resize.LNK")
        WriteLink(lnk, "Resize pictures", "a.jpg", folder, "")
        Assert.Equal(Path.Combine(folder, "a.jpg"), New ShortcutLink(lnk).Path)
    End Sub

End Class
