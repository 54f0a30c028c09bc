''' <summary>
<<<<<<< HEAD
''' A unit of the service-order register (`uc` of the database table_lc). The fields that frmCalcNivelTensao reads through entidadeOs.entidadeUC,
''' and REGIAO and GRUPO that the continuity screens write for the billing unit UNID_ID_FATWIN.
=======
''' A unit of the service-order register (`uc`). The fields that frmCalcNivelTensao reads through entidadeOs.entidadeUC and that the screens set on it.
>>>>>>> main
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
<<<<<<< HEAD
    Public Property GRUPO As String
    Public Property REGIAO As String
    Public Property UNID_ID_FATWIN As Integer?
=======
    Public Property UNID_ID_FATWIN As Integer?
    Public Property REGIAO As String
    Public Property GRUPO As String
>>>>>>> main
End Class
