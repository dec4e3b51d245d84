<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmTrialNagScreen
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTrialNagScreen))
        Me.pbLogo = New System.Windows.Forms.PictureBox()
        Me.lblSoftware = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.btnTry = New DevExpress.XtraEditors.SimpleButton()
        Me.btnRegisterNow = New DevExpress.XtraEditors.SimpleButton()
        Me.btnBuyNow = New DevExpress.XtraEditors.SimpleButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pbLogo
        '
        Me.pbLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbLogo.Location = New System.Drawing.Point(13, 13)
        Me.pbLogo.Name = "pbLogo"
        Me.TableLayoutPanel1.SetRowSpan(Me.pbLogo, 4)
        Me.pbLogo.Size = New System.Drawing.Size(74, 74)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbLogo.TabIndex = 0
        Me.pbLogo.TabStop = False
        '
        'lblSoftware
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblSoftware, 4)
        Me.lblSoftware.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSoftware.Font = New System.Drawing.Font("Tahoma", 10.25!, System.Drawing.FontStyle.Bold)
        Me.lblSoftware.Location = New System.Drawing.Point(93, 23)
        Me.lblSoftware.Margin = New System.Windows.Forms.Padding(3)
        Me.lblSoftware.Name = "lblSoftware"
        Me.lblSoftware.Size = New System.Drawing.Size(422, 29)
        Me.lblSoftware.TabIndex = 1
        Me.lblSoftware.Text = "Software Name"
        Me.lblSoftware.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblVersion
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblVersion, 4)
        Me.lblVersion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblVersion.Location = New System.Drawing.Point(93, 58)
        Me.lblVersion.Margin = New System.Windows.Forms.Padding(3)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(422, 19)
        Me.lblVersion.TabIndex = 2
        Me.lblVersion.Text = "Version"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDesc
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblDesc, 5)
        Me.lblDesc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDesc.Location = New System.Drawing.Point(13, 128)
        Me.lblDesc.Margin = New System.Windows.Forms.Padding(3)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(502, 57)
        Me.lblDesc.TabIndex = 2
        Me.lblDesc.Text = resources.GetString("lblDesc.Text")
        '
        'lblTitle
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblTitle, 5)
        Me.lblTitle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTitle.Font = New System.Drawing.Font("Tahoma", 9.25!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.Location = New System.Drawing.Point(13, 103)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(3)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(502, 19)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.Text = "Trial Version"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnTry
        '
        Me.btnTry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnTry.Location = New System.Drawing.Point(421, 191)
        Me.btnTry.Name = "btnTry"
        Me.btnTry.Size = New System.Drawing.Size(94, 24)
        Me.btnTry.TabIndex = 3
        Me.btnTry.Text = "Try"
        '
        'btnRegisterNow
        '
        Me.btnRegisterNow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnRegisterNow.Location = New System.Drawing.Point(321, 191)
        Me.btnRegisterNow.Name = "btnRegisterNow"
        Me.btnRegisterNow.Size = New System.Drawing.Size(94, 24)
        Me.btnRegisterNow.TabIndex = 3
        Me.btnRegisterNow.Text = "Register Now"
        '
        'btnBuyNow
        '
        Me.btnBuyNow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnBuyNow.Location = New System.Drawing.Point(221, 191)
        Me.btnBuyNow.Name = "btnBuyNow"
        Me.btnBuyNow.Size = New System.Drawing.Size(94, 24)
        Me.btnBuyNow.TabIndex = 3
        Me.btnBuyNow.Text = "Buy Now"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblVersion, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTitle, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSoftware, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDesc, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.pbLogo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnBuyNow, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTry, 4, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.btnRegisterNow, 3, 7)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(10)
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(528, 228)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'frmTrialNagScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(528, 228)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTrialNagScreen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Trial Version Reminder"
        Me.TopMost = True
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pbLogo As PictureBox
    Friend WithEvents lblSoftware As Label
    Friend WithEvents lblVersion As Label
    Friend WithEvents lblDesc As Label
    Friend WithEvents lblTitle As Label
    Friend WithEvents btnTry As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnRegisterNow As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnBuyNow As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
End Class
