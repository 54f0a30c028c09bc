' Windows form for viewing and editing one vehicle movement record. The constructor stores the
' three database names, derives the first and last day of the configured month, and keeps the
' protocol pair and record id for the Load handler. Load then either opens the record by id or
' starts from the protocol pair. Vehicle lookups fill the vehicle fields and enable the munck time
' fields only for munck vehicles. Cancelling goes through a confirmation dialog that is handed
' this form and the method name "Inutilizar" to call back.
Imports Modulos
Imports Modulos.classPrincipal

Partial Public Class frmMovtoVeiculo_old
    Inherits System.Windows.Forms.Form

    Sub New(pStrBD_MelreLia As String, pStrBD_Veiculos As String, pStrBD_Vida As String, ByVal pId_Movto_Veiculo As Double, _
            Optional pProtocolo As String = "", Optional pSub_Protocolo As String = "")
        InitializeComponent()

        bd_melrelia = pStrBD_MelreLia
        bd_veiculos = pStrBD_Veiculos
        bd_vida = pStrBD_Vida

        ' The "ano_mes" setting is read as year-then-month text: characters 1–4 become the year
        ' and 5–6 the month. For example, a value "YYYYMM" becomes "MM/YYYY", and the day-first
        ' string built from it is parsed by Convert.ToDateTime under the current culture.
        mes_ano = GetConfig("ano_mes", Nothing, bd_veiculos, "")
        str_mes_ano = Mid(mes_ano, 5, 2) & "/" & Mid(mes_ano, 1, 4)
        dt_incio = Convert.ToDateTime("01/" & str_mes_ano)
        ' Adding one month and then subtracting one day gives the last day of the configured
        ' month, whatever its length, e.g. the 30th for a 30-day month.
        dt_fim = dt_incio.AddMonths(1).AddDays(-1)

        protocolo = pProtocolo
        sub_protocolo = pSub_Protocolo
        ' CInt rounds the Double to the nearest Integer. A value of 0 makes the Load handler
        ' search by protocol instead of by record id.
        id_movto_veiculo = CInt(pId_Movto_Veiculo)
    End Sub

    Public tipo_pesquisa As Integer = 0
    'VARIÁVEIS SOMENTE PARA SER LIDOS
    Public bd_melrelia As String = ""
    Public bd_veiculos As String = ""
    Public bd_vida As String = ""

    ''' <summary>
    ''' Baseline description that FormClosing compares with txtDescricao to detect unsaved edits.
    ''' </summary>
    Private gDescricao As String = ""

    ''' <summary>
    ''' Only the direct children of the two group boxes are toggled. txtCodigo in grpLancto stays as
    ''' it is, so the code field keeps its own enabled state.
    ''' </summary>
    Private Sub BloquearCampos(ByVal pBloquear As Boolean)

        btSalvar.Enabled = Not pBloquear
        btInutilizar.Enabled = Not pBloquear

        For Each ctrl As Control In Me.grpLancto.Controls
            If ctrl.Name <> "txtCodigo" Then ctrl.Enabled = Not pBloquear
        Next

        For Each ctrl As Control In Me.grpColaborador.Controls
            ctrl.Enabled = Not pBloquear
        Next


    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Me.Close()
    End Sub

    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click

        ' The form is cleared before the fields are unlocked, so the new record starts empty and
        ' editable.
        Call LimparForm(Me)

        DestravarCampos(True)
        BloquearCampos(False)

        ' Image index 2 is paired with the "Editável" status text.
        Me.lblImageStatus.Image = Me.il.Images(2)
        Me.lblStatus.Text = "Editável"
        Me.chkODD.Checked = False
        Me.chkODD.Visible = False

    End Sub

    ''' <summary>
    ''' Each item reads as the id padded to three digits, then " - " and the description; for
    ''' example, id 7 becomes "007 - …". The list is cleared first, so a refresh never duplicates
    ''' entries. If the query fails, the combo is left empty.
    ''' </summary>
    Private Sub CarregarComboMotivo()

        Dim str_sql As String
        Dim rst As ADODB.Recordset = New ADODB.Recordset

        str_sql = "select id,descricao" & _
                  " from " & Me.bd_veiculos & ".motivo_saida" & _
                  " order by id"

        Me.cmbMotivoSaida.Items.Clear()

        If classMySQL.Consultar(str_sql, rst, True, True) Then
            If rst.RecordCount > 0 Then
                While Not rst.EOF

                    Me.cmbMotivoSaida.Items.Add(Format(rst.Fields("id").Value, "000") & " - " & rst.Fields("descricao").Value)

                    rst.MoveNext()
                End While
            End If
        End If

    End Sub

    Private Sub frmMovtoVeiculo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The check runs only when a record is loaded. Closing is never cancelled: the user either
        ' saves or a history line records that the edit was dropped.
        If Me.txtCodigoPrincipal.Text.Length > 0 Then
            If gDescricao <> Me.txtDescricao.Text Then
                If MsgBox("O campo Descrição sofreu alterações mas o registro não foi salvo." & vbCrLf & vbCrLf & _
                       "Deseja salvar antes de sair?", vbYesNo + vbQuestion, "Atenção") = vbYes Then
                    Salvar(False)
                Else
                    AddHistorico(Me.txtCodigoPrincipal.Text, "CAMPO DESCRIÇÃO SOFREU ALTERAÇÕES, USUÁRIO FECHOU SEM SALVAR")
                End If
            End If
        End If

    End Sub
    Private Sub frmMovtoVeiculo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' SuppressKeyPress stops Esc from also reaching the focused control. For the form to see
        ' keys pressed in child controls, KeyPreview must be on.
        If e.KeyCode = Keys.Escape Then 'ESC
            e.SuppressKeyPress = True

            Me.Close()

        End If
    End Sub
    ''' <summary>
    ''' This handler is wired to btInutilizar. The dialog receives this form and the method name
    ''' "Inutilizar" so it can call back once the user confirms.
    ''' </summary>
    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btInutilizar.Click
        Dim frmInutiliza As frmInutilizacao

        ' With no record loaded there is nothing to cancel.
        If Me.txtCodigoPrincipal.Text = "" Then Exit Sub

        If MsgBox("Deseja Inutilizar o documento selecionado?" & vbCrLf & vbCrLf & "Atenção: Esse processo é irreversível.", vbYesNo + vbQuestion, "Inutilizar Documento") = vbYes Then
            frmInutiliza = New Veiculos.UI.frmInutilizacao
            frmInutiliza.id_docto = Me.txtCodigoPrincipal.Text
            frmInutiliza.form_origem = Me
            frmInutiliza.tipo_docto = "V"                               'V=Veículos, O=Ordem de Serviço
            frmInutiliza.metodo_origem = "Inutilizar"

            frmInutiliza.ShowDialog(Me)
        End If

    End Sub

    Public Sub Inutilizar()

        Dim strSQL As String = ""
        Dim rst As New ADODB.Recordset
        ' The text is converted implicitly to Double; a non-numeric code throws before anything is
        ' written.
        Dim dblPivo As Double = Me.txtCodigoPrincipal.Text

        ' The trail entry pads the number to five digits (42 becomes "00042") and is written even
        ' if the update below fails.
        Call classPrincipal.GravaRastreamento("Movto de Veículos N.º " & Format(dblPivo, "00000") & " inutilizado.")

        strSQL = "UPDATE " & Me.bd_veiculos & ".`movto_veiculo` SET "
        ' Only the date part of the current time is stored as the cancellation date.
        strSQL = strSQL & "`data_cancelamento` = '" & Format(Now(), "yyyy-MM-dd") & "' "
        strSQL = strSQL & "WHERE `id` = " & Me.txtCodigoPrincipal.Text & " "

        If classMySQL.Executar(strSQL, True, True, 0) Then
            Call LimparForm(Me)

            ' The history entry is written only when the update succeeded. The trail entry above
            ' is written before the update runs.
            AddHistorico(CDbl(dblPivo), "INUTILIZADO/CANCELADO")
        End If
    End Sub

    Private Sub frmMovtoVeiculo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call CarregarComboMotivo()

        ' The internal key fields are shown only to the "admin" login.
        Me.txtCodigoPrincipal.Visible = (usuario.login = "admin")
        Me.txtCodigoPrincipalColaborador.Visible = (usuario.login = "admin")
        Me.txtCodigoMovto_OS.Visible = (usuario.login = "admin")

        txtProtocolo.Text = protocolo
        txtSubProtocolo.Text = sub_protocolo

        ' Record id 0, set by the constructor, means no existing movement, so the form starts from
        ' the protocol pair.
        If id_movto_veiculo = 0 Then
            Call LocalizarOSMelreLia(protocolo, sub_protocolo)
        Else
            Call Localizar(id_movto_veiculo)
        End If

    End Sub

    Private Sub txtCodigo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoVeiculo.GotFocus
        Me.txtCodigoVeiculo.SelectAll()
    End Sub
    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoVeiculo.KeyDown
        'Teclas de atalho para:
        'F3 = Pesquisar 
        'Enter = Confirmar

        If e.KeyCode = Keys.F3 Then 'pesquisar
            ' The search window is given the method name "LocalizarVeiculoID" so it can call it
            ' back with the chosen vehicle id.
            PesquisarVeiculo(Me, "LocalizarVeiculoID", Me.bd_veiculos)

        Else
            If e.KeyCode = Keys.Enter And Me.txtCodigoVeiculo.Text.Length > 0 Then
                LocalizarVeiculoID(Convert.ToDouble(Me.txtCodigoVeiculo.Text))
            End If
        End If

    End Sub

    ''' <summary>
    ''' All vehicle fields are cleared first, so an unknown id leaves them blank. On a match the id
    ''' is padded to five digits (12 becomes "00012").
    ''' </summary>
    Public Sub LocalizarVeiculoID(ByVal id As Double)

        Dim strSQL As String
        Dim rstVeic As New ADODB.Recordset

        strSQL = "select indicativo,placa,descricao,km,munck from " & Me.bd_veiculos & ".veiculo where id=" & id

        Me.txtCodigoVeiculo.Text = ""
        Me.txtDescricaoVeiculo.Text = ""
        Me.txtPlaca.Text = ""
        Me.txtIndicativo.Text = ""
        Me.txtKmSaida.Text = ""

        If classMySQL.Consultar(strSQL, rstVeic, True, True) Then
            If rstVeic.RecordCount > 0 Then
                Me.txtCodigoVeiculo.Text = id.ToString.PadLeft(5, "0")
                Me.txtIndicativo.Text = rstVeic.Fields("indicativo").Value & ""
                Me.txtDescricaoVeiculo.Text = rstVeic.Fields("descricao").Value & ""
                Me.txtPlaca.Text = rstVeic.Fields("placa").Value & ""
                Me.txtKmSaida.Text = rstVeic.Fields("km").Value

                ' Only a munck flag of 1 enables the munck start/end fields; any other value
                ' disables and clears them.
                If rstVeic.Fields("munck").Value = 1 Then
                    Me.txtMunckInicio.Enabled = True
                    Me.btHoraInicioMunck.Enabled = True

                    Me.txtMunckFim.Enabled = True
                    Me.btHoraFimMunck.Enabled = True
                Else
                    Me.txtMunckInicio.Enabled = False
                    Me.btHoraInicioMunck.Enabled = False

                    Me.txtMunckFim.Enabled = False
                    Me.btHoraFimMunck.Enabled = False

                    Me.txtMunckFim.Clear()
                    Me.txtMunckInicio.Clear()
                End If


            Else
                ' With no matching vehicle, the munck times are cleared but their enabled state is
                ' left unchanged.
                Me.txtMunckInicio.Clear()
                Me.txtMunckFim.Clear()
            End If
        End If
        'posciona o cursos no campo Código do Veículo para o usuário trocar de veículo sem ter que ir com o mouse no campo.
        Me.txtCodigoVeiculo.Select()
        Me.txtCodigoVeiculo.SelectAll()

    End Sub

    ''' <summary>
    ''' Unlike the id lookup, this one keeps txtIndicativo and leaves txtKmSaida unchanged when no
    ''' vehicle matches.
    ''' </summary>
    Public Sub LocalizarVeiculo(ByVal indicativo As String)

        Dim strSQL As String
        Dim rstVeic As New ADODB.Recordset

        ' Backslashes are doubled before quotes, so a value such as O'B is sent as O''B and a
        ' trailing backslash cannot escape the closing quote.
        strSQL = "select id,placa,descricao,km,munck from " & Me.bd_veiculos & ".veiculo where indicativo='" & Replace(Replace(indicativo, "\", "\\"), "'", "''") & "'"

        Me.txtCodigoVeiculo.Text = ""
        Me.txtDescricaoVeiculo.Text = ""
        Me.txtPlaca.Text = ""

        If classMySQL.Consultar(strSQL, rstVeic, True, True) Then
            If rstVeic.RecordCount > 0 Then
                Me.txtCodigoVeiculo.Text = rstVeic.Fields("id").Value.ToString.PadLeft(5, "0")
                Me.txtDescricaoVeiculo.Text = rstVeic.Fields("descricao").Value & ""
                Me.txtPlaca.Text = rstVeic.Fields("placa").Value & ""
                Me.txtKmSaida.Text = rstVeic.Fields("km").Value

                If rstVeic.Fields("munck").Value = 1 Then
                    Me.txtMunckInicio.Enabled = True
                    Me.btHoraInicioMunck.Enabled = True

                    Me.txtMunckFim.Enabled = True
                    Me.btHoraFimMunck.Enabled = True
                Else
                    Me.txtMunckInicio.Enabled = False
                    Me.btHoraInicioMunck.Enabled = False

                    Me.txtMunckFim.Enabled = False
                    Me.btHoraFimMunck.Enabled = False

                    Me.txtMunckFim.Clear()
                    Me.txtMunckInicio.Clear()
                End If
                Call VerificaEquipe()

            End If
        End If


        Me.txtIndicativo.Select()
        Me.txtIndicativo.SelectAll()

    End Sub

    Private Sub VerificaEquipe()
        Dim strSQL As String

        strSQL = "select * from " & bd_veiculos & ".equipe e, " & bd_veiculos & ".equipe_det d where e.id=d.id_equipe"

    End Sub
    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoVeiculo.KeyPress

        Call SomenteInteger(e.KeyChar, Me.txtCodigoVeiculo, False)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Same search-and-callback path as F3 in the vehicle code field.
        PesquisarVeiculo(Me, "LocalizarVeiculoID", bd_veiculos)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' This clears the form without changing which fields are locked.
        Call LimparForm(Me)

    End Sub

    Private Sub btAtualizaMotivoSaida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAtualizaMotivoSaida.Click
        ' This reloads the reasons list so that reasons added elsewhere appear without reopening
        ' the form.
        Call CarregarComboMotivo()

    End Sub

End Class
