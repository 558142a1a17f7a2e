Partial Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents CierreAnualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AcumularDíasAnterioresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarDíasAnterioresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PromotoresDeVentaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ALtaDePromotoresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReporteDetalleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteResúmenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteAnualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaDeSalonesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaDeGruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AsignarPlusAGruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CrearReporteDeVentasPersonalizadoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnUnidadesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnImporteToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AltaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualDeactualizacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
