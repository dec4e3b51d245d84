<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FontStyleSelector
    Inherits DevExpress.XtraEditors.XtraUserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
#If Config <> "Demo" Then
        Me.chkItalic = New DevExpress.XtraEditors.CheckEdit()
        Me.btnRegular = New DevExpress.XtraEditors.SimpleButton()
        Me.chkStrikeout = New DevExpress.XtraEditors.CheckEdit()
        Me.chkUnderline = New DevExpress.XtraEditors.CheckEdit()
        Me.chkBold = New DevExpress.XtraEditors.CheckEdit()
        CType(Me.chkItalic.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkStrikeout.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkUnderline.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkBold.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkItalic
        '
        Me.chkItalic.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkItalic.Location = New System.Drawing.Point(3, 23)
        Me.chkItalic.MaximumSize = New System.Drawing.Size(118, 20)
        Me.chkItalic.Name = "chkItalic"
        Me.chkItalic.Properties.AutoHeight = False
        Me.chkItalic.Properties.Caption = "Kursiv"
        Me.chkItalic.Properties.FullFocusRect = True
        Me.chkItalic.Size = New System.Drawing.Size(108, 20)
        Me.chkItalic.TabIndex = 0
        '
        'btnRegular
        '
        Me.btnRegular.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnRegular.Location = New System.Drawing.Point(3, 98)
        Me.btnRegular.MaximumSize = New System.Drawing.Size(75, 20)
        Me.btnRegular.MinimumSize = New System.Drawing.Size(75, 20)
        Me.btnRegular.Name = "btnRegular"
        Me.btnRegular.Size = New System.Drawing.Size(75, 20)
        Me.btnRegular.TabIndex = 4
        Me.btnRegular.Text = "Reguliert"
        '
        'chkStrikeout
        '
        Me.chkStrikeout.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkStrikeout.Location = New System.Drawing.Point(3, 43)
        Me.chkStrikeout.MaximumSize = New System.Drawing.Size(118, 20)
        Me.chkStrikeout.Name = "chkStrikeout"
        Me.chkStrikeout.Properties.AutoHeight = False
        Me.chkStrikeout.Properties.Caption = "Durchgestrichen"
        Me.chkStrikeout.Properties.FullFocusRect = True
        Me.chkStrikeout.Size = New System.Drawing.Size(108, 20)
        Me.chkStrikeout.TabIndex = 0
        '
        'chkUnderline
        '
        Me.chkUnderline.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkUnderline.Location = New System.Drawing.Point(3, 63)
        Me.chkUnderline.MaximumSize = New System.Drawing.Size(118, 20)
        Me.chkUnderline.Name = "chkUnderline"
        Me.chkUnderline.Properties.AutoHeight = False
        Me.chkUnderline.Properties.Caption = "Unterstrichen"
        Me.chkUnderline.Properties.FullFocusRect = True
        Me.chkUnderline.Size = New System.Drawing.Size(108, 20)
        Me.chkUnderline.TabIndex = 0
        '
        'chkBold
        '
        Me.chkBold.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkBold.Location = New System.Drawing.Point(3, 3)
        Me.chkBold.MaximumSize = New System.Drawing.Size(118, 20)
        Me.chkBold.Name = "chkBold"
        Me.chkBold.Properties.AutoHeight = False
        Me.chkBold.Properties.Caption = "Fett"
        Me.chkBold.Properties.FullFocusRect = True
        Me.chkBold.Size = New System.Drawing.Size(108, 20)
        Me.chkBold.TabIndex = 0
        '
        'FontStyleSelector
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.chkUnderline)
        Me.Controls.Add(Me.chkStrikeout)
        Me.Controls.Add(Me.chkItalic)
        Me.Controls.Add(Me.btnRegular)
        Me.Controls.Add(Me.chkBold)
        Me.Name = "FontStyleSelector"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Size = New System.Drawing.Size(114, 121)
        CType(Me.chkItalic.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkStrikeout.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkUnderline.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkBold.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
#End If
    End Sub
#If Config <> "Demo" Then
    Friend WithEvents chkItalic As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents btnRegular As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents chkStrikeout As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkUnderline As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkBold As DevExpress.XtraEditors.CheckEdit
#End If

End Class
