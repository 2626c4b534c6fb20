''' <summary>
''' The preview window CrystalReportsCode opens; its viewer shows the report given as ReportSource.
''' </summary>
Public Class PrintReport
End Class
