' Lets the user cancel an authorized NF3e invoice by number, for consumer group A or B, and has
' the cancel call save its files into a chosen folder. cmdCancelar_Click picks the group and calls
' GerarCancelamento…, which loads the matching records from the temp invoice repository.
' ExportarCancelamento… then reads each record's stored reply to get the key and protocol, sends
' the cancel request and, on success, updates the record; afterwards the list is rebuilt from the
' repository. Two form fields carry results back to the click handler: bTemArquivo and
' iConsultaNF3e. Double-clicking a row opens a detail frame that locks the rest of the form until
' cmdCancel closes it.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Public Class frmCancelarNF3E
#Region "VARIAVEIS"
    ''' <summary>
    ''' Receives, by reference, the row most recently added by AddListItemGrupoA/B while the grid is
    ''' being filled.
    ''' </summary>
    Dim mItem As ListViewItem
    ''' <summary>
    ''' Number of the row chosen by double-click; lEdit and PreencherValoresList both store it
    ''' before searching the list.
    ''' </summary>
    Dim vCodigo As String
    Dim istrTabela As String
    Dim istrGrupo As String
    ''' <summary>
    ''' Raw reply text of the most recent cancel call, tested with Like against the success and
    ''' deadline messages.
    ''' </summary>
    Dim istrMensagemRetornoNF3e As String
    ''' <summary>
    ''' Set by GerarCancelamento…: True only when the query found at least one record to process,
    ''' whether or not any cancel succeeded; cmdCancelar_Click tests it before iConsultaNF3e.
    ''' </summary>
    Dim bTemArquivo As Boolean = False
    ''' <summary>
    ''' Outcome code written by ExportarCancelamento…: 0 for an unrecognized reply, 1 for the exact
    ''' deadline refusal, 2 for a successful cancel.
    ''' </summary>
    Dim iConsultaNF3e As Integer = 0
#End Region
    Private Sub frmCancelarNF3E_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' The form opens with the detail frame hidden and the list, buttons and option frames
            ' enabled.
            SetaFrameDados(False)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmCancelarNF3E_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub lvwCancelarNF3e_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwCancelarNF3e.ColumnClick
        Dim lvwColumn As ColumnHeader = lvwCancelarNF3e.Columns(eventArgs.Column)

        Try

            ' A new comparer for the clicked column index is installed on every click, then Sort
            ' reorders the rows with it.
            lvwCancelarNF3e.ListViewItemSorter = New ListViewItemComparer(eventArgs.Column)
            lvwCancelarNF3e.Sort()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwCancelarNF3e_ColumnClick" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lvwCancelarNF3e_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwCancelarNF3e.DoubleClick

        Try

            ' The Count guard keeps an empty list away from FocusedItem; the trimmed first-column
            ' text, the invoice number, is what lEdit searches for.
            If lvwCancelarNF3e.Items.Count > 0 Then lEdit(lvwCancelarNF3e.FocusedItem.Text.Trim)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lvwCancelarNF3e_DoubleClick" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try

            ' Only hides the detail frame and re-enables the rest of the form; nothing is saved.
            lCancel()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdCancel_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click

        Try

            Me.Cursor = Cursors.WaitCursor

            ' With a blank invoice number the handler does nothing except restore the cursor.
            If Not String.IsNullOrEmpty(txtNF3E.Text.Trim) Then
                ' Group A is used only when its option is checked; any other state falls through
                ' to group B.
                If opbGrupoA.Checked Then
                    If txtArquivo.Text <> String.Empty Then
                        GerarCancelamentoXMLNF3eGrupoA(txtArquivo.Text, txtNF3E.Text.Trim)
                    Else
                        ' Each early exit restores the cursor itself, because the shared reset at
                        ' the end of the handler is skipped.
                        MsgBox("Favor escolha o local do arquivo!")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                Else
                    If txtArquivo.Text <> String.Empty Then
                        GerarCancelamentoXMLNF3eGrupoB(txtArquivo.Text, txtNF3E.Text.Trim)
                    Else
                        MsgBox("Favor escolha o local do arquivo!")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If
                End If

                ' Clears the progress caption the generator left on the label.
                lblInfo.Text = " "
                lblInfo.Refresh()

                ' The missing-file check comes first. Only a reply with the success text shows the
                ' success message.
                If Not bTemArquivo Then
                    MsgBox("Arquivo XML não localizado.", vbExclamation + vbOKOnly, "Faturamento")

                ElseIf iConsultaNF3e = 1 Then

                    ' The value 1 comes from a Like pattern without wildcards, so a refusal text
                    ' with anything extra around it ends up in the final "not cancelled" branch
                    ' instead.
                    MsgBox("Vedado cancelamento de NF3e fora do prazo. Utilize a opção de substituição!", vbExclamation + vbOKOnly, "Faturamento")

                ElseIf iConsultaNF3e = 2 Then

                    MsgBox("Arquivo XML Cancelado com sucesso.", vbInformation, "Faturamento")
                Else
                    ' Also reached when an exception inside the export left iConsultaNF3e at its
                    ' reset value 0.
                    MsgBox("Arquivo XML não cancelado.", vbExclamation + vbOKOnly, "Faturamento")
                End If
            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdCancelar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub cmdFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFechar.Click
        Try

            lClose()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFechar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub cmdArquivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdArquivo.Click
        Try

            With fbd1
                .Description = "Selecione uma pasta para guardar o arquivo cancelado"
                .RootFolder = Environment.SpecialFolder.MyComputer
                .ShowNewFolderButton = True
                ' On Cancel the previous folder text stays; only OK copies SelectedPath, which the
                ' cancel call later receives as its save location.
                If fbd1.ShowDialog() = DialogResult.OK Then
                    txtArquivo.Text = .SelectedPath
                End If
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub lClose()

        Try
            Me.Close()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub lCancel()
        Try

            SetaFrameDados(False)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lCancel" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' True shows the detail frame and disables the list, the three buttons and the option frames,
    ''' so the frame must be left through cmdCancel; False reverses every setting, and the ElseIf is
    ''' simply the complement of the If.
    ''' </summary>
    Private Sub SetaFrameDados(ByVal modo As Boolean)

        Try
            Me.frameDados1.Enabled = modo
            Me.frameDados1.Visible = modo

            If modo Then

                lvwCancelarNF3e.Enabled = False
                cmdCancelar.Enabled = False
                cmdFechar.Enabled = False
                cmdArquivo.Enabled = False
                fmeReferencia.Enabled = False
                fmeGrupo.Enabled = False
                fmeAux.Enabled = False

            ElseIf Not modo Then

                lvwCancelarNF3e.Enabled = True
                cmdCancelar.Enabled = True
                cmdFechar.Enabled = True
                cmdArquivo.Enabled = True
                fmeReferencia.Enabled = True
                fmeGrupo.Enabled = True
                fmeAux.Enabled = True

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaFrameDados" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    Private Sub lEdit(ByRef Item As String)
        vCodigo = Item
        Try
            ' Fills the detail fields and opens the frame; any exception is reported here under
            ' this routine's name.
            PreencherValoresList(vCodigo)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lEdit" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub PreencherValoresList(ByRef Items As String)
        vCodigo = Items
        Dim itemLista As ListViewItem

        Try
            ' Every row is scanned with no early exit, so with duplicate numbers the last match
            ' fills the fields; with no match the text boxes keep their old contents and the frame
            ' still opens.
            For Each itemLista In lvwCancelarNF3e.Items
                If itemLista.Text = vCodigo Then
                    txtNF.Text = itemLista.Text
                    ' Sub-item 4 is the Observação column, which the AddListItem routines fill
                    ' with the stored reply text, or a single space when it is empty.
                    txtObservacao.Text = itemLista.SubItems(4).Text
                End If
            Next
            itemLista = Nothing
            SetaFrameDados(True)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencherValoresList" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub PrepararListView()
        Try

            ' Clears columns as well as rows, so each refill rebuilds the header from scratch.
            lvwCancelarNF3e.Items.Clear()
            lvwCancelarNF3e.Columns.Clear()
            ' The column order must match the order in which AddListItemGrupoA/B add sub-items and
            ' the index 4 read in PreencherValoresList; moving a column breaks both.
            lvwCancelarNF3e.Columns.Add(String.Empty, "Número da Nota Fiscal", 100)
            lvwCancelarNF3e.Columns.Add(String.Empty, "Mês/Ano", 100)
            lvwCancelarNF3e.Columns.Add(String.Empty, "Valor Total", 100)
            lvwCancelarNF3e.Columns.Add(String.Empty, "Situação", 100)
            lvwCancelarNF3e.Columns.Add(String.Empty, "Observação", 100)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PrepararListView" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub CarregarGridExportGrupoA(ByRef objTempFaturaNF3EA As entidadeTempFaturaNF3EA)

        Try

            PrepararListView()

            ' The filter entity arrives from the generator with LISTNUMNF set and is passed to
            ' Select_5 unchanged; each returned record becomes one row, and mItem is overwritten
            ' by every addition.
            For Each _LinhaTemp As entidadeTempFaturaNF3EA In New repositorioTempFaturaNF3EA().Select_5(objTempFaturaNF3EA)
                AddListItemGrupoA(mItem, _LinhaTemp)
            Next _LinhaTemp

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregarGrid" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub CarregarGridExportGrupoB(ByRef objTempFaturaNF3EB As entidadeTempFaturaNF3EB)

        Try

            PrepararListView()

            ' Same flow for group B, through its own repository and entity type.
            For Each _LinhaTemp As entidadeTempFaturaNF3EB In New repositorioTempFaturaNF3EB().Select_5(objTempFaturaNF3EB)
                AddListItemGrupoB(mItem, _LinhaTemp)
            Next _LinhaTemp

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregarGrid" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub AddListItemGrupoA(ByRef xItem As ListViewItem, ByRef objTempFaturaNF3EA As entidadeTempFaturaNF3EA)
        Try
            ' The invoice number is both the item key and the first-column text; the image key is
            ' empty.
            xItem = lvwCancelarNF3e.Items.Add(objTempFaturaNF3EA.NUMNF.ToString, objTempFaturaNF3EA.NUMNF.ToString, "")
            ' An empty value becomes a single space, so the sub-item is still added and the later
            ' columns keep their positions.
            If String.IsNullOrEmpty(objTempFaturaNF3EA.MESANO.ToString) Then xItem.SubItems.Add(Space(1)) Else xItem.SubItems.Add(objTempFaturaNF3EA.MESANO.ToString)
            If String.IsNullOrEmpty(Convert.ToString(objTempFaturaNF3EA.VALORTOT)) Then xItem.SubItems.Add(Space(1)) Else xItem.SubItems.Add(Convert.ToString(objTempFaturaNF3EA.VALORTOT))
            ' A stored 0 shows as "Não Autorizada" and any other value as "Autorizada".
            If String.IsNullOrEmpty(objTempFaturaNF3EA.ENVIADONF3E) Then xItem.SubItems.Add(Space(1)) Else xItem.SubItems.Add(IIf(objTempFaturaNF3EA.ENVIADONF3E = 0, "Não Autorizada", "Autorizada"))
            If String.IsNullOrEmpty(objTempFaturaNF3EA.JSONDADOSSEFAZ.ToString) Then xItem.SubItems.Add(Space(1)) Else xItem.SubItems.Add(objTempFaturaNF3EA.JSONDADOSSEFAZ.ToString)

            ' Green marks a row whose stored reply contains the success text, and every other row
            ' is red. After a successful cancel the record is saved with ENVIADONF3E 0 and that
            ' reply, so the reloaded row shows "Não Autorizada" on green.
            If objTempFaturaNF3EA.JSONDADOSSEFAZ.ToString Like "*NF3e cancelado com sucesso*" _
                Then xItem.BackColor = Color.Green _
                Else xItem.BackColor = Color.Red

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddListItemGrupoA" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub AddListItemGrupoB(ByRef xItem As ListViewItem, ByRef objTempFaturaNF3EB As entidadeTempFaturaNF3EB)
        Try
            ' Same layout, placeholders and colouring as group A, applied to a group B record.
            xItem = lvwCancelarNF3e.Items.Add(objTempFaturaNF3EB.NUMNF.ToString, objTempFaturaNF3EB.NUMNF.ToString, "")
            If String.IsNullOrEmpty(objTempFaturaNF3EB.MESANO.ToString) Then xItem.SubItems.Add(Space(1)) Else xItem.SubItems.Add(objTempFaturaNF3EB.MESANO.ToString)
            If String.IsNullOrEmpty(Convert.ToString(objTempFaturaNF3EB.VALORTOT)) Then xItem.SubItems.Add(Space(1)) Else xItem.SubItems.Add(Convert.ToString(objTempFaturaNF3EB.VALORTOT))
            If String.IsNullOrEmpty(objTempFaturaNF3EB.ENVIADONF3E) Then xItem.SubItems.Add(Space(1)) Else xItem.SubItems.Add(IIf(objTempFaturaNF3EB.ENVIADONF3E = 0, "Não Autorizada", "Autorizada"))
            If String.IsNullOrEmpty(objTempFaturaNF3EB.JSONDADOSSEFAZ.ToString) Then xItem.SubItems.Add(Space(1)) Else xItem.SubItems.Add(objTempFaturaNF3EB.JSONDADOSSEFAZ.ToString)

            If objTempFaturaNF3EB.JSONDADOSSEFAZ.ToString Like "*NF3e cancelado com sucesso*" _
                Then xItem.BackColor = Color.Green _
                Else xItem.BackColor = Color.Red

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddListItemGrupoB" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub GerarCancelamentoXMLNF3eGrupoA(ByRef caminho As String, ByRef notaFiscal As String)

        Dim objentidadeTempFaturaNF3EA As entidadeTempFaturaNF3EA = New entidadeTempFaturaNF3EA()
        Dim objrepositorioTempFaturaNF3EA As repositorioTempFaturaNF3EA = New repositorioTempFaturaNF3EA()
        Dim objDadosJson As Object
        Dim listNotas As String

        Try

            ' The query filter asks for records flagged as sent and re-sent, for the number the
            ' user typed.
            objentidadeTempFaturaNF3EA.ENVIADONF3E = 1
            objentidadeTempFaturaNF3EA.REENVIADONF3E = True

            bTemArquivo = False
            objentidadeTempFaturaNF3EA.NUMNF = Convert.ToDouble(notaFiscal)

            ' The Select_3 result is held as Object, so Count and the For Each below are resolved
            ' late-bound at run time.
            objDadosJson = objrepositorioTempFaturaNF3EA.Select_3(objentidadeTempFaturaNF3EA)

            If objDadosJson.Count <> 0 Then

                listNotas = String.Empty

                lblInfo.Text = "Gerando o XML NF3e"
                lblInfo.Refresh()

                ' The progress helper is called once with the record count as the total, then once
                ' per record with a step of 1.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, objDadosJson.Count, "")

                For Each objTempFaturaNF3EA As entidadeTempFaturaNF3EA In objDadosJson

                    ' Builds a comma-separated list of the processed numbers; for example, records
                    ' 101 and 102 give "101,102," before the trailing comma is cut.
                    listNotas += (Convert.ToString(objTempFaturaNF3EA.NUMNF) & ",")

                    ExportarCancelamentoXMLNF3eGrupoA(caminho, objTempFaturaNF3EA)

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                Next objTempFaturaNF3EA

                ' The Count check guarantees at least one number was appended, so there is always
                ' a trailing comma to drop.
                listNotas = listNotas.Remove(listNotas.Length - 1)

                ' The list goes onto the same filter entity that the grid reload then hands to
                ' Select_5.
                objentidadeTempFaturaNF3EA.LISTNUMNF = listNotas

                CarregarGridExportGrupoA(objentidadeTempFaturaNF3EA)

                ' This means only that records were found and looped over; whether any cancel
                ' succeeded is carried by iConsultaNF3e.
                bTemArquivo = True

            Else

                bTemArquivo = False

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarXMLNF3eGrupoA" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub GerarCancelamentoXMLNF3eGrupoB(ByRef caminho As String, ByRef notaFiscal As String)

        Dim objentidadeTempFaturaNF3EB As entidadeTempFaturaNF3EB = New entidadeTempFaturaNF3EB()
        Dim objrepositorioTempFaturaNF3EB As repositorioTempFaturaNF3EB = New repositorioTempFaturaNF3EB()
        Dim objDadosJson As Object
        Dim listNotas As String

        Try

            ' The group B entity stores the sent flag as Boolean, set True where group A uses 1.
            objentidadeTempFaturaNF3EB.ENVIADONF3E = True
            objentidadeTempFaturaNF3EB.REENVIADONF3E = True

            bTemArquivo = False
            objentidadeTempFaturaNF3EB.NUMNF = Convert.ToDouble(notaFiscal)

            objDadosJson = objrepositorioTempFaturaNF3EB.Select_3(objentidadeTempFaturaNF3EB)

            If objDadosJson.Count <> 0 Then

                listNotas = String.Empty

                lblInfo.Text = "Gerando o XML NF3e"
                lblInfo.Refresh()

                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, objDadosJson.Count, "")

                For Each objTempFaturaNF3EB As entidadeTempFaturaNF3EB In objDadosJson

                    listNotas += (Convert.ToString(objTempFaturaNF3EB.NUMNF) & ",")

                    ExportarCancelamentoXMLNF3eGrupoB(caminho, objTempFaturaNF3EB)

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                Next objTempFaturaNF3EB

                ' Same trailing-comma removal as group A; the Count check above keeps the list
                ' non-empty.
                listNotas = listNotas.Remove(listNotas.Length - 1)

                objentidadeTempFaturaNF3EB.LISTNUMNF = listNotas

                CarregarGridExportGrupoB(objentidadeTempFaturaNF3EB)

                bTemArquivo = True

            Else

                bTemArquivo = False

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarXMLNF3eGrupoB" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ExportarCancelamentoXMLNF3eGrupoA(ByRef caminho As String, ByRef objTempFaturaNF3EA As entidadeTempFaturaNF3EA)

        Dim strJson As String
        Dim objentidadeRetornoJsonNF3e As entidadeRetornoJsonNF3e = New entidadeRetornoJsonNF3e()

        Dim objCancelarReqNF3e As CancelarReqNF3e = New CancelarReqNF3e()
        Dim objDownloadEventoReqNF3e As DownloadEventoReqNF3e = New DownloadEventoReqNF3e()

        Try

            ' Keeps only the reply text before the first "xml" or "[", drops its last two
            ' characters and strips "{". For example, {"status":200,"motivo":"ok","xml":"..."}
            ' becomes "status":200,"motivo":"ok". The stored reply must therefore hold at least
            ' two characters before that point, or Remove raises.
            ' Reset before every call, so with several records only the reply for the last one sets
            ' the flag that cmdCancelar_Click reads.
            iConsultaNF3e = 0
            strJson = objTempFaturaNF3EA.JSONDADOSSEFAZ.Replace("xml", "[").Split("[")(0).Remove(objTempFaturaNF3EA.JSONDADOSSEFAZ.Replace("xml", "[").Split("[")(0).Length - 2).Replace("{", "")

            ' Splits the trimmed text into key:value pieces; a value that itself contains a comma
            ' is cut there, and only its first piece keeps the key name.
            Dim arrJson() As String = strJson.Split(",")

            For Each item As String In arrJson

                ' Each piece goes to the first key name it contains, so the order of tests
                ' matters. Quotes and the "key:" prefix are then stripped; for example,
                ' "nProt":"123" becomes nProt:123 and then 123.
                If item Like "*status*" Then
                    objentidadeRetornoJsonNF3e.STATUS = item.Replace("""", "").Replace("status:", "")
                ElseIf item Like "*motivo*" Then
                    objentidadeRetornoJsonNF3e.MOTIVO = item.Replace("""", "").Replace("motivo:", "")
                ElseIf item Like "*chNF3e*" Then
                    objentidadeRetornoJsonNF3e.CHNF3E = item.Replace("""", "").Replace("chNF3e:", "")
                ElseIf item Like "*cStat*" Then
                    objentidadeRetornoJsonNF3e.CSTAT = item.Replace("""", "").Replace("cStat:", "")
                ElseIf item Like "*xMotivo*" Then
                    objentidadeRetornoJsonNF3e.XMOTIVO = item.Replace("""", "").Replace("xMotivo:", "")
                ElseIf item Like "*nProt*" Then
                    objentidadeRetornoJsonNF3e.NPROT = item.Replace("""", "").Replace("nProt:", "")
                ElseIf item Like "*dhRecbto*" Then
                    objentidadeRetornoJsonNF3e.DHRECBTO = item.Replace("""", "").Replace("dhRecbto:", "")
                End If

            Next item

            'Preenchendo requisição NF3e'
            objCancelarReqNF3e.chNF3e = objentidadeRetornoJsonNF3e.CHNF3E
            objCancelarReqNF3e.nProt = objentidadeRetornoJsonNF3e.NPROT
            ' The local clock is formatted as sortable yyyy-MM-ddTHH:mm:ss, with a fixed -03:00
            ' offset appended whatever the machine's time zone.
            objCancelarReqNF3e.dhEvento = DateTime.Now.ToString("s") & "-03:00"
            ' The environment type comes from the nf3e.tipo.ambiente setting, and the same value
            ' goes into both requests.
            objCancelarReqNF3e.tpAmb = Convert.ToString(GetConfig("nf3e.tipo.ambiente", Nothing, Nothing, ""))
            objCancelarReqNF3e.xJust = "Cancelar Nota Fiscal"

            'Preenchendo requisição de cancelamento download'
            objDownloadEventoReqNF3e.chNF3e = objentidadeRetornoJsonNF3e.CHNF3E
            ' The download request names the same invoice key as the cancel request; event type,
            ' sequence 1 and download type are fixed for every call.
            objDownloadEventoReqNF3e.tpEvento = "CANC"
            objDownloadEventoReqNF3e.nSeqEvento = "1"
            objDownloadEventoReqNF3e.tpDown = "XP"
            objDownloadEventoReqNF3e.tpAmb = Convert.ToString(GetConfig("nf3e.tipo.ambiente", Nothing, Nothing, ""))

            ' The cancel call receives both requests, the chosen folder and the company CNPJ from
            ' gstrEmpresa_CNPJ; its returned text is kept in the form field and drives the
            ' branches below.
            istrMensagemRetornoNF3e = NSSuite.cancelarNF3eESalvar("66", objCancelarReqNF3e, objDownloadEventoReqNF3e, caminho, Convert.ToString(gstrEmpresa_CNPJ), False, False)

            ' The leading and trailing * let the success text match anywhere in the reply.
            If istrMensagemRetornoNF3e Like "*NF3e cancelado com sucesso*" Then

                ' On success the record is marked not sent, cancelled and not re-sent, and the new
                ' reply replaces the stored one before lUpdate_1 saves it.
                objTempFaturaNF3EA.ENVIADONF3E = 0
                objTempFaturaNF3EA.CANCELADONF3E = True
                objTempFaturaNF3EA.REENVIADONF3E = False
                objTempFaturaNF3EA.JSONDADOSSEFAZ = istrMensagemRetornoNF3e

                lUpdate_1(objTempFaturaNF3EA)
                iConsultaNF3e = 2

            ElseIf istrMensagemRetornoNF3e Like "Vedado cancelamento de NF3e com data/hora de autorização anterior ao prazo permitido" Then

                ' The refusal pattern has no wildcards, so only a reply equal to that whole text
                ' sets 1; any other reply leaves 0.
                iConsultaNF3e = 1

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ExportarCancelamentoXMLNF3eGrupoA" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub ExportarCancelamentoXMLNF3eGrupoB(ByRef caminho As String, ByRef objTempFaturaNF3EB As entidadeTempFaturaNF3EB)

        Dim strJson As String
        Dim objentidadeRetornoJsonNF3e As entidadeRetornoJsonNF3e = New entidadeRetornoJsonNF3e()

        Dim objCancelarReqNF3e As CancelarReqNF3e = New CancelarReqNF3e()
        Dim objDownloadEventoReqNF3e As DownloadEventoReqNF3e = New DownloadEventoReqNF3e()

        Try

            ' Same trimming as group A: everything from the first "xml" or "[" is cut off, then
            ' the last two characters and every "{" are removed. Reset before each call, as in group A;
            ' only the last record decides the flag.
            iConsultaNF3e = 0
            strJson = objTempFaturaNF3EB.JSONDADOSSEFAZ.Replace("xml", "[").Split("[")(0).Remove(objTempFaturaNF3EB.JSONDADOSSEFAZ.Replace("xml", "[").Split("[")(0).Length - 2).Replace("{", "")

            Dim arrJson() As String = strJson.Split(",")

            ' The same key matching as group A fills the reply entity from the pieces.
            For Each item As String In arrJson

                If item Like "*status*" Then
                    objentidadeRetornoJsonNF3e.STATUS = item.Replace("""", "").Replace("status:", "")
                ElseIf item Like "*motivo*" Then
                    objentidadeRetornoJsonNF3e.MOTIVO = item.Replace("""", "").Replace("motivo:", "")
                ElseIf item Like "*chNF3e*" Then
                    objentidadeRetornoJsonNF3e.CHNF3E = item.Replace("""", "").Replace("chNF3e:", "")
                ElseIf item Like "*cStat*" Then
                    objentidadeRetornoJsonNF3e.CSTAT = item.Replace("""", "").Replace("cStat:", "")
                ElseIf item Like "*xMotivo*" Then
                    objentidadeRetornoJsonNF3e.XMOTIVO = item.Replace("""", "").Replace("xMotivo:", "")
                ElseIf item Like "*nProt*" Then
                    objentidadeRetornoJsonNF3e.NPROT = item.Replace("""", "").Replace("nProt:", "")
                ElseIf item Like "*dhRecbto*" Then
                    objentidadeRetornoJsonNF3e.DHRECBTO = item.Replace("""", "").Replace("dhRecbto:", "")
                End If

            Next item

            'Preenchendo requisição NF3e'
            objCancelarReqNF3e.chNF3e = objentidadeRetornoJsonNF3e.CHNF3E
            objCancelarReqNF3e.nProt = objentidadeRetornoJsonNF3e.NPROT
            objCancelarReqNF3e.dhEvento = DateTime.Now.ToString("s") & "-03:00"
            objCancelarReqNF3e.tpAmb = Convert.ToString(GetConfig("nf3e.tipo.ambiente", Nothing, Nothing, ""))
            objCancelarReqNF3e.xJust = "Cancelar Nota Fiscal"

            'Preenchendo requisição de cancelamento download'
            objDownloadEventoReqNF3e.chNF3e = objentidadeRetornoJsonNF3e.CHNF3E
            objDownloadEventoReqNF3e.tpEvento = "CANC"
            objDownloadEventoReqNF3e.nSeqEvento = "1"
            objDownloadEventoReqNF3e.tpDown = "XP"
            objDownloadEventoReqNF3e.tpAmb = Convert.ToString(GetConfig("nf3e.tipo.ambiente", Nothing, Nothing, ""))

            ' Same cancel call and arguments as group A; only the record type differs.
            istrMensagemRetornoNF3e = NSSuite.cancelarNF3eESalvar("66", objCancelarReqNF3e, objDownloadEventoReqNF3e, caminho, Convert.ToString(gstrEmpresa_CNPJ), False, False)

            If istrMensagemRetornoNF3e Like "*NF3e cancelado com sucesso*" Then

                ' Group B stores the sent flag as Boolean False where group A uses 0; the other
                ' fields change as in group A.
                objTempFaturaNF3EB.ENVIADONF3E = False
                objTempFaturaNF3EB.CANCELADONF3E = True
                objTempFaturaNF3EB.REENVIADONF3E = False
                objTempFaturaNF3EB.JSONDADOSSEFAZ = istrMensagemRetornoNF3e

                lUpdate_1(objTempFaturaNF3EB)
                iConsultaNF3e = 2

            ElseIf istrMensagemRetornoNF3e Like "Vedado cancelamento de NF3e com data/hora de autorização anterior ao prazo permitido" Then

                iConsultaNF3e = 1

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ExportarCancelamentoXMLNF3eGrupoB" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Saves a group A record through Update_1; on any exception it returns False without showing a
    ''' message.
    ''' </summary>
    Private Function lUpdate_1(ByRef objTempFaturaNF3EA As entidadeTempFaturaNF3EA) As Boolean
        Dim repositorio As repositorioTempFaturaNF3EA = New repositorioTempFaturaNF3EA()

        Try
            repositorio.Update_1(objTempFaturaNF3EA)
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' This overload is chosen by the group B argument type and saves through Update_2 instead.
    ''' </summary>
    Private Function lUpdate_1(ByRef objTempFaturaNF3EB As entidadeTempFaturaNF3EB) As Boolean
        Dim repositorio As repositorioTempFaturaNF3EB = New repositorioTempFaturaNF3EB()

        Try
            repositorio.Update_2(objTempFaturaNF3EB)
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
