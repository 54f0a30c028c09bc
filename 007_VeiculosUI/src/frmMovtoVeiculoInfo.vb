' Edits the attendance timestamps of one or more service orders in the "os" table. On load,
' Localizar reads the order given by protocolo and sub_protocolo into the text boxes and date
' pickers, then LocalizarProtocoloOs lists every open order whose id is in sSeccs. Saving writes
' one UPDATE to all ids in sSeccs. That list is shared state: removing an order from the list view
' rebuilds it, which narrows what the next save touches. In conclusion mode all four dates are
' required and the form closes with OK after saving.
Imports ADODB
Imports Modulos

Public Class frmMovtoVeiculoInfo

    Private bd_veiculos As String
    Private bd_fatd As String
    Private protocolo As Double
    Private sub_protocolo As Integer
    Private tela_Conclusao As Boolean
    ''' <summary>
    ''' SQL-ready list of order ids, always in parentheses; it is built only through ListaIds.
    ''' </summary>
    Private sSeccs As String
    ''' <summary>
    ''' When this is "200.01", queries and the update skip the id_sub filter, so every sub-order of
    ''' the listed ids is included.
    ''' </summary>
    Private CodClasse As String

    Public Sub New(ByVal pProtocolo As Double, ByVal pSub_Protocolo As Integer, ByVal pStrBD_Veiculos As String, ByVal pStrBD_Fatd As String, Optional telaConclusao As Boolean = False, Optional ByVal pSSeccs As String = "", Optional ByVal pCodClasse As String = "")

        ' Esta chamada é exigida pelo designer.
        InitializeComponent()

        ' Adicione qualquer inicialização após a chamada de InitializeComponent().
        pStrBD_Fatd = classPrincipal.GetConfig("integracao.bd.fatd", Nothing, "", "")
        protocolo = pProtocolo
        sub_protocolo = pSub_Protocolo
        bd_fatd = pStrBD_Fatd
        bd_veiculos = pStrBD_Veiculos
        tela_Conclusao = telaConclusao

        sSeccs = ListaIds(pSSeccs)
        CodClasse = pCodClasse

    End Sub

    ''' <summary>
    ''' Keeps only the tokens that parse as integers and rewrites them in invariant form. Example:
    ''' "('12', 7,x)" is split into "'12'", " 7" and "x"; the quotes are stripped, x fails to parse,
    ''' and the result is "(12,7)". Null or empty input gives "(NULL)", and an IN test against that
    ''' matches no row.
    ''' </summary>
    Private Shared Function ListaIds(ByVal valor As String) As String
        Dim ids As New System.Collections.Generic.List(Of String)
        If valor IsNot Nothing Then
            For Each parte As String In valor.Split(New Char() {","c, "("c, ")"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim id As Decimal
                If Decimal.TryParse(parte.Trim().Trim("'"c, """"c).Trim(), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, id) Then
                    ids.Add(id.ToString(System.Globalization.CultureInfo.InvariantCulture))
                End If
            Next
        End If
        If ids.Count = 0 Then
            Return "(NULL)"
        End If
        Return "(" & String.Join(",", ids) & ")"
    End Function

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Orders with id_tipo_conclusao_os of 1 or more are excluded. When no row is found, the
    ''' controls keep their previous values.
    ''' </summary>
    Private Sub Localizar()
        Dim strSQL As String
        strSQL = "select data," & _
                 "data_atend_alocacao," & _
                 "data_atend_chegada," & _
                 "data_atend_localizacao," & _
                 "data_atend_desalocacao," & _
                 "data_atend_fim_previsto" & _
                 " from " & bd_fatd & ".os" & _
                 " where id=" & protocolo & _
                 " and id_sub=" & sub_protocolo & _
                 " and id_tipo_conclusao_os < 1"

        Dim rs As New Recordset
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                If Not IsDBNull(rs.Fields("data").Value) Then
                    txtDataOS.Text = Format(rs.Fields("data").Value, "dd/MM/yyyy HH:mm:ss")
                Else
                    txtDataOS.Text = ""
                End If

                If Not IsDBNull(rs.Fields("data_atend_alocacao").Value) Then
                    txtDataAlocacao.Text = Format(rs.Fields("data_atend_alocacao").Value, "dd/MM/yyyy HH:mm:ss")
                Else
                    txtDataAlocacao.Text = ""
                End If

                ' A NULL date leaves the picker unchecked, and Salvar writes NULL back for it
                ' unless the user ticks it.
                If Not IsDBNull(rs.Fields("data_atend_chegada").Value) Then
                    dtpChegada.Value = Format(rs.Fields("data_atend_chegada").Value, "dd/MM/yyyy HH:mm:ss")
                    dtpChegada.Checked = True
                Else
                    dtpChegada.Checked = False
                End If

                If Not IsDBNull(rs.Fields("data_atend_localizacao").Value) Then
                    dtpLocalizacao.Value = Format(rs.Fields("data_atend_localizacao").Value, "dd/MM/yyyy HH:mm:ss")
                    dtpLocalizacao.Checked = True
                Else
                    dtpLocalizacao.Checked = False
                End If

                If Not IsDBNull(rs.Fields("data_atend_desalocacao").Value) Then
                    dtpDesalocacao.Value = Format(rs.Fields("data_atend_desalocacao").Value, "dd/MM/yyyy HH:mm:ss")
                    dtpDesalocacao.Checked = True
                Else
                    dtpDesalocacao.Checked = False
                End If

                If Not IsDBNull(rs.Fields("data_atend_fim_previsto").Value) Then
                    dtpPrevisao.Value = Format(rs.Fields("data_atend_fim_previsto").Value, "dd/MM/yyyy HH:mm:ss")
                    dtpPrevisao.Checked = True
                Else
                    dtpPrevisao.Checked = False
                End If

            End If
            rs.Close()
        End If
        ' This runs even when the query fails, so the order list is always refreshed.
        LocalizarProtocoloOs()
    End Sub

    ''' <summary>
    ''' There are two modes. With chkInfHorario ticked, only the Windows user name is stamped and
    ''' the dates are left untouched. Otherwise all four dates are written, and each unchecked
    ''' picker becomes NULL. Returns the result of classMySQL.Executar.
    ''' </summary>
    Private Function Salvar() As Boolean
        Dim strSQL As String

        strSQL = "update " & bd_fatd & ".os set "

        If chkInfHorario.Checked Then
            strSQL &= " usuario_info_veiculo = '" & Environment.UserName & "' "
        Else
            strSQL &= "data_atend_chegada=" & IIf(dtpChegada.Checked, "'" & Format(dtpChegada.Value, "yyyy-MM-dd HH:mm:ss") & "'", "NULL") & ","
            strSQL &= "data_atend_localizacao=" & IIf(dtpLocalizacao.Checked, "'" & Format(dtpLocalizacao.Value, "yyyy-MM-dd HH:mm:ss") & "'", "NULL") & ","
            strSQL &= "data_atend_desalocacao=" & IIf(dtpDesalocacao.Checked, "'" & Format(dtpDesalocacao.Value, "yyyy-MM-dd HH:mm:ss") & "'", "NULL") & ","
            strSQL &= "data_atend_fim_previsto=" & IIf(dtpPrevisao.Checked, "'" & Format(dtpPrevisao.Value, "yyyy-MM-dd HH:mm:ss") & "'", "NULL")
        End If

        ' The update applies to every id currently in sSeccs, not just protocolo.
        strSQL &= " where id in " & sSeccs
        If CodClasse <> "200.01" Then
            strSQL &= " AND id_sub = " & sub_protocolo
        End If

        If classMySQL.Executar(strSQL, True, True, 0) Then
            MsgBox("Informações salvas com sucesso.", vbInformation, "Salvo")
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub frmMovtoVeiculoInfo_Load(sender As Object, e As EventArgs) Handles Me.Load
        Localizar()
    End Sub

    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click
        ' The all-dates rule applies only to a conclusion, and only when the user is not just
        ' stamping the user name.
        If tela_Conclusao And Not chkInfHorario.Checked Then
            If Not dtpChegada.Checked Or Not dtpLocalizacao.Checked Or Not dtpDesalocacao.Checked Or Not dtpPrevisao.Checked Then
                MsgBox("Para realizar uma conclusão de OS é necessário que todos os campos sejam preenchidos.", vbInformation, "Aviso")
                Exit Sub
            End If
        End If
        If Not Salvar() Then Exit Sub
        ' Outside conclusion mode, the form stays open after a successful save.
        If tela_Conclusao Then 'Pra fechar não precisa pedir confirmação.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub LocalizarProtocoloOs()

        ' This uses the same id filter and open-order condition as Salvar, so the list shows
        ' exactly the rows a save will update.
        Dim sSql As String = "SELECT * FROM " & classPrincipal.strBD_FatD & ".`os` WHERE `id` in  " & sSeccs & " and id_tipo_conclusao_os < 1"


        Dim rs As New Recordset

        If CodClasse <> "200.01" Then
            sSql &= " AND id_sub = " & sub_protocolo
        End If

        lvOS.Items.Clear()

        If classMySQL.Consultar(sSql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                While Not rs.EOF
                    ' The columns are, in order, sequencia_os, id, nome and id_sub. The id in
                    ' column 1 is read back by lvOS_DoubleClick.
                    Dim addProtocolo As ListViewItem = lvOS.Items.Add(rs.Fields("sequencia_os").Value)
                    addProtocolo.SubItems.Add(rs.Fields("id").Value & "")
                    addProtocolo.SubItems.Add(rs.Fields("nome").Value & "")
                    addProtocolo.SubItems.Add(rs.Fields("id_sub").Value)


                    rs.MoveNext()
                End While
            End If
            rs.Close()
        End If
    End Sub

    Private Sub lvOS_DoubleClick(sender As Object, e As EventArgs) Handles lvOS.DoubleClick
        ' Removal is allowed only while more than one order remains, so sSeccs never becomes empty
        ' through this handler.
        If lvOS.Items.Count > 1 Then
            lvOS.Items.Remove(lvOS.SelectedItems(0))
            Dim ids As New System.Collections.Generic.List(Of String)
            For Each item As ListViewItem In lvOS.Items
                ids.Add(item.SubItems(1).Text)
            Next
            ' Rebuilds sSeccs from the id column of the rows that remain. Duplicate ids from
            ' sibling sub-orders are harmless inside IN.
            sSeccs = ListaIds(String.Join(",", ids))
        End If
    End Sub

    Private Sub chkInfHorario_CheckedChanged(sender As Object, e As EventArgs) Handles chkInfHorario.CheckedChanged
        ' Ticking clears and disables the dates, matching Salvar's stamp-only branch. Unticking
        ' re-checks all four pickers, so their current values will be saved.
        If chkInfHorario.Checked Then
            dtpChegada.Checked = False
            dtpDesalocacao.Checked = False
            dtpLocalizacao.Checked = False
            dtpPrevisao.Checked = False
            grpDados.Enabled = False
        Else
            dtpChegada.Checked = True
            dtpDesalocacao.Checked = True
            dtpLocalizacao.Checked = True
            dtpPrevisao.Checked = True
            grpDados.Enabled = True
        End If
    End Sub
End Class
