Imports System.Reflection
Imports FENTEDOR.ImageResize

' frmConvertor's Convert run. WebP is written through Magick; the other formats end
' in a WPF encoder (SaveImage), which does not run under Mono, so their names and choices are
' checked where the run builds them.
<Collection("mgir settings")>
Public Class ConvertTests

    Private Shared Function NewFolder() As String
        Dim folder = Path.Combine(Path.GetTempPath(), "mgir-convert-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ' The closing message tells of a file that can't be read, and no file can be dropped on the list
    ' while the run goes on.
    <Fact>
    Public Sub ConvertWritesAWebpFileFromAPngAndReportsAFileItCouldNotRead()
        Dim folder = NewFolder()
        Dim source = Path.Combine(folder, "pic.png")
        Using bmp As New Bitmap(40, 30)
            Using g = Graphics.FromImage(bmp)
                g.FillEllipse(Brushes.Green, 0, 0, 40, 30)
            End Using
            bmp.Save(source, Imaging.ImageFormat.Png)
        End Using
        Dim bad = Path.Combine(folder, "bad.png")
        File.WriteAllText(bad, "no image")
        Dim target = Path.Combine(folder, "out")
        Directory.CreateDirectory(target)
        mduCodes.ListPath = ""

        Using frm As New frmConvertor(), closer As New Timer With {.Interval = 200}
            frm.Items.AddRange({source, bad})
            ' Answers the closing message, and ends the dialog if the run hangs.
            Dim started = DateTime.Now
            Dim caption As String = Nothing, dropDuringRun As Boolean
            AddHandler closer.Tick, Sub()
                                        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x IsNot frm).ToList()
                                            caption = f.Text
                                            dropDuringRun = frm.lblStatus.AllowDrop
                                            f.Close()
                                        Next
                                        If (DateTime.Now - started).TotalSeconds > 30 Then frm.Close()
                                    End Sub
            AddHandler frm.Shown, Sub()
                                      frm.txtPath.Text = target
                                      frm.txtFormat.SelectedIndex = frm.txtFormat.Properties.Items.IndexOf("WEBP")
                                      frm.chkClose.Checked = True
                                      closer.Start()
                                      frm.btnConvert.PerformClick()
                                  End Sub
            Assert.Equal(DialogResult.OK, frm.ShowDialog())
            Assert.Equal(Color.Transparent, frm.cpBack.Color)
            Assert.Equal(100, frm.ProgressBarControl1.Position)
            Assert.Equal("Conversion completed with errors", caption)
            Assert.False(dropDuringRun)
            Assert.True(frm.lblStatus.AllowDrop)
        End Using

        Dim bytes = File.ReadAllBytes(Path.Combine(target, "pic.webp"))
        Assert.Equal("RIFF", Text.Encoding.ASCII.GetString(bytes, 0, 4))
        Assert.Equal("WEBP", Text.Encoding.ASCII.GetString(bytes, 8, 4))
    End Sub

    ' Each format of the list gives its own extension, a taken name gets _0, _1, and formats without
    ' transparency (all but PNG and WEBP) turn a transparent background white.
    <Fact>
    Public Sub TheChosenFormatGivesTheExtensionAndBackgroundAndTakenNamesAreNumbered()
        Dim folder = NewFolder()
        Using frm As New frmConvertor()
            frm.CreateControl()
            GetType(frmConvertor).GetMethod("frmConvertor_Load", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm, EventArgs.Empty})
            Dim target = Function(name As String) CStr(GetType(frmConvertor).GetMethod("BuildTargetPath", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {name}))
            frm.txtPath.Text = folder
            Dim extensions As New List(Of String)
            For i = 0 To frm.txtFormat.Properties.Items.Count - 1
                frm.cpBack.Color = Color.Transparent
                frm.txtFormat.SelectedIndex = i
                extensions.Add(Path.GetFileName(target("pic")))
                Assert.Equal(i = 0 OrElse i = 4, frm.cpBack.Color = Color.Transparent)
            Next
            Assert.Equal({"pic.png", "pic.jpeg", "pic.bmp", "pic.tif", "pic.webp"}, extensions)

            File.WriteAllText(Path.Combine(folder, "pic.webp"), "")
            Assert.Equal(Path.Combine(folder, "pic_0.webp"), target("pic"))
            File.WriteAllText(Path.Combine(folder, "pic_0.webp"), "")
            Assert.Equal(Path.Combine(folder, "pic_1.webp"), target("pic"))
        End Using
    End Sub

End Class
