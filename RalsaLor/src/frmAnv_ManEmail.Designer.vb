<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnv_ManEmail
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSvrSmtp As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPtoSmtp As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkCveSmtp As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkSegSmtp As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDeEmi As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPswEmi As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtAsuEmi As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMsgEmi As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSvrSmtp = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPtoSmtp = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.chkCveSmtp = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkSegSmtp = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtDeEmi = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtPswEmi = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtAsuEmi = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtMsgEmi = New System.Windows.Forms.TextBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 59)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 16)
        Me.Label1.Text = "Servidor smtp"
        '
        'txtSvrSmtp
        '
        Me.txtSvrSmtp.Location = New System.Drawing.Point(156, 56)
        Me.txtSvrSmtp.MaxLength = 40
        Me.txtSvrSmtp.Name = "txtSvrSmtp"
        Me.txtSvrSmtp.Size = New System.Drawing.Size(300, 20)
        Me.txtSvrSmtp.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 16)
        Me.Label2.Text = "Puerto"
        '
        'txtPtoSmtp
        '
        Me.txtPtoSmtp.Location = New System.Drawing.Point(156, 84)
        Me.txtPtoSmtp.MaxLength = 5
        Me.txtPtoSmtp.Name = "txtPtoSmtp"
        Me.txtPtoSmtp.Size = New System.Drawing.Size(48, 20)
        Me.txtPtoSmtp.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 16)
        Me.Label3.Text = "Requiere autenticación"
        '
        'chkCveSmtp
        '
        Me.chkCveSmtp.Location = New System.Drawing.Point(156, 112)
        Me.chkCveSmtp.Name = "chkCveSmtp"
        Me.chkCveSmtp.Size = New System.Drawing.Size(200, 20)
        Me.chkCveSmtp.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 143)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 16)
        Me.Label4.Text = "Conexión segura (SSL)"
        '
        'chkSegSmtp
        '
        Me.chkSegSmtp.Location = New System.Drawing.Point(156, 140)
        Me.chkSegSmtp.Name = "chkSegSmtp"
        Me.chkSegSmtp.Size = New System.Drawing.Size(200, 20)
        Me.chkSegSmtp.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 171)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(140, 16)
        Me.Label5.Text = "Correo del emisor"
        '
        'txtDeEmi
        '
        Me.txtDeEmi.Location = New System.Drawing.Point(156, 168)
        Me.txtDeEmi.MaxLength = 80
        Me.txtDeEmi.Name = "txtDeEmi"
        Me.txtDeEmi.Size = New System.Drawing.Size(300, 20)
        Me.txtDeEmi.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 199)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(140, 16)
        Me.Label6.Text = "Contraseña del emisor"
        '
        'txtPswEmi
        '
        Me.txtPswEmi.Location = New System.Drawing.Point(156, 196)
        Me.txtPswEmi.MaxLength = 20
        Me.txtPswEmi.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPswEmi.Name = "txtPswEmi"
        Me.txtPswEmi.Size = New System.Drawing.Size(150, 20)
        Me.txtPswEmi.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 227)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(140, 16)
        Me.Label7.Text = "Asunto"
        '
        'txtAsuEmi
        '
        Me.txtAsuEmi.Location = New System.Drawing.Point(156, 224)
        Me.txtAsuEmi.MaxLength = 80
        Me.txtAsuEmi.Name = "txtAsuEmi"
        Me.txtAsuEmi.Size = New System.Drawing.Size(480, 20)
        Me.txtAsuEmi.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 255)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(140, 16)
        Me.Label8.Text = "Mensaje"
        '
        'txtMsgEmi
        '
        Me.txtMsgEmi.Location = New System.Drawing.Point(156, 252)
        Me.txtMsgEmi.MaxLength = 2000
        Me.txtMsgEmi.Name = "txtMsgEmi"
        Me.txtMsgEmi.Size = New System.Drawing.Size(480, 60)
        Me.txtMsgEmi.Multiline = True
        Me.txtMsgEmi.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMsgEmi.TabIndex = 7
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GuardarToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(652, 44)
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Size = New System.Drawing.Size(53, 41)
        Me.GuardarToolStripButton.Text = "&Guardar"
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(12, 328)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'frmAnv_ManEmail
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(652, 360)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSvrSmtp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtPtoSmtp)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkCveSmtp)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.chkSegSmtp)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtDeEmi)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtPswEmi)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtAsuEmi)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtMsgEmi)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_ManEmail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Servidor smtp, emisor y mensaje"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
