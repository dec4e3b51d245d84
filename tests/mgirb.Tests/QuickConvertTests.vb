Imports System.Threading
Imports FENTEDOR.ImageResize

' Quick Convert (list line 1 "3"). .ico goes through Magick (its stand-in writes
' the icon here); .jpg .png .bmp .tiff end in WPF encoders, which do not run under Mono.
<Collection("mgirb settings")>
Public Class QuickConvertTests

    <Fact>
    Public Sub IcoConvertWritesAnIconBesideTheFirstFileAndKeepsFailedFiles()
        ' bad.jpg holds plain text, so decoding it fails and it is the one file expected in
        ' _FailedItems.
        Dim folder = NewFolder()
        Dim bad = Path.Combine(folder, "bad.jpg")
        File.WriteAllText(bad, "no image")
        ' An empty logo.ico already sits in the folder, so the icon made from logo.png has to take
        ' the numbered name logo (0).ico checked below.
        File.WriteAllText(Path.Combine(folder, "logo.ico"), "")
        Dim clear = NewImage(folder, "clear.png", 16, 16, Color.Transparent)
        Dim saved = SynchronizationContext.Current
        ' Work that the conversion posts back through the synchronization context then runs inside
        ' the DoEvents loop below; the old context is restored in Finally so later tests do not
        ' inherit this one.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Try
            Using form = Open("3", NewImage(folder, "logo.png", 48, 32, Color.Green), bad, clear)
                Assert.True(form.tblConvert.Visible)
                Assert.False(form.tblMain.Visible)
                form.ToolStripMenuItem5.PerformClick()
                Assert.Equal(".ico", form.btnExt.Text)
                form.btnConvert.PerformClick()
                ' Pump messages until the form disposes itself at the end of the run, giving up
                ' after 30 seconds so a stuck run fails the asserts instead of hanging.
                Dim until = Now.AddSeconds(30)
                Do While Not form.IsDisposed AndAlso Now < until
                    Application.DoEvents()
                    Thread.Sleep(10)
                Loop
                Assert.Equal(DialogResult.OK, form.DialogResult)
                ' The count includes the file that failed: all three are processed, and only
                ' bad.jpg lands in the failure list.
                Assert.Equal("3 of 3 done", form.lblStatus.Text)
                Assert.Equal({bad}, CType(Field(form, "_FailedItems"), List(Of String)))
            End Using
        Finally
            SynchronizationContext.SetSynchronizationContext(saved)
        End Try
        Using icon As New Icon(Path.Combine(folder, "logo (0).ico"))
            ' The icon keeps the 48x32 source size rather than a square, and its centre pixel is
            ' the source's green.
            Assert.Equal(New Size(48, 32), icon.Size)
            Assert.Equal(Color.Green.ToArgb(), icon.ToBitmap().GetPixel(24, 16).ToArgb())
        End Using
        ' An icon keeps the transparency of its source.
        Using icon As New Icon(Path.Combine(folder, "clear.ico"))
            Assert.Equal(0, icon.ToBitmap().GetPixel(8, 8).A)
        End Using
    End Sub

End Class
