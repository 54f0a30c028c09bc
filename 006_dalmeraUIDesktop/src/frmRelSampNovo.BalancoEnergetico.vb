' Translates the coded dimensions of an energy balance report between text mnemonics, numeric
' codes and Portuguese display labels. Three encoders map a characteristic, modality or flow
' mnemonic to an Int16 code. Four decoders map a code, passed as its decimal string, back to a
' label; one of them handles measurement-detail codes that no encoder here produces. An encoder's
' result is meant to reach its decoder through a string conversion, so both tables for a dimension
' must be edited together. The functions keep no state and can be called in any order; unmatched
' input yields 0, an empty string or, for flows, the text "0".
Partial Class frmRelSampNovo
    Inherits System.Windows.Forms.Form

#Region "Funções Auxiliares"
#Region "Resumo de Energia"
#Region "Sintético"

#Region "Balanço Energético"
    ''' <summary>
    ''' Maps a characteristic mnemonic to its numeric code, for example "PE_TOT" gives 17 and
    ''' "ENER_ASSOC_COB" gives 45. The codes are not contiguous: 5 to 8, 10, 11, 14, 18 and 44 are
    ''' never returned, and every code that is returned has a label in
    ''' GetExpCaracteristicasBalancoEnergetico.
    ''' </summary>
    Private Function GetCaracteristicasBalancoEnergetico(ByVal astrTipo As String) As Int16
        Try
            Dim ShOp As Int16
            ' Matching is on the whole string, so a mnemonic with extra spaces or a different
            ' spelling falls through to the Else branch; "COMP/REP_ITA/IMP" is a single mnemonic
            ' with the slashes included.
            Select Case astrTipo
                Case "HD"
                    ShOp = 1
                Case "TERM_NUC"
                    ShOp = 2
                Case "OL_DIE"
                    ShOp = 3
                Case "OL_COMB"
                    ShOp = 4
                Case "CONT_INI"
                    ShOp = 9
                Case "IT"
                    ShOp = 12
                Case "CONS_CAT"
                    ShOp = 13
                Case "CONS_PROP"
                    ShOp = 15
                Case "CONS_LIV"
                    ShOp = 16
                Case "PE_TOT"
                    ShOp = 17
                Case "GAS"
                    ShOp = 19
                Case "CV"
                    ShOp = 20
                Case "CONS_BOMB"
                    ShOp = 21
                Case "SL_AE"
                    ShOp = 22
                Case "PART_CONS"
                    ShOp = 23
                Case "COMP/REP_ITA/IMP"
                    ShOp = 24
                Case "CONT_BI"
                    ShOp = 25
                Case "EOL"
                    ShOp = 26
                Case "BIO"
                    ShOp = 27
                Case "FORN_CAT_TOT"
                    ShOp = 28
                Case "SUP_TOT"
                    ShOp = 29
                Case "MERC_LIV_TOT"
                    ShOp = 30
                Case "USO_DIST_TOT"
                    ShOp = 31
                Case "PERD_N_TEC"
                    ShOp = 32
                Case "PERD_TEC"
                    ShOp = 33
                Case "ENERG_INJ_TOT"
                    ShOp = 34
                Case "FORN_CONS_PROP_TOT"
                    ShOp = 35
                Case "ENER_INJ"
                    ShOp = 36
                Case "MERC_LIVRE"
                    ShOp = 37
                Case "USO_DIST"
                    ShOp = 38
                Case "SUP"
                    ShOp = 39
                Case "FORN_CAT"
                    ShOp = 40
                Case "FORN_CONS_PROP"
                    ShOp = 41
                Case "ENER_IN_MICRO_MINI"
                    ShOp = 42
                Case "ENER_IN_MICRO_MINI_TOT"
                    ShOp = 43
                Case "ENER_ASSOC_COB"
                    ShOp = 45
                ' 0 marks an unknown characteristic; it has no label, so passing "0" to
                ' GetExpCaracteristicasBalancoEnergetico returns an empty string.
                Case Else
                    ShOp = 0
            End Select
            GetCaracteristicasBalancoEnergetico = ShOp
        Catch ex As Exception
            ' If an exception reaches here, the message box is shown and the function ends without
            ' assigning its result, so the caller receives the Int16 default of 0, the same value
            ' as an unknown mnemonic.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "GetDetalheFornecimento", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Maps a modality mnemonic to its code, for example "PERD" gives 5 and "PDF" gives 14; 2 and
    ''' 10 are never produced. Each returned code has a label in GetExpModalidadesBalancoEnergetico,
    ''' so "GD" round-trips through 11 to "Geração Distribuída de Terceiros".
    ''' </summary>
    Private Function GetModalidadesBalancoEnergetico(ByVal astrTipo As String) As Int16
        Try
            Dim ShOp As Int16
            Select Case astrTipo
                Case "GP"
                    ShOp = 1
                Case "FR"
                    ShOp = 3
                Case "EV"
                    ShOp = 4
                Case "PERD"
                    ShOp = 5
                Case "BM"
                    ShOp = 6
                Case "GC"
                    ShOp = 7
                Case "ER"
                    ShOp = 8
                Case "EI"
                    ShOp = 9
                Case "GD"
                    ShOp = 11
                Case "EE"
                    ShOp = 12
                Case "PDM"
                    ShOp = 13
                Case "PDF"
                    ShOp = 14
                ' Unknown modalities become 0, which the modality decoder turns into an empty
                ' label.
                Case Else
                    ShOp = 0
            End Select
            GetModalidadesBalancoEnergetico = ShOp
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "GetDetalheFornecimento", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Maps a single-letter flow code to 1, 2 or 3; "D" gives 1, which
    ''' GetExpFluxosBalancoEnergetico renders as "Disponibilidades".
    ''' </summary>
    Private Function GetFluxosBalancoEnergetico(ByVal astrTipo As String) As Int16
        Try
            Dim ShOp As Int16
            Select Case astrTipo
                Case "D"
                    ShOp = 1
                Case "R"
                    ShOp = 2
                Case "S"
                    ShOp = 3
                ' An unknown letter, or an empty string, gives 0.
                Case Else
                    ShOp = 0
            End Select
            GetFluxosBalancoEnergetico = ShOp
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "GetDetalheFornecimento", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Turns a measurement-detail code, passed as its decimal string, into a column label. The
    ''' codes run contiguously from "1" to "23": 2 is measured energy overall, 5 to 16 split
    ''' measured energy by voltage class with 11 to 16 for underground networks, and 17 to 23 split
    ''' billed energy by class.
    ''' </summary>
    Private Function GetExpDetalheBalancoEnergetico(ByVal astrTipo As String) As String
        Try
            Dim ShOp As String
            ' The decoders compare strings, so the argument must be the plain decimal form:
            ' CStr(5) gives "5" and matches, but "05" or " 5" does not and falls to the Else
            ' branch.
            Select Case astrTipo
                Case "1"
                    ShOp = "Energia Gerada(KWh)"
                Case "2"
                    ShOp = "Energia Medida (kWh)"
                Case "3"
                    ShOp = "Energia Calculada (kWh)"
                Case "4"
                    ShOp = "Energia Faturada (kWh)"
                Case "5"
                    ShOp = "Energia Medida (kWh) - A1 (230 kV ou mais)"
                Case "6"
                    ShOp = "Energia Medida (kWh) - A2 (88 a 138 kV)"
                Case "7"
                    ShOp = "Energia Medida (kWh) - A3 (69 kV)"
                Case "8"
                    ShOp = "Energia Medida (kWh) - A3a (30 a 44 kV)"
                Case "9"
                    ShOp = "Energia Medida (kWh) - A4 (2,3 a 25 kV)"
                Case "10"
                    ShOp = "Energia Medida (kWh) - BT (Menor que 2,3 kV)"
                Case "11"
                    ShOp = "Energia Medida (kWh) - AS (Subterrâneo) - (Menor que 2,3 kV)"
                Case "12"
                    ShOp = "Energia Medida (kWh) - AS (Subterrâneo) - A2"
                Case "13"
                    ShOp = "Energia Medida (kWh) - AS (Subterrâneo) - A3"
                Case "14"
                    ShOp = "Energia Medida (kWh) - AS (Subterrâneo) - A3a"
                Case "15"
                    ShOp = "Energia Medida (kWh) - AS (Subterrâneo) - A4"
                Case "16"
                    ShOp = "Energia Medida (kWh) - AS (Subterrâneo) - BT"
                Case "17"
                    ShOp = "Energia Faturada (kWh) - A1 (230 kV ou mais)"
                Case "18"
                    ShOp = "Energia Faturada (kWh) - A2 (88 a 138 kV)"
                Case "19"
                    ShOp = "Energia Faturada (kWh) - A3 (69 kV)"
                Case "20"
                    ShOp = "Energia Faturada (kWh) - A3a (30 a 44 kV)"
                Case "21"
                    ShOp = "Energia Faturada (kWh) - A4 (2,3 a 25 kV)"
                Case "22"
                    ShOp = "Energia Faturada (kWh) - BT (Menor que 2,3 kV"
                Case "23"
                    ShOp = "Energia Faturada (kWh) - AS (Subterrâneo) - (Menor que 2,3 kV)"
                ' Any code outside 1 to 23 yields an empty label instead of an error.
                Case Else
                    ShOp = ""
            End Select
            GetExpDetalheBalancoEnergetico = ShOp
        Catch ex As Exception
            ' On an exception the result stays unassigned, so the caller gets Nothing rather than
            ' an empty string.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "GetExpDetalheBalancoEnergetico", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Inverse of GetCaracteristicasBalancoEnergetico: given the string form of the code it
    ''' returned, it gives the Portuguese label, for example 17 converted to "17" gives "Perdas
    ''' Totais". Its case list covers exactly the codes that encoder can produce.
    ''' </summary>
    Private Function GetExpCaracteristicasBalancoEnergetico(ByVal astrTipo As String) As String
        Try
            Dim ShOp As String
            Select Case astrTipo
                Case "1"
                    ShOp = "Hidroelétrica"
                Case "2"
                    ShOp = "Termo Nuclear"
                Case "3"
                    ShOp = "Óleo Diesel"
                Case "4"
                    ShOp = "Óleo Combustível (Fuel Oil)"
                Case "9"
                    ShOp = "Contrato Inicial"
                Case "12"
                    ShOp = "Itaipu"
                Case "13"
                    ShOp = "Consumidor Cativo - Mercado de Referência"
                Case "15"
                    ShOp = "Consumo Próprio"
                Case "16"
                    ShOp = "Consumidor Livre"
                Case "17"
                    ShOp = "Perdas Totais"
                Case "19"
                    ShOp = "Gás"
                Case "20"
                    ShOp = "Carvão"
                Case "21"
                    ShOp = "Consumo de Bombas"
                Case "22"
                    ShOp = "Solar Aeólica"
                Case "23"
                    ShOp = "Participação no Consórcio"
                Case "24"
                    ShOp = "Compra/Repasse Itaipu/Importação"
                Case "25"
                    ShOp = "Contrato Bilateral"
                Case "26"
                    ShOp = "Eólica"
                Case "27"
                    ShOp = "Biomassa"
                Case "28"
                    ShOp = "Fornecimento - Cativo TOTAL"
                Case "29"
                    ShOp = "Suprimento TOTAL"
                Case "30"
                    ShOp = "Mercado Livre TOTAL"
                Case "31"
                    ShOp = "Uso Distribuidoras TOTAL"
                Case "32"
                    ShOp = "Perdas Não-Técnicas"
                Case "33"
                    ShOp = "Perdas Técnicas"
                Case "34"
                    ShOp = "Energia Injetada Total"
                Case "35"
                    ShOp = "Fornecimento - consumo próprio TOTAL"
                Case "36"
                    ShOp = "Energia Injetada"
                Case "37"
                    ShOp = "Mercado Livre"
                Case "38"
                    ShOp = "Uso Distribuidoras"
                Case "39"
                    ShOp = "Suprimento"
                Case "40"
                    ShOp = "Fornecimento - Cativo"
                Case "41"
                    ShOp = "Fornecimento - consumo próprio"
                Case "42"
                    ShOp = "Energia Injetada na rede pela Micro e Mini Geração (REN 482/12)"
                Case "43"
                    ShOp = "Energia Injetada na rede pela Micro e Mini Geração (REN 482/12) TOTAL"
                Case "45"
                    ShOp = "Energia associada à cobrança por procedimento irregular"
                ' Codes the encoder never returns, such as "5", "18" or its fallback "0", end here
                ' with an empty label.
                Case Else
                    ShOp = ""
            End Select
            GetExpCaracteristicasBalancoEnergetico = ShOp
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "GetExpCaracteristicasBalancoEnergetico", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Inverse of GetModalidadesBalancoEnergetico, for example "13" gives "Perdas na Distribuição
    ''' (valor medido)" and "14" gives the billed-value counterpart.
    ''' </summary>
    Private Function GetExpModalidadesBalancoEnergetico(ByVal astrTipo As String) As String
        Try
            Dim ShOp As String
            Select Case astrTipo
                Case "1"
                    ShOp = "Geração Própria (Bruta)"
                Case "3"
                    ShOp = "Fornecimento"
                Case "4"
                    ShOp = "Energia Vendida"
                Case "5"
                    ShOp = "Perdas"
                Case "6"
                    ShOp = "Bombeamento"
                Case "7"
                    ShOp = "Geração Compartilhada"
                Case "8"
                    ShOp = "Energia Recebida"
                Case "9"
                    ShOp = "Energia Injetada"
                Case "11"
                    ShOp = "Geração Distribuída de Terceiros"
                Case "12"
                    ShOp = "Energia Entregue"
                Case "13"
                    ShOp = "Perdas na Distribuição (valor medido)"
                Case "14"
                    ShOp = "Perdas na Distribuição (valor faturado)"
                ' The gaps "2" and "10", and the encoder's fallback "0", all give an empty label.
                Case Else
                    ShOp = ""
            End Select
            GetExpModalidadesBalancoEnergetico = ShOp
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "GetExpModalidadesBalancoEnergetico", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Inverse of GetFluxosBalancoEnergetico for its three flow codes, so "2" gives "Requisitos"
    ''' and "3" gives "Salvos".
    ''' </summary>
    Private Function GetExpFluxosBalancoEnergetico(ByVal astrTipo As String) As String
        Try
            Dim ShOp As String
            Select Case astrTipo
                Case "1"
                    ShOp = "Disponibilidades"
                Case "2"
                    ShOp = "Requisitos"
                Case "3"
                    ShOp = "Salvos"
                ' Unlike the other decoders, an unmatched code here yields the text "0" rather
                ' than an empty string, so a caller checking for "" will not detect an unknown
                ' flow.
                Case Else
                    ShOp = CStr(0)
            End Select
            GetExpFluxosBalancoEnergetico = ShOp
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "GetExpFluxosBalancoEnergetico", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region


#End Region

#End Region



#End Region


End Class
