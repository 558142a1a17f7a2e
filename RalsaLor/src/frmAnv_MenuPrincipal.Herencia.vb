Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.Management

Partial Public Class frmAnv_MenuPrincipal

    Inherits System.Windows.Forms.Form

End Class
