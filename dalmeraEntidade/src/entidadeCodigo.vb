''' <summary>
''' A row of `codigos`: the billing item codes (NUM: 9030 agreements, 9040 fees, 9080 sundries, 9070 refunds, 40 taxes, 9041 occurrences), with description, value (text as typed), unit, date and accounting accounts. SITUACAO carries the code (or, for taxes, the date) before an edit: the row the updates look for.
''' </summary>
Public Class entidadeCodigo
    Public Property NUM As String
    Public Property DESCRI As String
    Public Property VALOR As String
    Public Property UN As String
    Public Property DATANOVA As Date?
    Public Property FLGCASC As String
    Public Property FLGCONV115 As String
    Public Property SITUACAO As String
    Public Property CTA_CRED_REC_ASS As String
    Public Property CTA_CRED_REC_NASS As String
    Public Property CTA_CRE_ARRE As String
    Public Property CTA_DEB_ARRE As String
    Public Property CTA_DEB_FAT As String
    Public Property ID_CTA_CRED_REC_ASS As String
    Public Property ID_CTA_CRED_REC_NASS As String
    Public Property ID_CTA_CRE_ARRE As String
    Public Property ID_CTA_DEB_ARRE As String
    Public Property ID_CTA_DEB_FAT As String
End Class
