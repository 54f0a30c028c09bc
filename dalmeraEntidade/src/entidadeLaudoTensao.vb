''' <summary>
''' A voltage measurement report of a service order (`laudo_tensao`). Only the fields that frmCalcNivelTensao reads through
''' entidadeOs.entidadeLAUDOTENSAO. A field left Nothing is no filter.
''' </summary>
Public Class entidadeLaudoTensao
    Public Property DATA_INICIAL As Date?
    Public Property DATA_FINAL As Date?
    Public Property DRP As Double?
    Public Property DRPM As Double?
    Public Property DRC As Double?
    Public Property DRCM As Double?
    Public Property PROCEDENTE As Integer?
End Class
