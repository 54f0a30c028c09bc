''' <summary>
''' A row of `unidade_consumidora_datas_controle`: a dated event of a consumer unit (the type ID_TIPOS/DS_TIPOS, start or
''' end ID_VIGENCIA/DS_VIGENCIA, DT_MOVTO) with the unit's account, group, tariff and class as the screen copies them.
''' </summary>
Public Class entidadeUnidadeConsumidoraDatasControle
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property CONS_ID As Integer?
    Public Property UNID_ID As Integer?
    Public Property GRUPO As String
    Public Property TA As String
    Public Property NOME As String
    Public Property ID_CLASSE As String
    Public Property DS_CLASSE As String
    Public Property ID_TIPOS As Integer?
    Public Property DS_TIPOS As String
    Public Property ID_VIGENCIA As Integer?
    Public Property DS_VIGENCIA As String
    Public Property DT_MOVTO As Date?
End Class
