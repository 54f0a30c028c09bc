''' <summary>
''' The month whose readings the month's end backs up: MEDIA holds it as MMyy (0324), the suffix of the backup
''' tables (`leitmensalbkp0324`, `leitmensal_foto_bkp0324`).
''' </summary>
Public Class entidadeLeitmensalBKP
    Public Property MEDIA As String
End Class
