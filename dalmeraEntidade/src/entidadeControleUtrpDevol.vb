''' <summary>
''' A row of `controle_utrp_devol` (overrun and refund control): an item CODIGO with VALOR in kWh for a consumer unit (CONS_ID, UNID_ID) from the month REFERENCIA; entidadeCODIGO holds the item's description. The *_OLD fields carry the key before an edit.
''' </summary>
Public Class entidadeControleUtrpDevol
    Public Property CONS_ID As Integer?
    Public Property UNID_ID As Integer?
    Public Property REFERENCIA As Date?
    Public Property CODIGO As String
    Public Property VALOR As Double?
    Public Property TA As String
    Public Property CONS_ID_OLD As Integer?
    Public Property UNID_ID_OLD As Integer?
    Public Property REFERENCIA_OLD As Date?
    Public Property CODIGO_OLD As String
    Public Property entidadeCODIGO As New entidadeCodigo
End Class
