''' <summary>
''' A row of `tarifa_ajustes`: an adjustment VALOR of a tariff group (GRUPO) and class (CLASSE_INI) in force from
''' REFERENCIA_INI to REFERENCIA_FIM ("yyyy-MM-dd"). As a filter, REFERENCIA_INI/FIM carry the current reading date
''' and the *_OLD fields the previous one.
''' </summary>
Public Class entidadeTarifaAjustes
    Public Property ID As Integer?
    Public Property GRUPO As String
    Public Property CLASSE_INI As Integer?
    Public Property CLASSE_FIM As Integer?
    Public Property REFERENCIA_INI As String
    Public Property REFERENCIA_FIM As String
    Public Property REFERENCIA_INI_OLD As String
    Public Property REFERENCIA_FIM_OLD As String
    Public Property VALOR As Decimal?
End Class
