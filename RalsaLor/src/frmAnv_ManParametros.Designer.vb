<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnv_ManParametros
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
    Friend WithEvents txtVecRep As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtVecPrm As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtIva As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtClaveLoc As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNombreLoc As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTab As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtRpPlu As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtVecRep = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtVecPrm = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtIva = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtClaveLoc = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtNombreLoc = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtTab = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtRpPlu = New System.Windows.Forms.TextBox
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
        Me.Label1.Text = "Vector de reportes"
        '
        'txtVecRep
        '
        Me.txtVecRep.Location = New System.Drawing.Point(156, 56)
        Me.txtVecRep.MaxLength = 100
        Me.txtVecRep.Name = "txtVecRep"
        Me.txtVecRep.Size = New System.Drawing.Size(480, 20)
        Me.txtVecRep.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 87)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 16)
        Me.Label2.Text = "Vector de parámetros"
        '
        'txtVecPrm
        '
        Me.txtVecPrm.Location = New System.Drawing.Point(156, 84)
        Me.txtVecPrm.MaxLength = 200
        Me.txtVecPrm.Name = "txtVecPrm"
        Me.txtVecPrm.Size = New System.Drawing.Size(480, 20)
        Me.txtVecPrm.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 115)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(140, 16)
        Me.Label3.Text = "Iva %"
        '
        'txtIva
        '
        Me.txtIva.Location = New System.Drawing.Point(156, 112)
        Me.txtIva.MaxLength = 8
        Me.txtIva.Name = "txtIva"
        Me.txtIva.Size = New System.Drawing.Size(64, 20)
        Me.txtIva.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 143)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(140, 16)
        Me.Label4.Text = "Clave de localización"
        '
        'txtClaveLoc
        '
        Me.txtClaveLoc.Location = New System.Drawing.Point(156, 140)
        Me.txtClaveLoc.MaxLength = 1
        Me.txtClaveLoc.Name = "txtClaveLoc"
        Me.txtClaveLoc.Size = New System.Drawing.Size(24, 20)
        Me.txtClaveLoc.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 171)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(140, 16)
        Me.Label5.Text = "Nombre de localización"
        '
        'txtNombreLoc
        '
        Me.txtNombreLoc.Location = New System.Drawing.Point(156, 168)
        Me.txtNombreLoc.MaxLength = 60
        Me.txtNombreLoc.Name = "txtNombreLoc"
        Me.txtNombreLoc.Size = New System.Drawing.Size(300, 20)
        Me.txtNombreLoc.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 199)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(140, 16)
        Me.Label6.Text = "Tab"
        '
        'txtTab
        '
        Me.txtTab.Location = New System.Drawing.Point(156, 196)
        Me.txtTab.MaxLength = 1
        Me.txtTab.Name = "txtTab"
        Me.txtTab.Size = New System.Drawing.Size(24, 20)
        Me.txtTab.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 227)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(140, 16)
        Me.Label7.Text = "Plu de promotores"
        '
        'txtRpPlu
        '
        Me.txtRpPlu.Location = New System.Drawing.Point(156, 224)
        Me.txtRpPlu.MaxLength = 5
        Me.txtRpPlu.Name = "txtRpPlu"
        Me.txtRpPlu.Size = New System.Drawing.Size(48, 20)
        Me.txtRpPlu.TabIndex = 6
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
        Me.PicLogo.Location = New System.Drawing.Point(12, 260)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabStop = False
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'frmAnv_ManParametros
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(652, 292)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtVecRep)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtVecPrm)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtIva)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtClaveLoc)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtNombreLoc)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtTab)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtRpPlu)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_ManParametros"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parámetros"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
