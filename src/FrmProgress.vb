''' <summary>
''' Shown over Form1 while the export wizard writes its formats; the caller moves the bar and the
''' percentage label.
''' </summary>
Public Class FrmProgress

End Class
