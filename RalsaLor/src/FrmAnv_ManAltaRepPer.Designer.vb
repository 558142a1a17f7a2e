<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnv_ManAltaRepPer
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

	'Requerido por el Diseñador de Windows Forms
	Private components As System.ComponentModel.IContainer

	'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
	'Se puede modificar utilizando el Diseñador de Windows Forms. 
	'No lo modifique con el editor de código.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_ManAltaRepPer))
		Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtDes = New ControlTextBoxStringNup.clase_TextBoxStringNup
		Me.txtClave = New System.Windows.Forms.TextBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.tbaPrincipal = New System.Windows.Forms.ToolBar
		Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton7 = New System.Windows.Forms.ToolBarButton
		Me.Cancelar = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
		Me.Grabar = New System.Windows.Forms.ToolBarButton
		Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
		Me.Borrar = New System.Windows.Forms.ToolBarButton
		Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.grdCdx = New System.Windows.Forms.DataGrid
		Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
		Me.PicLogo = New System.Windows.Forms.PictureBox
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.lblReg = New System.Windows.Forms.Label
		Me.Num = New RalsaLor.DataGridTextBoxColumnNoActiveCell
		Me.Descripcion = New RalsaLor.DataGridTextBoxColumnNoActiveCell
		CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox1.SuspendLayout()
		CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox2.SuspendLayout()
		Me.SuspendLayout()
		'
		'ErrorProv
		'
		Me.ErrorProv.ContainerControl = Me
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.txtDes)
		Me.GroupBox1.Controls.Add(Me.txtClave)
		Me.GroupBox1.Controls.Add(Me.Label1)
		Me.GroupBox1.Location = New System.Drawing.Point(8, 24)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(564, 53)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		'
		'Label2
		'
		Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label2.Location = New System.Drawing.Point(47, 11)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(499, 15)
		Me.Label2.TabIndex = 8
		Me.Label2.Text = "Nombre del reporte personalizado"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ToolTip1.SetToolTip(Me.Label2, "Descripción del reporte personalizado")
		'
		'txtDes
		'
		Me.txtDes.Location = New System.Drawing.Point(47, 26)
		Me.txtDes.MaxLength = 80
		Me.txtDes.Name = "txtDes"
		Me.txtDes.Size = New System.Drawing.Size(499, 20)
		Me.txtDes.TabIndex = 1
		Me.ToolTip1.SetToolTip(Me.txtDes, "Descripción del reporte personalizado")
		'
		'txtClave
		'
		Me.txtClave.AllowDrop = True
		Me.txtClave.Location = New System.Drawing.Point(19, 26)
		Me.txtClave.MaxLength = 3
		Me.txtClave.Name = "txtClave"
		Me.txtClave.Size = New System.Drawing.Size(28, 20)
		Me.txtClave.TabIndex = 0
		Me.txtClave.Text = "999"
		Me.txtClave.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtClave, "Número de reporte personalizado")
		'
		'Label1
		'
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label1.Location = New System.Drawing.Point(19, 11)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(28, 15)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "No"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip1.SetToolTip(Me.Label1, "Número de reporte personalizado")
		'
		'tbaPrincipal
		'
		Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton6, Me.ToolBarButton7, Me.Cancelar, Me.ToolBarButton9, Me.Grabar, Me.ToolBarButton11, Me.Borrar})
		Me.tbaPrincipal.DropDownArrows = True
		Me.tbaPrincipal.ImageList = Me.imlToolBar
		Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
		Me.tbaPrincipal.Name = "tbaPrincipal"
		Me.tbaPrincipal.ShowToolTips = True
		Me.tbaPrincipal.Size = New System.Drawing.Size(580, 28)
		Me.tbaPrincipal.TabIndex = 34
		'
		'ToolBarButton6
		'
		Me.ToolBarButton6.Name = "ToolBarButton6"
		Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'ToolBarButton7
		'
		Me.ToolBarButton7.Name = "ToolBarButton7"
		Me.ToolBarButton7.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'Cancelar
		'
		Me.Cancelar.ImageIndex = 5
		Me.Cancelar.Name = "Cancelar"
		Me.Cancelar.ToolTipText = "Cancelar"
		'
		'ToolBarButton9
		'
		Me.ToolBarButton9.Name = "ToolBarButton9"
		Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'Grabar
		'
		Me.Grabar.ImageIndex = 6
		Me.Grabar.Name = "Grabar"
		Me.Grabar.ToolTipText = "Grabar"
		'
		'ToolBarButton11
		'
		Me.ToolBarButton11.Name = "ToolBarButton11"
		Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
		'
		'Borrar
		'
		Me.Borrar.ImageIndex = 4
		Me.Borrar.Name = "Borrar"
		Me.Borrar.ToolTipText = "Borrar"
		'
		'imlToolBar
		'
		Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
		Me.imlToolBar.Images.SetKeyName(0, "")
		Me.imlToolBar.Images.SetKeyName(1, "")
		Me.imlToolBar.Images.SetKeyName(2, "")
		Me.imlToolBar.Images.SetKeyName(3, "")
		Me.imlToolBar.Images.SetKeyName(4, "")
		Me.imlToolBar.Images.SetKeyName(5, "")
		Me.imlToolBar.Images.SetKeyName(6, "")
		Me.imlToolBar.Images.SetKeyName(7, "")
		Me.imlToolBar.Images.SetKeyName(8, "")
		Me.imlToolBar.Images.SetKeyName(9, "")
		'
		'grdCdx
		'
		Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
		Me.grdCdx.CaptionText = "REPORTES   PERSONALIZADOS"
		Me.grdCdx.DataMember = ""
		Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.grdCdx.Location = New System.Drawing.Point(19, 19)
		Me.grdCdx.Name = "grdCdx"
		Me.grdCdx.ReadOnly = True
		Me.grdCdx.Size = New System.Drawing.Size(527, 500)
		Me.grdCdx.TabIndex = 1
		Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
		Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic para modificar")
		'
		'DataGridTableStyle1
		'
		Me.DataGridTableStyle1.DataGrid = Me.grdCdx
		Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Num, Me.Descripcion})
		Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.DataGridTableStyle1.MappingName = "tabCdx"
		Me.DataGridTableStyle1.ReadOnly = True
		'
		'PicLogo
		'
		Me.PicLogo.Location = New System.Drawing.Point(8, 622)
		Me.PicLogo.Name = "PicLogo"
		Me.PicLogo.Size = New System.Drawing.Size(96, 32)
		Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
		Me.PicLogo.TabIndex = 57
		Me.PicLogo.TabStop = False
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.grdCdx)
		Me.GroupBox2.Location = New System.Drawing.Point(8, 83)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(564, 528)
		Me.GroupBox2.TabIndex = 1
		Me.GroupBox2.TabStop = False
		'
		'lblReg
		'
		Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblReg.Location = New System.Drawing.Point(513, 622)
		Me.lblReg.Name = "lblReg"
		Me.lblReg.Size = New System.Drawing.Size(41, 15)
		Me.lblReg.TabIndex = 73
		Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.ToolTip1.SetToolTip(Me.lblReg, "Total reportes")
		'
		'Num
		'
		Me.Num.Alignment = System.Windows.Forms.HorizontalAlignment.Center
		Me.Num.Format = ""
		Me.Num.FormatInfo = Nothing
		Me.Num.HeaderText = "No"
		Me.Num.MappingName = "aCve"
		Me.Num.NullText = ""
		Me.Num.ReadOnly = True
		Me.Num.Width = 30
		'
		'Descripcion
		'
		Me.Descripcion.Format = ""
		Me.Descripcion.FormatInfo = Nothing
		Me.Descripcion.HeaderText = "Descripción del reporte personalizado"
		Me.Descripcion.MappingName = "aDes"
		Me.Descripcion.NullText = ""
		Me.Descripcion.ReadOnly = True
		Me.Descripcion.Width = 440
		'
		'frmAnv_ManAltaRepPer
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(580, 668)
		Me.Controls.Add(Me.lblReg)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.PicLogo)
		Me.Controls.Add(Me.tbaPrincipal)
		Me.Controls.Add(Me.GroupBox1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAnv_ManAltaRepPer"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Sistema Análisis de Ventas - Alta Reportes Personalizados"
		CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
		Me.GroupBox2.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub

	Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents txtClave As System.Windows.Forms.TextBox
	Friend WithEvents cstrLoc As ControlTextBoxStringNup.clase_TextBoxStringNup
	Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
	Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton7 As System.Windows.Forms.ToolBarButton
	Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
	Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
	Friend WithEvents Borrar As System.Windows.Forms.ToolBarButton
	Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
	Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
	Friend WithEvents Num As RalsaLor.DataGridTextBoxColumnNoActiveCell
	Friend WithEvents Descripcion As RalsaLor.DataGridTextBoxColumnNoActiveCell
	Friend WithEvents lblReg As System.Windows.Forms.Label
	Friend WithEvents txtDes As ControlTextBoxStringNup.clase_TextBoxStringNup
End Class
