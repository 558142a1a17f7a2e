Partial Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    Friend WithEvents ResumenPorTipoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AnualVentasNetasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualVentasIvaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualVentasNetasconIvaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PropinasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualVentasPropinasPorImporteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualVentasPropinasPorPorcentajeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PromedioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AnualVentasCuentasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualVentasNotasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualVentasClientesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AnualPromedioPorCuentaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualPromedioPorNotaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualPromedioPorClienteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualCancPorImporteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualCancPoePluToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualCancPorNúmeroToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualCancPorPromedioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualCancPorPorcentajeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualCortPorImporteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ANualCortPorNúmeroToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualCortPorPorcentajeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualPlusPlusVendidosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualPlusPlusDiferentesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnualPlusPlusRotaciónMenúToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConcVentasAnalAnalíticoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConcVebtasAnalPorHoraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConcVentasAnalPorPluToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConcInfEnUnidadesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConcInfEnImporteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConcRepDiarioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConcRepAnualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConcRepComparativoAnuaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PersonalizarAnualConcentradoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteAnualanalíticoConcentradoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReporteAnualPorhoraPersonalizadoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InformeDeVentasToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CrearreportePersonalizadoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
End Class
