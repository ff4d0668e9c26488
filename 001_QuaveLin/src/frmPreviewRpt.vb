''' <summary>
''' The report preview window of ReportUtility.PreviewReport: one CrystalReportViewer filling the form.
''' </summary>
Public Class frmPreviewRpt

End Class
