Option Strict Off
Option Explicit On

' Visor de reportes: muestra en Visor el reporte que le asignan (ReportSource).
Public Class FrmReporte

End Class
