''' <summary>
''' The tariff flags of a billing period, read from the rows TarifaProporcionalBandeiraNova returns (dtBandeira: one row a
''' flag in force, with desc_bandeira VD, AM, VM1, VM2 or EH, data_inicio, data_final, the days it covers in the period,
''' dias_periodo, and its valor per MWh). For each flag: the dates it covers within the readings (ini_band_*, fim_band_*;
''' Date.MinValue when it did not occur), its value per kWh (vlr_band_*) and the share of the peak and off-peak
''' consumption (cons_pt_band, cons_fp_band) that falls in its days (cons_pt_band_*, cons_fp_band_*).
''' </summary>
Public Class Bandeira
    Public Property dtBandeira As DataTable
    Public Property leitura_anterior As Date
    Public Property leitura_atual As Date
    Public Property cons_pt_band As Double
    Public Property cons_fp_band As Double

    ''' <summary>The rows of the flag whose description starts with sigla.</summary>
    Private Function Linhas(sigla As String) As List(Of DataRow)
        If dtBandeira Is Nothing Then Return New List(Of DataRow)
        Return dtBandeira.Rows.Cast(Of DataRow)().Where(Function(r) Convert.ToString(r("desc_bandeira")).StartsWith(sigla)).ToList()
    End Function

    Private Function Inicio(sigla As String) As Date
        Dim datas = Linhas(sigla).Select(Function(r) Convert.ToDateTime(r("data_inicio"))).ToList()
        If datas.Count = 0 Then Return Date.MinValue
        Return If(datas.Min() < leitura_anterior, leitura_anterior, datas.Min())
    End Function

    Private Function Fim(sigla As String) As Date
        Dim datas = Linhas(sigla).Select(Function(r) Convert.ToDateTime(r("data_final"))).ToList()
        If datas.Count = 0 Then Return Date.MinValue
        Return If(leitura_atual <> Date.MinValue AndAlso datas.Max() > leitura_atual, leitura_atual, datas.Max())
    End Function

    Private Function Valor(sigla As String) As Double
        Return Linhas(sigla).Select(Function(r) If(IsDBNull(r("valor")), 0, Convert.ToDouble(r("valor")) / 1000)).LastOrDefault()
    End Function

    ''' <summary>consumo times the share of the period's days that the flag covers.</summary>
    Private Function Parte(sigla As String, consumo As Double) As Double
        If dtBandeira Is Nothing Then Return 0
        Dim dias = Function(r As DataRow) If(IsDBNull(r("dias_periodo")), 0, Convert.ToDouble(r("dias_periodo")))
        Dim total = dtBandeira.Rows.Cast(Of DataRow)().Sum(dias)
        If total <= 0 Then Return 0
        Return consumo * Linhas(sigla).Sum(dias) / total
    End Function

    Public ReadOnly Property ini_band_vde As Date
        Get
            Return Inicio("VD")
        End Get
    End Property
    Public ReadOnly Property fim_band_vde As Date
        Get
            Return Fim("VD")
        End Get
    End Property
    Public ReadOnly Property ini_band_amr As Date
        Get
            Return Inicio("AM")
        End Get
    End Property
    Public ReadOnly Property fim_band_amr As Date
        Get
            Return Fim("AM")
        End Get
    End Property
    Public ReadOnly Property ini_band_vm1 As Date
        Get
            Return Inicio("VM1")
        End Get
    End Property
    Public ReadOnly Property fim_band_vm1 As Date
        Get
            Return Fim("VM1")
        End Get
    End Property
    Public ReadOnly Property ini_band_vm2 As Date
        Get
            Return Inicio("VM2")
        End Get
    End Property
    Public ReadOnly Property fim_band_vm2 As Date
        Get
            Return Fim("VM2")
        End Get
    End Property
    Public ReadOnly Property ini_band_esc As Date
        Get
            Return Inicio("EH")
        End Get
    End Property
    Public ReadOnly Property fim_band_esc As Date
        Get
            Return Fim("EH")
        End Get
    End Property

    Public ReadOnly Property vlr_band_amr As Double
        Get
            Return Valor("AM")
        End Get
    End Property
    Public ReadOnly Property vlr_band_vm1 As Double
        Get
            Return Valor("VM1")
        End Get
    End Property
    Public ReadOnly Property vlr_band_vm2 As Double
        Get
            Return Valor("VM2")
        End Get
    End Property
    Public ReadOnly Property vlr_band_esc As Double
        Get
            Return Valor("EH")
        End Get
    End Property

    Public ReadOnly Property cons_pt_band_amr As Double
        Get
            Return Parte("AM", cons_pt_band)
        End Get
    End Property
    Public ReadOnly Property cons_fp_band_amr As Double
        Get
            Return Parte("AM", cons_fp_band)
        End Get
    End Property
    Public ReadOnly Property cons_pt_band_vm1 As Double
        Get
            Return Parte("VM1", cons_pt_band)
        End Get
    End Property
    Public ReadOnly Property cons_fp_band_vm1 As Double
        Get
            Return Parte("VM1", cons_fp_band)
        End Get
    End Property
    Public ReadOnly Property cons_pt_band_vm2 As Double
        Get
            Return Parte("VM2", cons_pt_band)
        End Get
    End Property
    Public ReadOnly Property cons_fp_band_vm2 As Double
        Get
            Return Parte("VM2", cons_fp_band)
        End Get
    End Property
    Public ReadOnly Property cons_pt_band_esc As Double
        Get
            Return Parte("EH", cons_pt_band)
        End Get
    End Property
    Public ReadOnly Property cons_fp_band_esc As Double
        Get
            Return Parte("EH", cons_fp_band)
        End Get
    End Property
End Class
