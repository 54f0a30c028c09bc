''' <summary>
''' A row of `gd_compensacao` (distributed generation: the energy a unit injected, received, compensated and
''' kept as balance in the billing month ANOMES_FAT, yyyyMM; in total and by time band). Amounts are Object:
''' callers write numbers or text with a decimal point and test them with IsDBNull.
''' </summary>
Public Class entidadeGDCompensacao
    Public Property SALDO_ATUAL As Object
    Public Property CONS_ID As Integer?
    Public Property UNID_ID As Integer?
    Public Property LIVRO As String
    Public Property ZONA As String
    Public Property CONTA As String
    Public Property ANOMES_FAT As String
    Public Property RECEBIDO_TRANSFERENCIA As Object
    Public Property TRANSFERENCIA_OUTRO As Object
    Public Property INJETADO As Object
    Public Property SALDO_ANTERIOR As Object
    Public Property INJETADO_PONTA As Object
    Public Property INJETADO_FORAPONTA As Object
    Public Property COMPENSACAO_MES_PONTA As Object
    Public Property TRANSFERENCIA_SUPRIDORA As Object
    Public Property CONSUMO_FORAPONTA As Object
    Public Property COMPENSACAO_MES As Object
    Public Property CONSUMO_PONTA As Object
    Public Property COMPENSACAO_MES_FORAPONTA As Object
    Public Property CONSUMO As Object
    Public Property DATA_LEITURA As Object
    Public Property DATA_FATURAMENTO As Object
    Public Property RECEBIDO_TRANSFERENCIA_PONTA As Object
    Public Property TRANSFERENCIA_SUPRIDORA_FORA_PONTA As Object
    Public Property TRANSFERENCIA_SUPRIDORA_INTERMEDIARIO As Object
    Public Property TRANSFERENCIA_OUTRO_PONTA As Object
    Public Property TRANSFERENCIA_SUPRIDORA_PONTA As Object
    Public Property SALDO_ANTERIOR_PONTA As Object
    Public Property TRANSFERENCIA_OUTRO_FORA_PONTA As Object
    Public Property RECEBIDO_TRANSFERENCIA_INTERMEDIARIO As Object
    Public Property SALDO_ANTERIOR_FORA_PONTA As Object
    Public Property INJETADO_INTERMEDIARIO As Object
    Public Property CONSUMO_INTERMEDIARIO As Object
    Public Property TRANSFERENCIA_OUTRO_INTERMEDIARIO As Object
    Public Property RECEBIDO_TRANSFERENCIA_FORA_PONTA As Object
    Public Property SALDO_ATUAL_FORA_PONTA As Object
    Public Property CONSUMO_MES_POSTERIOR As Object
    Public Property COMPENSACAO_MES_INTERMEDIARIO As Object
    Public Property SALDO_ANTERIOR_INTERMEDIARIO As Object
    Public Property SALDO_ATUAL_PONTA As Object
    Public Property SALDO_ATUAL_INTERMEDIARIO As Object
    Public Property DATA_ALTERACAO As Object
    Public Property USUARIO_ID As Integer?
    Public Property ENVIO_SUPRIDORA As Object
End Class
