''' <summary>
''' A unit of the service-order register (`uc`). The fields that frmCalcNivelTensao reads through entidadeOs.entidadeUC and that the screens set on it.
''' A field left Nothing is no filter.
''' </summary>
Public Class entidadeUC
    Public Property ID As Integer?
    Public Property TIPO As String
    Public Property TIPO_FASE As String
    Public Property DATA_CADASTRO As Date?
    Public Property DATA_CONTRATO_DEMANDA As Date?
    Public Property DATA_CORTE As Date?
    Public Property DATA_DESLIGAMENTO As Date?
    Public Property DATA_HORA_USUARIO As Date?
    Public Property UNID_ID_FATWIN As Integer?
    Public Property REGIAO As String
    Public Property GRUPO As String
End Class
