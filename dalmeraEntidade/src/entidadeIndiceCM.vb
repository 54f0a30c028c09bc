''' <summary>
''' A row of `indicecm` (monetary correction indexes): the index INDICE, its value VLRINDICE in the month MESANO; MESANO_OLD names the month an update replaces.
''' </summary>
Public Class entidadeIndiceCM
    Public Property CODIGO As Integer?
    Public Property INDICE As String
    Public Property VLRINDICE As Decimal?
    Public Property MESANO As Date?
    Public Property MESANO_OLD As Date?
End Class
