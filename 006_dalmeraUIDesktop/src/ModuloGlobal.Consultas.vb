' Form-level key filters, combo loaders and small lookup or update helpers shared across screens.
' The key filters and text-box handlers work from the control's Tag: "2" (equal to
' VariantType.Short) marks digit-only boxes, and 14 (VariantType.Decimal) marks decimal boxes that
' take one comma. The data helpers build SQL text, put it in
' entidadeAtualizaBancoDados.QUERY_NAME, and hand it to repositorioAtualizaBancoDados, using
' Consultar for reads and Execute for writes. Errors inside the Try blocks are shown in a message
' box and not rethrown, so a failing function returns its type's default value.
Option Explicit On
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.Util.Funcoes
Imports System.Data.Common
Imports System.Net.Mail
Imports System.Windows.Forms
Imports System.DirectoryServices
Imports dalmera.Domain
Imports Newtonsoft.Json
Imports GemBox.Spreadsheet
Imports dalmera.ENTIDADE.ViewModels.Faturas
Imports dalmera.UI.Desktop.OutrosServicos.ManutencaoCavalete
Imports dalmera.UI.Desktop.Fornecimento
Imports dalmera.UI.Desktop.SRV
Imports dalmera.Util
Imports dalmera.ENTIDADE.Modelos.SuiteHCM
Imports dalmera.SuiteClient
Imports Microsoft.VisualBasic.Compatibility

Imports Microsoft.Identity.Client
Imports Microsoft.Graph


Partial Module ModuloGlobal

    ''' <summary>
    ''' Keys.Escape and Keys.Enter are compared with a character code because their values equal the
    ''' ASCII codes 27 and 13. KeyAscii is ByRef, so setting it to 0 hands a null character back to
    ''' the caller's event. Escape also closes the form, while Enter is only zeroed.
    ''' </summary>
    Sub ctrl_form_FormKeyPress(ByRef afrmAux As Form, ByRef KeyAscii As Short)
        Try
            If KeyAscii = System.Windows.Forms.Keys.Escape Then
                KeyAscii = 0
                afrmAux.Close()
            ElseIf KeyAscii = System.Windows.Forms.Keys.Enter Then
                KeyAscii = 0
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ctrl_form_FormKeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Sub ctrl_form_FormControlKeyPress(ByRef Controle As Control, ByRef KeyAscii As Short)
        Try
            ' Only TextBox controls are filtered, so other controls receive every key unchanged.
            If TypeOf Controle Is TextBox Then
                ' Digit-only boxes accept codes 48 to 57 and backspace (8). Any other key, such as
                ' "-" or "a", becomes 0.
                If Controle.Tag = "2" Then
                    If KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                        KeyAscii = 0
                    End If
                Else
                    ' Tag 14 (VariantType.Decimal, as ctrl_form_TextBoxEvent reads it) marks a decimal box.
                    If Controle.Tag = CStr(VariantType.Decimal) Then
                        If KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                            ' A period is turned into a comma before the check, so both keys type
                            ' the decimal comma. Only one comma is allowed: "." typed into "12"
                            ' gives "12,", while "," typed into "12,5" is dropped. A minus sign is
                            ' always rejected.
                            If KeyAscii = 46 Then
                                KeyAscii = 44
                            End If
                            If KeyAscii <> 44 Then
                                KeyAscii = 0
                            Else
                                If InStr(1, Controle.Text, ",") > 0 Then
                                    KeyAscii = 0
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ctrl_form_FormControlKeyPress" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Sub ctrl_form_FormKeyUp(ByRef afrmAux As Form, ByRef KeyCode As Short, ByRef Shift As Short)
        Try
            If KeyCode = System.Windows.Forms.Keys.Enter Or KeyCode = System.Windows.Forms.Keys.ShiftKey Or KeyCode = System.Windows.Forms.Keys.Tab Then
                With afrmAux
                    If TypeOf .ActiveControl Is TextBox Then
                        With .ActiveControl
                        End With
                    End If
                End With
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ctrl_form_FormKeyUp" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Sub ctrl_form_FormKeyDown(ByRef afrmAux As Form, ByRef KeyCode As Short, ByRef Shift As Short, ByRef astrKey As Object)
        Dim lstrAux As String
        Dim ctlAux As Control
        Dim strCampo As String
        Dim i As Short

        ' This call runs before the Try, so an exception from it goes to the caller instead of the
        ' message box.
        lstrAux = ctrl_form_MontaPrimaryKeyTable(afrmAux, astrKey, False, "")

        Try
            If KeyCode = System.Windows.Forms.Keys.Enter Or KeyCode = System.Windows.Forms.Keys.ShiftKey Or KeyCode = System.Windows.Forms.Keys.Tab Then
                With afrmAux
                    If TypeOf .ActiveControl Is TextBox Then
                        ' astrKey has to be an array, because LBound and UBound raise on anything
                        ' else. Each key is compared with the control name from its fourth
                        ' character onward, in lower case, so a control named "txtid" matches the
                        ' key "id".
                        For i = LBound(astrKey) To UBound(astrKey)
                            If astrKey(i) <> "" Then
                                If astrKey(i) = LCase(Mid(.ActiveControl.Name, 4)) Then
                                    strCampo = LCase(Mid(astrKey(i), 4))
                                    lstrAux = Left(astrKey(i), 2) & " = " & .ActiveControl.Text
                                End If
                            End If
                        Next i

                        With .ActiveControl
                            ' Digit-only boxes are reformatted with the pattern "###,###0" when
                            ' Enter, Shift or Tab is pressed.
                            If .Tag = "2" Then
                                .Text = Format(.Text, "###,###0")
                            End If
                        End With
                    End If
                End With
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ctrl_form_FormKeyDown" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Sub ctrl_form_TextBoxEvent(ByRef afrmAux As Form, ByRef Campo As Object)
        Dim ctlAux As Control
        Dim strCampo As String
        Dim i As Short
        Dim lstraux As String
        Dim Idx As Short

        Try
            With afrmAux
                If TypeOf (Campo) Is TextBox Then
                    With Campo
                        ' Campo is late-bound, so the string Tag "2" is compared numerically with
                        ' VariantType.Short (2), the same tag the digit-only key filter uses.
                        ' Characters 4 and 5 of the name have to read "id".
                        If (.Tag = VariantType.Short) And (LCase(Mid(.Name, 4, 2)) = "id") Then
                            If .Text <> "" Then
                                strCampo = LCase(Mid(.Name, 7))
                                lstraux = LCase(Mid(.Name, 4, 2)) & " = " & .Text
                            End If
                        ' VariantType.Decimal is 14, the tag the decimal key filter uses.
                        ' Non-empty text is reformatted with the pattern held in the box's
                        ' DataFormat.Format, which is reached through late binding.
                        ElseIf .Tag = VariantType.Decimal Then
                            If .Text <> "" Then
                                .Text = VB6.Format(.Text, .DataFormat.Format)
                            End If
                        End If
                    End With
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ctrl_form_TextBoxEvent" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Sub sCarregaComboConsumidor(ByVal sSQL As String, ByVal oCombo As System.Windows.Forms.ComboBox)
        Dim sCodigo As Long
        Dim sDescricao As String

        Dim oEnt As New entidadeAtualizaBancoDados
        Dim oDb As New repositorioAtualizaBancoDados


        Dim strTabela As String
        Dim dt As DataTable
        Try

            strTabela = sSQL
            oEnt.QUERY_NAME = strTabela
            dt = oDb.Consultar(oEnt)

            ' The query has to return columns named Descricao and Codigo. The combo is not cleared
            ' first, so each call appends to whatever it already holds.
            If dt.Rows.Count > 0 Then

                ' "Selecione" takes index 0 and gets no SetItemData call, so the row data starts
                ' at index 1, which becomes the selected item.
                oCombo.Items.Add("Selecione")
                For Each row As DataRow In dt.Rows

                    ' A null description shows as "indefinido" and a null code is stored as 0. A
                    ' code beyond the Integer range makes CInt raise, and the load stops in Catch
                    ' with the items added so far kept.
                    sDescricao = Trim(IIf(IsDBNull(row.Item("Descricao")), "indefinido", row.Item("Descricao")))
                    sCodigo = CLng(IIf(IsDBNull(row.Item("Codigo")), 0, row.Item("Codigo")))

                    oCombo.Items.Add(sDescricao)
                    Call VB6.SetItemData(oCombo, oCombo.Items.Count - 1, CInt(sCodigo))


                Next row

                oCombo.SelectedIndex = 0
            Else

                ' An empty result gives one placeholder with data 0, and SelectedIndex is not set.
                oCombo.Items.Add("000 - indefinido")
                Call VB6.SetItemData(oCombo, oCombo.Items.Count - 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCarregaComboConsumidor" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Function BuscaCodigoEstadoCivil(ByVal astrDescricao As String) As Long

        Dim lngCodigo As Long
        Dim lstrSQL As String
        Dim dt As DataTable

        Dim oEnt As New entidadeAtualizaBancoDados
        Dim oDb As New repositorioAtualizaBancoDados

        Try
            lngCodigo = 0

            lstrSQL = ""
            lstrSQL = lstrSQL & "SELECT *"
            lstrSQL = lstrSQL & "  FROM `estado_civil` "
            ' Backslashes are doubled before quotes are escaped. In the reverse order, "O'Neil"
            ' would become "O\\'Neil" and the quote would close the literal. The % on both sides
            ' makes this a substring match, so an empty description matches every row.
            lstrSQL = lstrSQL & " WHERE `descricao` LIKE '%" & Replace(Replace(astrDescricao, "\", "\\"), "'", "\'") & "%' "
            oEnt.QUERY_NAME = lstrSQL
            dt = oDb.Consultar(oEnt)
            If dt.Rows.Count > 0 Then
                ' The last matching row wins. A null id becomes "0", converted to 0, which is also
                ' the result with no match or on error.
                For Each row As DataRow In dt.Rows
                    lngCodigo = IIf(IsDBNull(row.Item("id")), "0", row.Item("id"))
                Next row
            End If
            BuscaCodigoEstadoCivil = lngCodigo
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaCodigoEstadoCivil" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Sub AtualizaMedidor(ByVal alngIdMedidor As Long, ByVal alngMedidorSituacao As Long)

        Dim lstrSQL As String

        Dim oEnt As New entidadeAtualizaBancoDados
        Dim oDb As New repositorioAtualizaBancoDados

        Try

            '    Sendo Retirada
            '1     Sendo Retirada com Pedido    Lançada, Sendo Converdida, Convertida

            '3     Disponível  Baixa àpos sua chegada no Depósito

            '4     Sem leitura Baixado pelo leiturista

            '5     Bloqueado   Bloqueado pelo gestor

            '6     Com defeito Baixado pela manutenção

            '7     Com dano    Encaminhada ao setor e sendo finalizada ou Baixado pela Praça
            '8     Extraviado  Baixado pelo gestor

            If alngMedidorSituacao = 1 Or alngMedidorSituacao = 6 Or alngMedidorSituacao = 7 Then

                ' Only situations 1, 6 and 7 are written. Any other code, such as 3 or 5, returns
                ' without a change or a message. Both ids are numeric, so they go into the text
                ' unquoted.
                lstrSQL = ""
                lstrSQL = lstrSQL & "UPDATE medidores "
                lstrSQL = lstrSQL & "   SET idsituacao = " & alngMedidorSituacao & " "
                lstrSQL = lstrSQL & " WHERE id = " & alngIdMedidor & " "
                oEnt.QUERY_NAME = lstrSQL
                oDb.Execute(oEnt)

            End If


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AtualizaMedidor" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Sub AtualizaMedidorUnidadeConsumidora(ByVal alngIdMedidor As Long, ByVal alngIdUnidadeConsumidora As Long, ByVal alngUnidadeConsumidoraSituacao As Long, _
                                          ByVal astrProtocolo As String, ByVal alngSequencia As Long, ByVal astrObservacao As String)

        Dim lstrSQL As String

        Dim oEnt As New entidadeAtualizaBancoDados
        Dim oDb As New repositorioAtualizaBancoDados

        Try

            lstrSQL = ""
            ' This is the INSERT … SET form. lancamento comes from the local machine's clock
            ' formatted as yyyy-MM-dd HH:mm:ss, not from the database server.
            lstrSQL = lstrSQL & "INSERT INTO medidores_unidade_consumidora "
            lstrSQL = lstrSQL & "   SET idsituacao = " & alngUnidadeConsumidoraSituacao & ", "
            lstrSQL = lstrSQL & "       idmedidor = " & alngIdMedidor & ", "
            lstrSQL = lstrSQL & "       idunidade_consumidora = " & alngIdUnidadeConsumidora & ", "
            lstrSQL = lstrSQL & "       lancamento = '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "', "
            lstrSQL = lstrSQL & "       situacao = 'Ativo', "
            ' A user id of 0 is recorded as 1.
            lstrSQL = lstrSQL & "       idusuarios = " & IIf(vUsuario.ID = 0, 1, vUsuario.ID) & ", "
            lstrSQL = lstrSQL & "       os_id = " & alngSequencia & ", "
            ' The same backslash-then-quote escaping as BuscaCodigoEstadoCivil keeps the protocol
            ' and the trimmed observation inside their literals.
            lstrSQL = lstrSQL & "       os_protocolo = '" & Replace(Replace(astrProtocolo, "\", "\\"), "'", "\'") & "', "
            lstrSQL = lstrSQL & "       observacao = '" & Replace(Replace(Trim(astrObservacao), "\", "\\"), "'", "\'") & "' "
            oEnt.QUERY_NAME = lstrSQL
            oDb.Execute(oEnt)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AtualizaMedidorUnidadeConsumidora" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Function BuscaCampoDescricaoTabelaPadrao(ByVal astrTabela As String, ByVal astrCampoDescricao As String, ByVal alngId_A As Long)

        Dim strCodigo As String
        Dim lstrSQL As String
        Dim dt As DataTable

        Dim oEnt As New entidadeAtualizaBancoDados
        Dim oDb As New repositorioAtualizaBancoDados

        Try

            ' A name that ValidaView finds among views loses its first two characters before the
            ' query, so "abpessoas" is read from "pessoas". This makes a second database round
            ' trip on every call.
            If ValidaView(astrTabela) Then
                astrTabela = Mid(astrTabela, 3)
            End If

            ' For an id of 0 or less no query runs and strCodigo is never assigned, so the untyped
            ' result is Nothing rather than "".
            If alngId_A > 0 Then

                strCodigo = ""
                lstrSQL = ""
                lstrSQL = lstrSQL & "SELECT * " & Chr(13) & Chr(10)
                ' Backticks in the name are doubled so it stays one quoted identifier.
                ' astrCampoDescricao has to be a column of the result, otherwise row.Item raises
                ' and the message box appears.
                lstrSQL = lstrSQL & "  FROM `" & Replace(astrTabela, "`", "``") & "` " & Chr(13) & Chr(10)
                lstrSQL = lstrSQL & " WHERE `id` = " & alngId_A

                oEnt.QUERY_NAME = lstrSQL
                dt = oDb.Consultar(oEnt)

                If dt.Rows.Count > 0 Then
                    ' With several rows the last one wins, and a null value gives "".
                    For Each row As DataRow In dt.Rows
                        strCodigo = Trim(IIf(IsDBNull(row.Item(astrCampoDescricao)), "", row.Item(astrCampoDescricao)))
                    Next row
                End If
            End If

            BuscaCampoDescricaoTabelaPadrao = strCodigo
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaCampoDescricaoTabelaPadrao" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Function ValidaView(ByVal astrView As String) As Boolean

        Dim blnRet As Boolean
        Dim lstrSQL As String
        Dim dt As DataTable

        Dim oEnt As New entidadeAtualizaBancoDados
        Dim oDb As New repositorioAtualizaBancoDados

        Try

            blnRet = False

            lstrSQL = ""
            lstrSQL = lstrSQL & "SELECT * "
            ' The schema and catalog table come from gstrDBEsquema and gstrDBVisao, and the row
            ' has to match both the current database in gstrDataBase and the given name.
            lstrSQL = lstrSQL & "  FROM `" & gstrDBEsquema & "`.`" & gstrDBVisao & "` "
            lstrSQL = lstrSQL & " WHERE `" & gstrDBEsquema & "`.`" & gstrDBVisao & "`.`TABLE_SCHEMA` = '" & Replace(Replace(gstrDataBase, "\", "\\"), "'", "\'") & "' " & Chr(13) & Chr(10)
            lstrSQL = lstrSQL & "   AND `" & gstrDBEsquema & "`.`" & gstrDBVisao & "`.`TABLE_NAME`   = '" & Replace(Replace(astrView, "\", "\\"), "'", "\'") & "' " & Chr(13) & Chr(10)

            oEnt.QUERY_NAME = lstrSQL
            dt = oDb.Consultar(oEnt)
            ' The result is True when at least one row matches. An error leaves the function at
            ' False.
            blnRet = dt.Rows.Count > 0
            ValidaView = blnRet
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ValidaView" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    Sub sCarregaComboGeral(ByVal sSQL As String, ByVal oCombo As System.Windows.Forms.ComboBox, Optional ByVal bSelecione As Boolean = False)
        Dim sCodigo As Long
        Dim sDescricao As String

        Dim oEnt As New entidadeAtualizaBancoDados
        Dim oDb As New repositorioAtualizaBancoDados

        Dim strTabela As String
        Dim dt As DataTable
        Try

            strTabela = sSQL
            oEnt.QUERY_NAME = strTabela
            dt = oDb.Consultar(oEnt)

            If dt.Rows.Count > 0 Then

                ' This works like sCarregaComboConsumidor, except that "Selecione" is added only
                ' on request and SelectedIndex is never set, so no item starts selected.
                If bSelecione Then
                    oCombo.Items.Add("Selecione")
                End If
                For Each row As DataRow In dt.Rows

                    sDescricao = Trim(IIf(IsDBNull(row.Item("Descricao")), "indefinido", row.Item("Descricao")))
                    sCodigo = CLng(IIf(IsDBNull(row.Item("Codigo")), 0, row.Item("Codigo")))

                    oCombo.Items.Add(sDescricao)
                    Call VB6.SetItemData(oCombo, oCombo.Items.Count - 1, CInt(sCodigo))


                Next row

            Else

                oCombo.Items.Add("000 - indefinido")
                Call VB6.SetItemData(oCombo, oCombo.Items.Count - 1, 0)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCarregaComboGeral" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Function VerificaExisteRegistroRet(ByVal astrTabela As String, ByVal astrCondicao As String) As Boolean

        Dim blnRet As Boolean
        Dim lstrSQL As String
        Dim dt As DataTable

        Dim oEnt As New entidadeAtualizaBancoDados
        Dim oDb As New repositorioAtualizaBancoDados

        Try

            blnRet = False

            ' MontarQueryDados builds the query from the condition and the table. A record exists
            ' when at least one row comes back, and an error gives False.
            lstrSQL = MontarQueryDados(astrCondicao, astrTabela, "", "")
            oEnt.QUERY_NAME = lstrSQL
            dt = oDb.Consultar(oEnt)
            If dt.Rows.Count > 0 Then
                blnRet = True
            End If
            VerificaExisteRegistroRet = blnRet
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaExisteRegistroRet" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Function

End Module
