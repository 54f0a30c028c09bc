''' <summary>
''' A row of `convenios`: an amount (VALOR) an account is billed or credited for (CONVENIO, the item code: 9030 agreements,
''' 9070 refunds, 9080 sundries), billed in the months DT_INI to DT_FIM, in the state SIT (Novo, Alterado, Pago, Cancelado,
''' Removido); NUMNF and ANOMES_FAT are the invoice it came from (columns numnf_gerou, anomes_fat_gerou). Some callers pass
''' a quoted list of states in SIT. DESCRICAO, CODCLASS, VLRPAGO and PAGO are filled by the group A billing, not stored.
''' DT_INI and DT_FIM are plain dates: the group A billing moves them with AddMonths; VALOR a plain Double, as it rounds
''' VALOR - VLRPAGO (an amount of 0 is no filter). ID and VLRPAGO are Object: the group A billing sets them from a
''' looked-up text and from a decimal total.
''' </summary>
Public Class entidadeConvenios
    Public Property ID As Object
    Public Property ID_ANTIGO As Integer?
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property CONS_ID As Integer?
    Public Property UNID_ID As Integer?
    Public Property CONVENIO As String
    Public Property VALOR As Double
    Public Property REF As String
    Public Property SIT As String
    Public Property DT_INI As Date
    Public Property DT_FIM As Date
    Public Property DT_CADASTRO As Date?
    Public Property DT_ALTERACAO As Date?
    Public Property USUARIO_CADASTRO As String
    Public Property NUMNF As Double?
    Public Property ANOMES_FAT As String
    Public Property BANARREC As Integer?
    Public Property BANIDENT As String
    Public Property DESCRICAO As String
    Public Property CODCLASS As String
    Public Property VLRPAGO As Object
    Public Property PAGO As Boolean?
End Class
