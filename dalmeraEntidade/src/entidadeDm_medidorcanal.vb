''' <summary>
''' A row of the reading app's `dm_medidorcanal`: a register (Canal) of a meter, its previous reading and the one the app returns.
''' CanalLeituraAnterior is Object: the route sending hands on the unit's last reading as read (a decimal).
''' </summary>
Public Class entidadeDm_medidorcanal
    Public Property Id As Integer?
    Public Property MedidorId As Integer?
    Public Property Canal As Integer?
    Public Property CanalAtivo As Integer?
    Public Property CanalFatorMultiplicacao As Double?
    Public Property grupo As String
    Public Property tarifa_branca As Integer?
    Public Property micro_geracao As Integer?
    Public Property irrigacao_agricultura As Integer?
    Public Property CanalLeituraAnterior As Object
    Public Property CanalLeituraAtual As Double?
    Public Property Consumo As Double?
End Class
