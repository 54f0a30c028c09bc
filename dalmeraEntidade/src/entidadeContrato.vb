''' <summary>
''' A row of `contrato`: a contracted item (CODIGO, DESCRI, VALOR in kWh, TA) of a consumer unit (CONS_ID, UNID_ID) from the month REFERENCIA. The *_OLD fields carry the key before an edit (the row Update looks for).
''' </summary>
Public Class entidadeContrato
    Public Property CONS_ID As Integer?
    Public Property UNID_ID As Integer?
    Public Property REFERENCIA As Date?
    Public Property CODIGO As String
    Public Property DESCRI As String
    Public Property VALOR As Double?
    Public Property TA As String
    Public Property CONS_ID_OLD As Integer?
    Public Property UNID_ID_OLD As Integer?
    Public Property REFERENCIA_OLD As Date?
    Public Property CODIGO_OLD As String
End Class
