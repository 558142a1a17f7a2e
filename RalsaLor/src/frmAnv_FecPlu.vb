' Declares, as WithEvents fields of a Windows Forms window, the controls it works with: date
' pickers and text, combo and check boxes that take input, three DataGrid controls with a table
' style and typed columns, summary labels, a progress bar and a toolbar. Because each field is
' WithEvents, event handlers in other parts of this partial class can attach to it through Handles
' clauses. The fields must be assigned before those handlers can fire, and reassigning a field
' moves its handlers to the new object. Friend access lets other code in the same assembly reach
' each control directly.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient

Partial Public Class frmAnv_FecPlu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ContextMenu and MenuItem belong to the older Windows Forms menu model, while cmsConLoc and
    ''' its item use the newer ContextMenuStrip model. The two are separate types and attach to
    ''' controls through different properties.
    ''' </summary>
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdVenta As System.Windows.Forms.DataGrid
    ''' <summary>
    ''' A DataGridTableStyle only takes effect on a DataGrid when its MappingName matches the name
    ''' of the table or list bound to that grid. Otherwise the grid falls back to default columns.
    ''' </summary>
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    ''' <summary>
    ''' Columns of the project's own column type are also held as WithEvents fields, so their events
    ''' can be handled by name like any other control.
    ''' </summary>
    Friend WithEvents NombreLargo As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreCorto As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VentaNeta As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDescripcion As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' dtpFechaIni and dtpFechaFin are a pair of DateTimePicker fields. Each Value carries a time
    ''' of day as well as a date, which matters wherever the two are compared or passed on as a
    ''' range.
    ''' </summary>
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCancPlus As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblCancImp As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPplu As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblVtaBruta As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblCancRegs As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblVtaNeta As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDias As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPlus As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Total As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Plus As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PromPlu As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CancelImp As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CancUni As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CancelReg As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Clasificacion As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPlu As System.Windows.Forms.TextBox
    Friend WithEvents Plu As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbCat As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ExtCto As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Utilidad As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtoUni As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PreVta As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dif As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PorcReal As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PorcIdeal As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Status As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkCto As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A ProgressBar keeps Value between Minimum and Maximum. Setting a value outside that range
    ''' throws ArgumentOutOfRangeException, so code that advances it must keep its steps within the
    ''' bounds.
    ''' </summary>
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents fraCto As System.Windows.Forms.GroupBox
    Friend WithEvents chkRes As System.Windows.Forms.CheckBox
    Friend WithEvents fraRes As System.Windows.Forms.GroupBox
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A NumericUpDown returns Value as Decimal and holds it between its Minimum and Maximum. Code
    ''' that uses it as a count needs a conversion, for example CInt(nupMax.Value).
    ''' </summary>
    Friend WithEvents nupMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents chkEsp As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents dtpFecEsp As System.Windows.Forms.DateTimePicker
    Friend WithEvents grdPlu As System.Windows.Forms.DataGrid
    Friend WithEvents chkNomCto As System.Windows.Forms.CheckBox
    Friend WithEvents chkImp As System.Windows.Forms.CheckBox
    Friend WithEvents fraLoc As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtLoc As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The ContextMenuStrip shows its items only when it is assigned to a control's
    ''' ContextMenuStrip property or opened from code.
    ''' </summary>
    Friend WithEvents cmsConLoc As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarLocalizacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkPluLoc As System.Windows.Forms.CheckBox
    Friend WithEvents Loc As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkTipo1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtCat As System.Windows.Forms.TextBox
    Friend WithEvents chkTipo2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkSku As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Each ToolStripButton on the ToolStrip raises its own Click event, so every button below is
    ''' declared WithEvents to be handled on its own.
    ''' </summary>
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GraficaBarrasToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GraficaPastelToolStripButton1 As System.Windows.Forms.ToolStripButton
End Class
