' Helpers for the monthly report and export form. One routine reads a billing unit's complement
' text from the database, and another turns the form's inputs on or off while work runs. The rest
' are code converters. Each Get* function turns a source code (class number, modality letters,
' subgroup with class, supply detail letters, tariff post letters or energy balance letters) into
' a numeric report code. Its GetExp* partner, where there is one, turns that number into a
' Portuguese description, so a number changed on one side must be changed on the other. Each
' routine catches any exception and shows a message box instead of rethrowing. A function that
' fails that way returns its type's default value: Nothing for String, 0 for Int16.
Imports Microsoft.VisualBasic.FileIO
Imports System.Data.SqlClient

Partial Friend Class frmRelSampNovo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the complement column of the uc_faturamento row whose id equals the given unit id.
    ''' It returns an empty string when no row matches or the column is NULL.
    ''' </summary>
    Private Function BuscaComplemento(ByVal astrUnidid As Int64) As String

        Dim aStrSQL As String = ""
        Dim strRetorno As String = ""

        Try

            aStrSQL = ""
            ' The statement is built as text with one clause per line. The Int64 id is
            ' concatenated as a number, so no quoting is needed around it.
            aStrSQL &= "SELECT * " & vbNewLine
            aStrSQL &= "  FROM `uc_faturamento` " & vbNewLine
            aStrSQL &= " WHERE `id` = " & astrUnidid & " " & vbNewLine
            ' The SQL reaches the database through the QUERY_NAME property of the shared
            ' objAtualizaBancoDados object, which repositorioAtualizaBancoDados.Consultar then
            ' runs. The object is reused, so any previous query text is replaced here.
            objAtualizaBancoDados.QUERY_NAME = aStrSQL

            ' dt is not declared in this routine, so it is state shared with the rest of the
            ' class. Its contents are overwritten by this call.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count() > 0 Then
                ' If more than one row had the same id, the loop would keep overwriting the
                ' result, so the last row read wins.
                For Each dr As DataRow In dt.Rows
                    ' IIf evaluates both branches before choosing. Reading the raw item is
                    ' harmless, and the Object result is converted to the String return value.
                    strRetorno = IIf(IsDBNull(dr.Item("complement")), "", dr.Item("complement"))
                Next
            End If
            ' Releases the shared table reference once the value has been copied, so the result
            ' set is not kept alive between calls.
            dt = Nothing

            Return strRetorno
        Catch ex As Exception
            ' Err.Description carries the text of the exception just caught. After the message the
            ' function falls through and returns Nothing.
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaComplemento") & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Turns every input, button and option on the form on or off together. Pass False before a
    ''' long report or export starts so the user cannot change settings or start a second run, and
    ''' True afterwards to restore them.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)
        Try
            Me.dtpMesAno.Enabled = ablnModo
            Me.cmdImprimir.Enabled = ablnModo
            ' The export button only follows the mode when iblnExporta is True. With iblnExporta
            ' False, LigDes(True) still leaves it disabled, so export stays blocked whatever the
            ' mode.
            Me.cmdExporta.Enabled = IIf(iblnExporta = False, False, ablnModo)
            Me.cmdPasta.Enabled = ablnModo
            Me.txtDir.Enabled = ablnModo
            Me.cmdFechar.Enabled = ablnModo
            Me.chkGrupoAConvencional.Enabled = ablnModo
            Me.chkGrupoAHorosazonal.Enabled = ablnModo
            Me.chkGrupoALivre.Enabled = ablnModo
            Me.chkGrupoB.Enabled = ablnModo
            Me.chkGrupoBx.Enabled = ablnModo
            Me.chkMicroGeracao.Enabled = ablnModo
            Me.chkUsina.Enabled = ablnModo
            Me.chkIrrigante.Enabled = ablnModo
            Me.chkReceitakWhBan.Enabled = ablnModo
            Me.chkExportaDescritivo.Enabled = ablnModo
            Me.chkCasaDecimal.Enabled = ablnModo
            Me.chkTarifaBranca.Enabled = ablnModo
            Me.cmbCaracter.Enabled = ablnModo

        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes") & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Collapses a consumer class number into the report's class group. Every class from 10 through
    ''' 29 becomes 1. For example, 15 gives 1, 62 gives 6 and 73 gives 7. Any class not listed, such
    ''' as 45 or 52, gives 0.
    ''' </summary>
    Private Function GetSampClasses(ByVal classe As Int16) As Int16
        Try
            Dim aintRetorno As Int16
            ' VB And evaluates both comparisons, which is harmless here because neither has side
            ' effects. It is the range test that makes 10 through 29 share one group.
            If classe >= 10 And classe < 30 Then
                aintRetorno = 1
            ElseIf classe = 30 Then  'B2
                aintRetorno = 2
            ElseIf classe = 40 Then  'B3
                aintRetorno = 3
            ElseIf classe = 55 Then  'B2 Demais
                aintRetorno = 9
            ElseIf classe = 57 Then  'B1 Baixa Renda
                aintRetorno = 10
            ElseIf classe = 50 Then  'B1 - Rural
                aintRetorno = 4
            ElseIf classe = 61 Or classe = 62 Then  'B4a/b
                aintRetorno = 6
            ElseIf classe = 60 Then  'Outras Classes
                aintRetorno = 5
            ElseIf classe = 71 Then '(Tração Elétrica)
                aintRetorno = 13
            ElseIf classe = 70 Or classe = 73 Then  'Serviço Público 'Serviço Público de Irrigação (água, esgoto e saneamento)
                aintRetorno = 7
            ElseIf classe = 80 Then 'Consumo Próprio
                aintRetorno = 8
            Else
                aintRetorno = 0
            End If
            Return aintRetorno
        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: GetSampClasses") & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Turns the group number from GetSampClasses into its description. Any number without a branch
    ''' falls to "Outras", including 0 for unmatched classes and 11 or 12.
    ''' </summary>
    Private Function GetExpSampClasses(ByVal classe As Int16) As String
        Try

            Dim strRetorno As String
            If classe = 1 Then
                strRetorno = "Residencial"
            ElseIf classe = 2 Then
                strRetorno = "Industrial"
            ElseIf classe = 3 Then
                strRetorno = "Comercial, Serviços e Outras"
            ElseIf classe = 4 Then
                strRetorno = "Rural"
            ElseIf classe = 5 Then
                strRetorno = "Poder Público"
            ElseIf classe = 6 Then
                strRetorno = "Iluminação Pública"

            ElseIf classe = 7 Then
                strRetorno = "Serviço Público (água, esgoto e saneamento)"
            ElseIf classe = 8 Then
                strRetorno = "Consumo Próprio"
            ElseIf classe = 9 Then
                strRetorno = "Rural Irrigante"
            ElseIf classe = 10 Then
                strRetorno = "Rural Aquicultor"
            ElseIf classe = 13 Then
                strRetorno = "Serviço Público (tração elétrica)"
            Else
                strRetorno = "Outras"
            End If
            Return strRetorno
        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: GetExpSampClasses") & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Turns the tariff modality letters into the numeric modality. "AA" gives 4, both "AV" and
    ''' "ALV" give 5, and "BB" gives 13. Any other text, including an empty string, gives 1.
    ''' </summary>
    Private Function GetModalidade(ByVal astrModalidade As String) As Int16
        Try
            Dim aintRetorno As Int16
            ' Comparing a Nothing string with "=" in VB treats it as an empty string, so a missing
            ' modality raises no error and falls to the default 1.
            If astrModalidade = "AA" Then
                aintRetorno = 4
            ElseIf astrModalidade = "AV" Or astrModalidade = "ALV" Then
                aintRetorno = 5
            ElseIf astrModalidade = "BB" Then
                aintRetorno = 13
            Else
                aintRetorno = 1
            End If
            Return aintRetorno
        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: GetModalidade") & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Inverse of GetModalidade for display. For example, "ALV" becomes 5 and then "Horo-Sazonal
    ''' Verde". Every number other than 4, 5 and 13, including 1, reads as "Convencional".
    ''' </summary>
    Private Function GetExpModalidade(ByVal aintModalidade As Int16) As String
        Try
            Dim strRetorno As String
            If aintModalidade = 4 Then
                strRetorno = "Horo-Sazonal Azul"
            ElseIf aintModalidade = 5 Then
                strRetorno = "Horo-Sazonal Verde"
            ElseIf aintModalidade = 13 Then
                strRetorno = "Branca"
            Else
                strRetorno = "Convencional"
            End If

            Return strRetorno
        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: GetExpModalidade") & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Derives the subgroup code from the first letter of the subgroup text together with the
    ''' consumer class. For B classes 20 to 23, abln945 chooses between the standard codes and the
    ''' alternative set 62 to 65. A subgroup starting with neither "A" nor "B" leaves the result at
    ''' its default 0.
    ''' </summary>
    Private Function GetSubGrupo(ByVal SubGrupo As String, classe As Short, ByVal abln945 As Boolean) As Int16
        Try
            Dim aintRetorno As Int16

            ' Strings.Left returns an empty string for a Nothing or empty input, so such a
            ' subgroup skips both branches and yields 0.
            If Strings.Left(SubGrupo, 1) = "A" Then
                If classe = 73 Then
                    aintRetorno = 56
                ElseIf classe = 52 Then   '(Serv Publico Irrigação)
                    aintRetorno = 52
                Else
                    aintRetorno = 25
                End If

            ElseIf Strings.Left(SubGrupo, 1) = "B" Then  'B

                ' Class 10 is tested first so it is not caught by the 11-to-29 ranges below.
                If classe = 10 Then
                    aintRetorno = 1  'Resid
                ElseIf classe > 10 And classe < 30 And abln945 = False Then
                    If classe = 11 Then
                        aintRetorno = 2
                    ElseIf classe = 12 Then
                        aintRetorno = 3
                    ElseIf classe = 13 Then
                        aintRetorno = 41
                    ElseIf classe = 14 Then
                        aintRetorno = 60
                    ElseIf classe = 15 Then
                        aintRetorno = 4
                    ElseIf classe = 16 Then
                        aintRetorno = 5
                    ElseIf classe = 17 Then
                        aintRetorno = 6
                    ElseIf classe = 18 Then
                        aintRetorno = 7
                    ElseIf classe = 19 Then
                        aintRetorno = 8
                    ElseIf classe = 20 Then
                        aintRetorno = 9

                    ElseIf classe = 21 Then
                        aintRetorno = 45
                    ElseIf classe = 22 Then
                        aintRetorno = 46
                    ElseIf classe = 23 Then
                        aintRetorno = 47
                    ElseIf classe = 24 Then
                        aintRetorno = 48
                    ElseIf classe = 25 Then
                        aintRetorno = 49
                    ElseIf classe = 26 Then
                        aintRetorno = 50
                    End If
                ElseIf classe >= 20 And classe < 30 And abln945 = True Then
                    If classe = 20 Then
                        aintRetorno = 62
                    ElseIf classe = 21 Then
                        aintRetorno = 63
                    ElseIf classe = 22 Then
                        aintRetorno = 64
                    ElseIf classe = 23 Then
                        aintRetorno = 65
                    End If
                ElseIf classe = 52 Then '(Serv Publico Irrigação)
                    aintRetorno = 31
                ElseIf classe = 54 Then  'Classe 35
                    aintRetorno = 32
                ElseIf Strings.Left(classe, 1) = 5 Then  'Classes 50 a 59
                    aintRetorno = 30
                ElseIf classe = 41 Then
                    aintRetorno = 33
                ElseIf classe = 42 Then
                    aintRetorno = 34
                ElseIf classe = 61 Then
                    aintRetorno = 36
                ElseIf classe = 62 Then
                    aintRetorno = 37
                Else
                    ' Every remaining B class, for example 30, 40 or 60, gives 35.
                    aintRetorno = 35
                End If
            End If
            Return aintRetorno
        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: GetSubGrupo") & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Turns a subgroup code from GetSubGrupo into its report description. Codes 1 to 9, 41 and 45
    ''' to 50 are residential low-income bands. 25, 52 and 56 are A4 variants, 30 to 32 are B2 and
    ''' 33 to 35 are B3. 36 and 37 are public lighting, and 62 to 65 are the alternative set chosen
    ''' by abln945.
    ''' </summary>
    Private Function GetExpSubGrupo(ByVal aintSubGrupo As Int16) As String
        Try
            Dim strRetorno As String

            If aintSubGrupo = 1 Then 'B1 - Residencial
                strRetorno = "B1 - Residencial"
            ElseIf aintSubGrupo = 2 Then 'B1 - Residencial Baixa Renda (Consumo mensal até 30 kWh)
                strRetorno = "B1 - Residencial Baixa Renda (Consumo mensal até 30 kWh)"
            ElseIf aintSubGrupo = 3 Then 'B1 - Residencial Baixa Renda (Consumo mensal superior a 30 kWh e inferior a 80kWh)
                strRetorno = "B1 - Residencial Baixa Renda (Consumo mensal superior a 30 kWh e inferior a 80kWh)"
            ElseIf aintSubGrupo = 4 Then
                strRetorno = "B1 - Residencial Baixa Renda (Consumo mensal de 101 a 140 kWh)"
            ElseIf aintSubGrupo = 5 Then
                strRetorno = "B1 - Residencial Baixa Renda (Consumo mensal de 141 a 150 kWh)"
            ElseIf aintSubGrupo = 6 Then
                strRetorno = "B1 - Residencial Baixa Renda (Consumo mensal de 151 a 160 kWh)"
            ElseIf aintSubGrupo = 7 Then
                strRetorno = "B1 - Residencial Baixa Renda (Consumo mensal de 161 a 180 kWh)"
            ElseIf aintSubGrupo = 8 Then
                strRetorno = "B1 - Residencial Baixa Renda (Consumo mensal de 181 a 200 kWh)"
            ElseIf aintSubGrupo = 9 Then
                strRetorno = "B1 - Residencial Baixa Renda (Consumo mensal de 201 a 220 kWh)"
            ElseIf aintSubGrupo = 25 Then
                strRetorno = "A4 (2,3 a 25 kV)"
            ElseIf aintSubGrupo = 30 Then
                strRetorno = "B2 - Rural"
            ElseIf aintSubGrupo = 31 Then
                strRetorno = "B2 - Cooperativa de Eletrificação Rural"
            ElseIf aintSubGrupo = 32 Then
                strRetorno = "B2 - Serviço Público de Irrigação"
            ElseIf aintSubGrupo = 33 Then  'B3 (Classe 4 (5))
                strRetorno = "B3 - Classe Comercial (Consumo mensal até 820 Ah)"
            ElseIf aintSubGrupo = 34 Then  'B3 (Classe 4 (5))
                strRetorno = "B3 - Classe Comercial (Consumo mensal até 1.436 Ah)"
            ElseIf aintSubGrupo = 35 Then
                strRetorno = "B3 - Demais Classes"
            ElseIf aintSubGrupo = 36 Then  'B4a
                strRetorno = "B4a - Iluminação Pública - Rede de Distribuição"
            ElseIf aintSubGrupo = 37 Then  'B4b
                strRetorno = "B4b - Iluminação Pública - Bulbo de Lâmpada"
            ElseIf aintSubGrupo = 41 Then
                strRetorno = "B1 - Residencial Baixa Renda (Consumo mensal de 80 a 100 kWh)"
            ElseIf aintSubGrupo = 45 Then
                strRetorno = "B1 - Residencial Baixa Renda(Consumo Mensal Superior ao Limite Regional de 140kWh)"
            ElseIf aintSubGrupo = 46 Then
                strRetorno = "B1 - Residencial Baixa Renda(Consumo Mensal Superior ao Limite Regional de 150kWh)"
            ElseIf aintSubGrupo = 47 Then
                strRetorno = "B1 - Residencial Baixa Renda(Consumo Mensal Superior ao Limite Regional de 160kWh)"
            ElseIf aintSubGrupo = 48 Then
                strRetorno = "B1 - Residencial Baixa Renda(Consumo Mensal Superior ao Limite Regional de 180kWh)"
            ElseIf aintSubGrupo = 49 Then
                strRetorno = "B1 - Residencial Baixa Renda(Consumo Mensal Superior ao Limite Regional de 200kWh)"
            ElseIf aintSubGrupo = 50 Then
                strRetorno = "B1 - Residencial Baixa Renda(Consumo Mensal Superior ao Limite Regional de 220kWh)"

            ElseIf aintSubGrupo = 52 Then
                strRetorno = "A4 - Cooperativa de Eletrificação Rural (2,3 kV a 25 kV)"
            ElseIf aintSubGrupo = 56 Then
                strRetorno = "A4 - Serviço Público de Irrigação (2,3 kV a 25 kV)"
            ElseIf aintSubGrupo = 57 Then
                strRetorno = "B1 - Residencial Baixa Renda"
            ElseIf aintSubGrupo = 60 Then
                strRetorno = "B1 - Residencial Baixa Renda (Consumo mensal superior a 100 até 200 kWh)"
                'Res 945/2010
            ElseIf aintSubGrupo = 62 Then
                strRetorno = "B1- Baixa Renda - Consumo mensal inferior ou igual a 30 kWh (RES. 945/2010)"
            ElseIf aintSubGrupo = 63 Then
                strRetorno = "B1- Baixa Renda - Consumo mensal superior a 30 kWh e inferior ou igual a 100 kWh (RES. 945/2010)"
            ElseIf aintSubGrupo = 64 Then
                strRetorno = "B1- Baixa Renda - Consumo mensal superior a 100 kWh e inferior ou igual a 220 kWh (RES. 945/2010)"
            ElseIf aintSubGrupo = 65 Then
                strRetorno = "B1- Baixa Renda - Consumo mensal superior a 220 kWh (RES. 945/2010)"
            End If
            Return strRetorno
        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: GetExpSubGrupo") & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Turns a supply detail letter code into its numeric detail code, which
    ''' GetExpDetalheFornecimento then describes. For example, "RB" gives 25 and then "Receita
    ''' Bandeiras (R$)". Any unknown code gives 0, which describes as an empty string.
    ''' </summary>
    Private Function GetDetalheFornecimento(ByVal astrTipo As String) As Int16
        Try
            Dim aintRetorno As Int16
            If astrTipo = "QC" Then
                aintRetorno = 1 'Consumidores
            ElseIf astrTipo = "EG" Then
                aintRetorno = 21
            ElseIf astrTipo = "EC" Then
                aintRetorno = 24
            ElseIf astrTipo = "EF" Then
                aintRetorno = 22
            ElseIf astrTipo = "CF" Then
                aintRetorno = 3
            ElseIf astrTipo = "DC" Then
                aintRetorno = 20
            ElseIf astrTipo = "RC" Then
                aintRetorno = 6 'Receita Consumo (R$)
            ElseIf astrTipo = "RB" Then
                aintRetorno = 25 'Receita Bandeiras (R$)
            ElseIf astrTipo = "DF" Then
                aintRetorno = 2 'Demanda (kW)
            ElseIf astrTipo = "RD" Then
                aintRetorno = 5 'Receita Demanda (R$)
            ElseIf astrTipo = "DD" Then
                aintRetorno = 19 'Desconto da Demanda (%)
            ElseIf astrTipo = "UD" Then
                aintRetorno = 7 'Ultrap Demanda (R$)
            ElseIf astrTipo = "RU" Then
                aintRetorno = 8 'Receita Ultr Demanda (R$)
            ElseIf astrTipo = "I" Then 'ICMS (R$)
                aintRetorno = 9
            ElseIf astrTipo = "P" Then   'PIS (R$)
                aintRetorno = 17
            ElseIf astrTipo = "C" Then   'COFINS (R$)
                aintRetorno = 18
            ElseIf astrTipo = "L" Then '"L" para limite de consumo em kWh
                aintRetorno = 10
            ElseIf astrTipo = "E_COMP" Then
                aintRetorno = 26 'Energia compensada (kWh)
            ElseIf astrTipo = "RC_COMP" Then
                aintRetorno = 27 'Receita energia compensada (R$)
            ElseIf astrTipo = "DESC_COMP" Then
                aintRetorno = 28 'Desconto de energia compensada
            ElseIf astrTipo = "ENERG_DEB_SCEE" Then
                aintRetorno = 23 'Energia debitada sistema compensado
            Else
                aintRetorno = 0
            End If
            Return aintRetorno
        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: GetDetalheFornecimento") & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Describes a detail code from GetDetalheFornecimento. Numbers with no branch, such as 4, 11
    ''' to 16, or 0 from an unknown letter code, return an empty string.
    ''' </summary>
    Private Function GetExpDetalheFornecimento(ByVal aintDetalhe As Int16) As String
        Try
            Dim strRetorno As String
            If aintDetalhe = 1 Then
                strRetorno = "Número de consumidores"
            ElseIf aintDetalhe = 2 Then
                strRetorno = "Demanda Faturada(kW)"
            ElseIf aintDetalhe = 3 Then
                strRetorno = "Consumo Faturado (kWh)"
            ElseIf aintDetalhe = 5 Then
                strRetorno = "Receita Demanda (R$)"
            ElseIf aintDetalhe = 6 Then
                strRetorno = "Receita Consumo (R$)"
            ElseIf aintDetalhe = 7 Then
                strRetorno = "Ultrapassagem Demanda (kW)"
            ElseIf aintDetalhe = 8 Then
                strRetorno = "Receita Ultrapassagem Demanda (R$)"
            ElseIf aintDetalhe = 9 Then
                strRetorno = "ICMS (R$)"
            ElseIf aintDetalhe = 10 Then
                strRetorno = "Limite Regional (kWh)"
            ElseIf aintDetalhe = 17 Then
                strRetorno = "PIS/PASEP (R$)"
            ElseIf aintDetalhe = 18 Then
                strRetorno = "COFINS (R$)"
            ElseIf aintDetalhe = 19 Then
                strRetorno = "Desconto Demanda %"
            ElseIf aintDetalhe = 20 Then
                strRetorno = "Desconto Consumo %"
            ElseIf aintDetalhe = 21 Then
                strRetorno = "Energia Gerada (kWh)"
            ElseIf aintDetalhe = 22 Then
                strRetorno = "Energia Faturada (kWh)"
            ElseIf aintDetalhe = 23 Then
                strRetorno = "Energia debitada sistema compensado (kWh)"
            ElseIf aintDetalhe = 24 Then
                strRetorno = "Energia Consumida (kWh)"
            ElseIf aintDetalhe = 25 Then
                strRetorno = "Receita Bandeiras (R$)"
            ElseIf aintDetalhe = 26 Then
                strRetorno = "Energia compensada (kWh)"
            ElseIf aintDetalhe = 27 Then
                strRetorno = "Receita energia compensada (R$)"
            ElseIf aintDetalhe = 28 Then
                strRetorno = "Desconto de energia compensada %"
            Else
                strRetorno = ""
            End If
            Return strRetorno
        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: GetExpDetalheFornecimento") & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Turns the tariff post letters into a post number. Here "P" means the first post, not the "P"
    ''' of GetDetalheFornecimento, because the two code sets are separate. Any unrecognised text,
    ''' for example "X" or an empty string, gets 3, the same number as "ND".
    ''' </summary>
    Private Function GetPostoTarifario(ByVal astrTipo As String) As Int16
        Try
            Dim aintRetorno As Int16
            If astrTipo = "P" Then
                aintRetorno = 1
            ElseIf astrTipo = "FP" Then
                aintRetorno = 2
            ElseIf astrTipo = "ND" Then
                aintRetorno = 3
            ElseIf astrTipo = "N" Then
                aintRetorno = 4
            ElseIf astrTipo = "R" Then
                aintRetorno = 5
            ElseIf astrTipo = "I" Then
                aintRetorno = 6
            Else
                aintRetorno = 3
            End If
            Return aintRetorno
        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: GetPostoTarifario") & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Describes a post number from GetPostoTarifario. Because unknown posts were mapped to 3, they
    ''' are described as "Não se aplica".
    ''' </summary>
    Private Function GetExpPostoTarifario(ByVal aintPosto As Int16) As String
        Try
            Dim strRetorno As String
            If aintPosto = 1 Then
                strRetorno = "Ponta"
            ElseIf aintPosto = 2 Then
                strRetorno = "Fora de Ponta"
            ElseIf aintPosto = 3 Then
                strRetorno = "Não se aplica"
            ElseIf aintPosto = 4 Then
                strRetorno = "Período Normal"
            ElseIf aintPosto = 5 Then
                strRetorno = "Período Reservado"
            ElseIf aintPosto = 6 Then
                strRetorno = "Intermediário"
            End If
            Return strRetorno
        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: GetExpPostoTarifario") & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Turns an energy balance letter code into a detail number from 1 to 23. Numbers 1 to 4 are
    ''' the overall figures, 5 to 10 measured energy per voltage level, 11 to 16 measured energy for
    ''' the "_AS" variants, and 17 to 23 billed energy. Unknown codes give 0. "EG", "EC" and "EF"
    ''' also exist in GetDetalheFornecimento but map to 21, 24 and 22 there. The two functions
    ''' therefore use different code sets and must not be mixed.
    ''' </summary>
    Private Function GetDetalheBalancoEnergetico(ByVal astrTipo As String) As Int16
        Try
            Dim aintRetorno As Int16
            If astrTipo = "EG" Then  'Energia Gerada (kWh)
                aintRetorno = 1
            ElseIf astrTipo = "EM" Then  'Energia Medida (kWh)
                aintRetorno = 2
            ElseIf astrTipo = "EC" Then 'Energia Créditos Utilizados(kWh)
                aintRetorno = 3
            ElseIf astrTipo = "EF" Then 'Energia Faturada (kWh)
                aintRetorno = 4

            ElseIf astrTipo = "EM_A1" Then 'Energia Medida (kWh) - Alta Tensão - A1
                aintRetorno = 5
            ElseIf astrTipo = "EM_A2" Then 'Energia Medida (kWh) - Alta Tensão - A2
                aintRetorno = 6
            ElseIf astrTipo = "EM_A3" Then 'Energia Medida (kWh) - Alta Tensão - A3
                aintRetorno = 7
            ElseIf astrTipo = "EM_A3a" Then
                aintRetorno = 8
            ElseIf astrTipo = "EM_A4" Then
                aintRetorno = 9
            ElseIf astrTipo = "EM_BT" Then 'Energia Medida (kWh) - Baixa Tensão
                aintRetorno = 10
                'A e BT - Adesao Setor Serviço Público
            ElseIf astrTipo = "EM_AS" Then
                aintRetorno = 11
            ElseIf astrTipo = "EM_A2_AS" Then
                aintRetorno = 12
            ElseIf astrTipo = "EM_A3_AS" Then
                aintRetorno = 13
            ElseIf astrTipo = "EM_A3a_AS" Then
                aintRetorno = 14
            ElseIf astrTipo = "EM_A4_AS" Then
                aintRetorno = 15
            ElseIf astrTipo = "EM_BT_AS" Then
                aintRetorno = 16
                'Energia Faturada (kWh)
            ElseIf astrTipo = "EF_A1" Then 'Energia Faturada (kWh) - Alta Tensão - A1
                aintRetorno = 17
            ElseIf astrTipo = "EF_A2" Then 'Energia Faturada (kWh) - Alta Tensão - A2
                aintRetorno = 18
            ElseIf astrTipo = "EF_A3" Then 'Energia Faturada (kWh) - Alta Tensão - A3
                aintRetorno = 19
            ElseIf astrTipo = "EF_A3a" Then
                aintRetorno = 20
            ElseIf astrTipo = "EF_A4" Then
                aintRetorno = 21
            ElseIf astrTipo = "EF_BT" Then 'Energia Faturada (kWh) - Baixa Tensão
                aintRetorno = 22
            ElseIf astrTipo = "EF_AS" Then 'Energia Faturada (kWh) - Adesao Setor Serviço Público
                ' "EF_AS" has only one billed entry, so there are no per-level "_AS" billed codes
                ' like those for measured energy.
                aintRetorno = 23
            Else
                aintRetorno = 0
            End If
            Return aintRetorno
        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: GetDetalheFornecimento") & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
