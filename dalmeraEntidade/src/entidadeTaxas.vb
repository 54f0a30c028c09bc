''' <summary>
''' A row of `taxas`: a fee (CODIGO, DESCRICAO, VALOR) billed to an account (ZONA, LIVRO, CONTA, CONS_ID, UNID_ID) over a
''' period (DT_INI to DT_FIM), with its state SIT ("Novo", "Alterado", "Pago", "Cancelado", "Removido"). As a filter SIT may
''' carry a quoted list or value ("'Cancelado','Removido'", "'P'"), which goes into the SQL as given.
''' </summary>
Public Class entidadeTaxas
    Public Property ID As Integer?
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property CONS_ID As Integer?
    Public Property UNID_ID As Integer?
    Public Property CODIGO As String
    Public Property DESCRICAO As String
    Public Property CODCLASS As Integer?
    Public Property CONVENIO As String
    Public Property VALOR As Decimal?
    Public Property REF As String
    Public Property SIT As String
    Public Property DT_INI As Date?
    Public Property DT_FIM As Date?
    Public Property DT_ALTERACAO As Date?
End Class
