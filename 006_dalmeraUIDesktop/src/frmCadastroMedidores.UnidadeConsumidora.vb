' Loads, shows and saves the consumer-unit side of the meter registration form, keyed by the meter
' id typed in txtId. MontaCarregaGradeHistorico fills the history list from a query table.
' BuscaDadosUnidadeConsumidora fills the unit's text boxes from one query, then uses the ids and
' group it read to look up a branch id. AtualizaUnidadeConsumidora sends the shown group to
' lUpdate. The other two routines switch buttons and constant fields on or off. With Option Strict
' Off, the Object results, their Count and the IIf values are resolved at run time.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.Util

Partial Friend Class frmCadastroMedidores
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the history ListView from a DataTable whose columns are not fixed here. Headers are
    ''' rebuilt only when the column count changes, so a result with the same count keeps the
    ''' previous header texts. Every call clears and reloads the rows.
    ''' </summary>
    Private Sub MontaCarregaGradeHistorico()
        'Monta grade do Histórico
        Dim linha As Short
        Dim objEntidade As New ENTIDADE.entidadeMedidoresUnidadeConsumidora
        Dim objRepositorio As New BLL.Repositorio.repositorioMedidoresUnidadeConsumidora
        Dim objResultado As DataTable
        Dim objColumns As DataColumn
        Dim objRows As DataRow
        Dim objItem As ListViewItem
        Dim intCntFor As Integer
        Dim blnAtualizando As Boolean = False
        Try
            linha = 0
            ' A blank or non-numeric id becomes 0, so the query still runs and simply finds
            ' whatever matches meter 0.
            objEntidade.IDMEDIDOR = IIf(IsNumeric(txtId.Text) = True, txtId.Text, 0)

            objResultado = objRepositorio.SelectOthersTables(objEntidade)

            With Me.lvwHistorico
                .BeginUpdate()
                ' The flag records that BeginUpdate has run, so the Catch block calls EndUpdate
                ' only then and a failure mid-load does not leave the list frozen without
                ' redrawing.
                blnAtualizando = True

                'Cria as colunas na grade
                If .Columns.Count <> objResultado.Columns.Count Then
                    'Limpa a grade para acertar o número de colunas
                    .Columns.Clear()

                    'Pega o nome da coluna
                    For Each objColumns In objResultado.Columns
                        ' Header text is the DataTable column name, so the grid shows whatever
                        ' names the query returns.
                        .Columns.Add(objColumns.ColumnName)
                    Next
                End If

                'Limpa a grade
                .Items.Clear()

                'Carrega grade na tela
                For Each objRows In objResultado.Rows
                    ' The first field becomes the item text and the rest become subitems in table
                    ' order, matching the header order added above.
                    objItem = New ListViewItem(objRows(0).ToString())
                    For intCntFor = 1 To objResultado.Columns.Count - 1
                        objItem.SubItems.Add(objRows(intCntFor).ToString)
                    Next

                    Me.lvwHistorico.Items.Add(objItem)
                    linha = linha + 1
                Next

                ' Widths are fitted to the cell text first, then to the header text, with the
                ' header pass running last.
                lvwHistorico.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvwHistorico.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

                .EndUpdate()
                blnAtualizando = False
            End With

        Catch ex As Exception
            ' Runs only if the failure came after BeginUpdate and before EndUpdate.
            If blnAtualizando Then Me.lvwHistorico.EndUpdate()
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the billing record of the meter's consumer unit into the form, then finds its branch
    ''' id. The second query depends on CONS_ID, UNID_ID and the group that the first loop leaves
    ''' behind. If the first query returns nothing, the ids stay 0 and the branch lookup is skipped.
    ''' </summary>
    Private Sub BuscaDadosUnidadeConsumidora()
        Dim objEntidade As New ENTIDADE.entidadeUCFaturamento
        Dim objRepositorio As New BLL.Repositorio.repositorioUCFaturamento
        Dim objResultado As Object
        Dim objItem As ENTIDADE.entidadeUCFaturamento
        Dim lngCONS_ID As Integer
        Dim lngUNID_ID As Integer

        Dim objEntidadeRamalUnidadeConsumidora As New ENTIDADE.entidadeRamalUnidadeConsumidora
        objEntidadeRamalUnidadeConsumidora.entidadeUNIDADECONSUMIDORA = New ENTIDADE.entidadeUnidadeConsumidora
        Dim objRepositorioRamalUnidadeConsumidora As New BLL.Repositorio.repositorioRamalUnidadeConsumidora
        Try
            'Monta critério de seleção da pesquisa de Medidores por Unidade Consumidora
            objEntidade.IDMEDIDOR = Me.txtId.Text

            ' objResultado is typed Object, so Count and the For Each below are bound at run time
            ' against whatever collection the repository returns.
            objResultado = objRepositorio.SelectOthersTables_10(objEntidade)

            If objResultado.Count > 0 Then
                ' If several records come back, each one overwrites the same boxes and ids, so the
                ' last record's values are the ones that remain.
                For Each objItem In objResultado
                    ' A null id yields the string "0", which converts implicitly to the Integer 0
                    ' and later fails the > 0 test.
                    lngCONS_ID = IIf(IsDBNull(objItem.CONS_ID), "0", objItem.CONS_ID)
                    lngUNID_ID = IIf(IsDBNull(objItem.UNID_ID), "0", objItem.UNID_ID)
                    Me.txtUcZona.Text = IIf(IsDBNull(objItem.ZONA), "", objItem.ZONA)
                    Me.txtUcLivro.Text = IIf(IsDBNull(objItem.LIVRO), "", objItem.LIVRO)
                    Me.txtUcConta.Text = IIf(IsDBNull(objItem.CONTA), "", objItem.CONTA)
                    Me.txtUcRota.Text = IIf(IsDBNull(objItem.ROTA), "00000000", objItem.ROTA)
                    ' Reformats the route code. For ROTA "12345678": Left 4 gives "1234", Right 2
                    ' of that gives "34", Right 4 gives "5678", and the result is "34.5678". The
                    ' null default "00000000" shows as "00.0000".
                    Me.txtUcRota.Text = VB.Right(VB.Left(Me.txtUcRota.Text, 4), 2) & "." & VB.Right(Me.txtUcRota.Text, 4)
                    Me.txtUcTrafo.Text = IIf(IsDBNull(objItem.INSTAL), "", objItem.INSTAL)
                    Me.txtUcFaseLigacao.Text = IIf(IsDBNull(objItem.FASELIG), "ABCN", objItem.FASELIG)
                    ' Only the first character of the group is kept, e.g. "A4" shows as "A" and a
                    ' null group shows as "B". The branch lookup below uses this single letter.
                    Me.txtUcGrupo.Text = VB.Left(IIf(IsDBNull(objItem.GRUPO), "B1", objItem.GRUPO), 1)
                    Me.txtUcNome.Text = IIf(IsDBNull(objItem.NOME), "", objItem.NOME)
                    Me.txtLogEnd.Text = IIf(IsDBNull(objItem.END), "", objItem.END)
                    Me.txtLogNum.Text = IIf(IsDBNull(objItem.NUMERO), "", objItem.NUMERO)
                    Me.txtLogCom.Text = IIf(IsDBNull(objItem.COMPLEMENT), "", objItem.COMPLEMENT)
                    Me.txtLogLot.Text = IIf(IsDBNull(objItem.LOTE), "", objItem.LOTE)
                    Me.txtLogQua.Text = IIf(IsDBNull(objItem.QUADRA), "", objItem.QUADRA)
                    Me.txtLogBai.Text = IIf(IsDBNull(objItem.BAIRRO), "", objItem.BAIRRO)
                    Me.txtLogCid.Text = IIf(IsDBNull(objItem.CIDADE), "", objItem.CIDADE)
                    Me.txtLogCep.Text = IIf(IsDBNull(objItem.CEP), "", objItem.CEP)
                    Me.txtLogDis.Text = IIf(IsDBNull(objItem.DISTRITO), "", objItem.DISTRITO)
                    Me.txtLogUf.Text = IIf(IsDBNull(objItem.UF), "", objItem.UF)
                    Me.txtClasse.Text = IIf(IsDBNull(objItem.CLAS), "", objItem.CLAS)
                    Me.txtDescrClasse.Text = IIf(IsDBNull(objItem.AGENC), "", objItem.AGENC)
                    ' A null constant is shown as 0. A non-numeric value makes CDbl throw, which
                    ' ends the fill at this point and shows the error.
                    Me.txtUcConstKWh.Text = VB6.Format(CDbl(IIf(IsDBNull(objItem.CONST_CONSUMO), 0, objItem.CONST_CONSUMO)), "0.00000#,#####")
                    Me.txtUcConstKW.Text = VB6.Format(CDbl(IIf(IsDBNull(objItem.CONST_DEMANDA), 0, objItem.CONST_DEMANDA)), "0.00000#,#####")
                    Me.txtUcConstKVArh.Text = VB6.Format(CDbl(IIf(IsDBNull(objItem.CONST_KVARH), 0, objItem.CONST_KVARH)), "0.00000#,#####")
                    Me.txtUcConstKWhP.Text = VB6.Format(CDbl(IIf(IsDBNull(objItem.CONST_CONS_P), 0, objItem.CONST_CONS_P)), "0.00000#,#####")
                    Me.txtUcConstKWP.Text = VB6.Format(CDbl(IIf(IsDBNull(objItem.CONSTFP), 0, objItem.CONSTFP)), "0.00000#,#####")
                    Me.txtUcConstKVArhP.Text = VB6.Format(CDbl(IIf(IsDBNull(objItem.CONST_KVARH_P), 0, objItem.CONST_KVARH_P)), "0.00000#,#####")
                    Me.txtUcConstKWhFP.Text = VB6.Format(CDbl(IIf(IsDBNull(objItem.CONST_CONS_FP), 0, objItem.CONST_CONS_FP)), "0.00000#,#####")
                    Me.txtUcConstKWFP.Text = VB6.Format(CDbl(IIf(IsDBNull(objItem.CONST_DEMANDA_FP), 0, objItem.CONST_DEMANDA_FP)), "0.00000#,#####")
                    Me.txtUcConstKVArhFP.Text = VB6.Format(CDbl(IIf(IsDBNull(objItem.CONST_KVARH_FP), 0, objItem.CONST_KVARH_FP)), "0.00000#,#####")

                Next
            End If

            ' Checks that the first query gave both ids and a group. All three conditions are
            ' evaluated with And, which is harmless here because none has side effects.
            If lngCONS_ID > 0 And lngUNID_ID > 0 And Me.txtUcGrupo.Text <> "" Then
                'Monta critério de seleção da Ramal x Unidade Consumidora
                objEntidadeRamalUnidadeConsumidora.entidadeUNIDADECONSUMIDORA.UNID_ID = lngUNID_ID
                objEntidadeRamalUnidadeConsumidora.entidadeUNIDADECONSUMIDORA.CONS_ID = lngCONS_ID
                objEntidadeRamalUnidadeConsumidora.entidadeUNIDADECONSUMIDORA.GRUPO = txtUcGrupo.Text

                'Pesquisa Ramal
                objResultado = objRepositorioRamalUnidadeConsumidora.SelectOthersTables(objEntidadeRamalUnidadeConsumidora)

                If objResultado.Count > 0 Then
                    ' Each branch found overwrites txtIdRamal, so the last one wins. A null id is
                    ' shown as 0.
                    For Each objItemRamal As ENTIDADE.entidadeRamalUnidadeConsumidora In objResultado
                        Me.txtIdRamal.Text = IIf(IsDBNull(objItemRamal.IDRAMAL), 0, objItemRamal.IDRAMAL)
                    Next
                End If
            End If

        Catch ex As Exception
            ' Any failure, in either query or in any conversion, is shown as a message box. Boxes
            ' already filled keep their new values.
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves only when a group is shown, passing it upper-cased to lUpdate and reporting the
    ''' Boolean result. An empty group does nothing and shows no message. Exceptions are swallowed
    ''' without any message.
    ''' </summary>
    Private Sub AtualizaUnidadeConsumidora()
        Dim strGRUP As String

        Try
            If txtUcGrupo.Text <> "" Then
                strGRUP = txtUcGrupo.Text.ToUpper
                If lUpdate(strGRUP) = True Then
                    MessageBox.Show("Unidade Consumidora atualizada com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Unidade Consumidora não pode ser atualizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each flag sets the Enabled state of exactly one command button, in the order of the
    ''' parameters. Any exception is ignored.
    ''' </summary>
    Private Sub LigDesBotoes(ByVal ablnNovo As Boolean, _
                            ByVal ablnSalvar As Boolean, _
                            ByVal ablnExcluir As Boolean, _
                            ByVal ablnLocalizar As Boolean, _
                            ByVal ablnHistorico As Boolean, _
                            ByVal ablnImprimir As Boolean, _
                            ByVal ablnFechar As Boolean)

        'Liga ou desliga o acesso aos botões da janela
        Try
            cmdNovo.Enabled = ablnNovo
            cmdSalvar.Enabled = ablnSalvar
            cmdExcluir.Enabled = ablnExcluir
            cmdLocalizar.Enabled = ablnLocalizar
            cmdHistorico.Enabled = ablnHistorico
            cmdImprimir.Enabled = ablnImprimir
            cmdFechar.Enabled = ablnFechar
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Enables constant fields by rule number. Rule 1 enables only kWh. Rules 2 and 3 enable kWh,
    ''' kW and kVArh. Rule 4 enables only the six peak and off-peak fields. Any other value disables
    ''' all nine.
    ''' </summary>
    Private Sub LigDesConstantes(ByVal alngRegra As Integer)
        'Ligar / Desligar Constantes
        Try
            With Me.txtConstKWh
                '1-Monofásico | 2-Bifásico | 3-Trifásico | 4-Consumo e Demanda (Ponta/FP) 
                .Enabled = (alngRegra = 1) Or (alngRegra = 2) Or (alngRegra = 3)
                ' The background follows the enabled state, Window when enabled and Control when
                ' disabled, by converting to OLE colour values for IIf and back.
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            End With
            With Me.txtConstKW
                '1-Monofásico | 2-Bifásico | 3-Trifásico | 4-Consumo e Demanda (Ponta/FP) 
                .Enabled = (alngRegra = 2) Or (alngRegra = 3)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            End With
            With Me.txtConstKVArh
                '1-Monofásico | 2-Bifásico | 3-Trifásico | 4-Consumo e Demanda (Ponta/FP) 
                .Enabled = (alngRegra = 2) Or (alngRegra = 3)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            End With

            'Regra Ponta
            With Me.txtConstKWhP
                ' The peak and off-peak fields depend only on rule 4, so switching to rules 1 to 3
                ' greys them out.
                .Enabled = (alngRegra = 4)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            End With
            With Me.txtConstKWhFP
                .Enabled = (alngRegra = 4)
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            End With
            With Me.txtConstKWP
                .Enabled = alngRegra = 4
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            End With
            With Me.txtConstKWFP
                .Enabled = alngRegra = 4
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            End With
            With Me.txtConstKVArhP
                .Enabled = alngRegra = 4
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            End With
            With Me.txtConstKVArhFP
                .Enabled = alngRegra = 4
                .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            End With
        Catch ex As Exception
        End Try
    End Sub
End Class
