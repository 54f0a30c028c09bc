''' <summary>
''' A row of `atend_com_cla_det` (service types of a classification group IDATEND_COM_CLA_GRU): deadlines in hours, severity and the rules the service order checks.
''' </summary>
Public Class entidadeAtendComClaDet
    Public Property ID As Integer?
    Public Property IDATEND_COM_CLA_GRU As Integer?
    Public Property DESCRICAO As String
    Public Property PRAZO_HORAS_URBANO As Double?
    Public Property PRAZO_HORAS_NAO_URBANO As Double?
    Public Property PRAZO_HORAS_URGENTE_URBANO As Double?
    Public Property PRAZO_HORAS_URGENTE_NAO_URBANO As Double?
    Public Property DIAS_HORAS_UTEIS As Integer?
    Public Property NIVEL_GRAVIDADE As Integer?
    Public Property REGRA_SITUACAO As String
    Public Property REGRA_CROQUI As Integer?
    Public Property REGRA_MEDIDOR As Integer?
    Public Property REGRA_RAMAL As Integer?
    Public Property REGRA_VERIFICAMEDIDOR As Integer?
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
End Class
