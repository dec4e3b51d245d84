Namespace FENTEDOR.ImageResize
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FlatProgressBarControl
    Inherits System.Windows.Forms.Control

    Friend WithEvents tpHelp As System.Windows.Forms.ToolTip

    'Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改此过程。  
    '不要使用代码编辑器修改它。
    Private Sub InitializeComponent()
        Me.tpHelp = New System.Windows.Forms.ToolTip()
        Me.SuspendLayout()
        '
        'FlatProgressBarControl
        '
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
