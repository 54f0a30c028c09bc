Imports Modulos.classPrincipal
Imports Modulos.classMySQL

Public Class Frm_Pesquisa_Simples

#Region "Declarações de Variáveis e Constantes"
    'pstr | pint | pbln | pdbl | plng | pobj [ Parâmetros ]
    Public pstr_Name_Title_Window As String = String.Empty
    Public pFrm_Owner As System.Windows.Forms.Form = Nothing
    Public pstr_Method_Owner As String = String.Empty
    Public pstr_Table_Name As String = String.Empty
    Public pstr_Criterion_Optional As String = String.Empty
    Public pstr_Order_By As String = String.Empty
    Public pstr_Group_By As String = String.Empty
    Public pstr_Columns_Friends(,) As String = Nothing
    Public pstr_Columns_Names() As String = Nothing
    Public pstr_Column_Filters() As String = Nothing
    Public pbln_Result_Return As Boolean = True
    Public pint_Quantity_Of_Return As Integer = 0
    Public pstr_Optional_Parameter_Return As String = String.Empty
    Public pbln_Open_Search_Fill As Boolean = False

#End Region

#Region "Eventos dos Controles"

#Region "Frm_Pesquisa_Simples"

    Private Sub Frm_Pesquisa_Simples_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        'FOCO NO CONTROLE ITEM PESSOA
        Me.Txt_Criterios.Select()
    End Sub

    Private Sub Frm_Pesquisa_Simples_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not Me.Owner Is Nothing Then
            If Me.pbln_Result_Return Then
                Me.Owner.Enabled = True
            End If
            Me.Owner.BringToFront()
        End If

        Me.Dispose()
    End Sub

    Private Sub Frm_Pesquisa_Simpless_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = System.Windows.Forms.Keys.Escape) Then
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub Frm_Pesquisa_Simples_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If (e.KeyCode = System.Windows.Forms.Keys.Escape) Then
            e.SuppressKeyPress = True
            Me.Close()
        End If
    End Sub

    Private Sub Frm_Pesquisa_Simples_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Me.Owner Is Nothing Then
            Me.Icon = Me.Owner.Icon
            If Me.pbln_Result_Return Then
                Me.Owner.Enabled = False
            End If
        End If

        ' Título da Janela
        If Not Me.pstr_Name_Title_Window Is Nothing Then
            Me.Text = Me.pstr_Name_Title_Window
        End If

        ' REALIZA AÇÃO DE PESQUISAR DO CONTROLE OWNER PARA PREENCHIMENTO DO GRID NO MOMENTO DA ABERTURA DO FORMULÁRIO
        If Me.pbln_Open_Search_Fill Then
            Me.Pesquisar(Me.Txt_Criterios.Text)
        End If

        ' Aplica Regras de Grid como Largura, Alinhamento das Colunas (Antes de passar o foco para Datagrid, ou seja, Alinhamento como Default)
        Me.AjustarColunas()

    End Sub

#End Region

#Region "Dwg_Dados"

    Private Sub Btn_Pesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Pesquisar.Click
        Me.Pesquisar(Me.Txt_Criterios.Text)
    End Sub

    Private Sub Txt_Criterios_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_Criterios.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Para impedir o "bipe" sonoro do Enter.
                e.SuppressKeyPress = True
                Me.Pesquisar(Txt_Criterios.Text)
            Case Keys.Down
                e.SuppressKeyPress = True
                'FOCO NO CONTROLE datagrid
                If Me.Dwg_Dados.RowCount > 0 Then
                    Me.Dwg_Dados.Select()
                End If
        End Select
    End Sub

    Private Sub Dwg_Dados_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Dwg_Dados.DoubleClick
        If Me.Dwg_Dados.SelectedRows.Count = 1 And Me.pbln_Result_Return Then
            If Me.pint_Quantity_Of_Return > 0 Then
                ' Sobrecarga de Parametros Para o Retorno da Pesquisa
                Dim arr_Return_Parameters() As String = {Convert.ToString(Dwg_Dados.SelectedRows(0).Cells(0).Value)}
                ReDim arr_Return_Parameters(0 To (pint_Quantity_Of_Return - 1))
                For intIndex As Integer = 0 To Me.pint_Quantity_Of_Return - 1
                    arr_Return_Parameters(intIndex) = Convert.ToString(Dwg_Dados.SelectedRows(0).Cells(intIndex).Value)
                Next
                CallByName(pFrm_Owner, pstr_Method_Owner, CallType.Method, arr_Return_Parameters)
            Else
                If pstr_Optional_Parameter_Return = "" Or pstr_Optional_Parameter_Return Is Nothing Then
                    CallByName(pFrm_Owner, pstr_Method_Owner, CallType.Method, Dwg_Dados.SelectedRows(0).Cells(0).Value)
                Else
                    CallByName(pFrm_Owner, pstr_Method_Owner, CallType.Method, Dwg_Dados.SelectedRows(0).Cells(0).Value, pstr_Optional_Parameter_Return)
                End If
            End If

            ' Fecha Página
            Me.Close()
        End If
    End Sub

    Private Sub Dwg_Dados_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Dwg_Dados.KeyDown
        Select Case e.KeyCode
            Case Keys.A To Keys.Z, Keys.D0 To Keys.D9
                'Joga foco no TextBox da Pesquisa 
                Me.Txt_Criterios.Select()
                'Redireciona digitação para TextBox da Pesquisa 
                Me.Txt_Criterios.Text &= LCase(Chr(e.KeyCode))
                ' Posição Cursor Digitador no Fim da Caixa de Texto de Filtros
                If Me.Txt_Criterios.Text.Trim.Length > 0 Then
                    Me.Txt_Criterios.SelectionStart = Me.Txt_Criterios.Text.Length
                End If
            Case Keys.NumPad0 To Keys.NumPad9
                'Joga foco no TextBox da Pesquisa 
                Me.Txt_Criterios.Select()
                'Redireciona digitação para TextBox da Pesquisa 
                Select Case e.KeyCode
                    Case Keys.NumPad0
                        Me.Txt_Criterios.Text &= "0"
                    Case Keys.NumPad1
                        Me.Txt_Criterios.Text &= "1"
                    Case Keys.NumPad2
                        Me.Txt_Criterios.Text &= "2"
                    Case Keys.NumPad3
                        Me.Txt_Criterios.Text &= "3"
                    Case Keys.NumPad4
                        Me.Txt_Criterios.Text &= "4"
                    Case Keys.NumPad5
                        Me.Txt_Criterios.Text &= "5"
                    Case Keys.NumPad6
                        Me.Txt_Criterios.Text &= "6"
                    Case Keys.NumPad7
                        Me.Txt_Criterios.Text &= "7"
                    Case Keys.NumPad8
                        Me.Txt_Criterios.Text &= "8"
                    Case Keys.NumPad9
                        Me.Txt_Criterios.Text &= "9"
                End Select
                ' Posição Cursor Digitador no Fim da Caixa de Texto de Filtros
                If Me.Txt_Criterios.Text.Trim.Length > 0 Then
                    Me.Txt_Criterios.SelectionStart = Me.Txt_Criterios.Text.Length
                End If
            Case Keys.Space
                'Joga foco no TextBox da Pesquisa 
                Me.Txt_Criterios.Select()
                'Redireciona digitação para TextBox da Pesquisa 
                Me.Txt_Criterios.Text &= " "
                ' Posição Cursor Digitador no Fim da Caixa de Texto de Filtros
                If Me.Txt_Criterios.Text.Trim.Length > 0 Then
                    Me.Txt_Criterios.SelectionStart = Me.Txt_Criterios.Text.Length
                End If
            Case Keys.Back
                'Joga foco no TextBox da Pesquisa 
                Me.Txt_Criterios.Select()
                'Executa Ação
                If Me.Txt_Criterios.Text.Length > 0 Then
                    Me.Txt_Criterios.Text = Microsoft.VisualBasic.Left(Me.Txt_Criterios.Text, Me.Txt_Criterios.Text.Length - 1)
                    ' Posição Cursor Digitador no Fim da Caixa de Texto de Filtros
                    Me.Txt_Criterios.SelectionStart = Me.Txt_Criterios.Text.Length
                End If
            Case Keys.Enter
                If Me.Dwg_Dados.SelectedRows.Count = 1 And Me.pbln_Result_Return Then
                    If Me.pint_Quantity_Of_Return > 0 Then
                        ' Sobrecarga de Parametros Para o Retorno da Pesquisa
                        Dim arr_Return_Parameters() As String = {Convert.ToString(Dwg_Dados.SelectedRows(0).Cells(0).Value)}
                        ReDim arr_Return_Parameters(0 To (pint_Quantity_Of_Return - 1))
                        For intIndex As Integer = 0 To Me.pint_Quantity_Of_Return - 1
                            arr_Return_Parameters(intIndex) = Convert.ToString(Dwg_Dados.SelectedRows(0).Cells(intIndex).Value)
                        Next
                        CallByName(pFrm_Owner, pstr_Method_Owner, CallType.Method, arr_Return_Parameters)
                    Else
                        If pstr_Optional_Parameter_Return = "" Or pstr_Optional_Parameter_Return Is Nothing Then
                            CallByName(pFrm_Owner, pstr_Method_Owner, CallType.Method, Dwg_Dados.SelectedRows(0).Cells(0).Value)
                        Else
                            CallByName(pFrm_Owner, pstr_Method_Owner, CallType.Method, Dwg_Dados.SelectedRows(0).Cells(0).Value, pstr_Optional_Parameter_Return)
                        End If
                    End If

                    ' Fecha Página
                    Me.Close()
                End If
        End Select
    End Sub

#End Region

#End Region

#Region "Funções | Sub-Rotinas Personalizadas"

    Private Sub Pesquisar(ByVal Criterios As String)
        Dim strSQL As String = String.Empty
        Dim dtt_Time_Start As Date = Now()
        Dim dtt_Time_End As Date = Nothing
        Dim arr_String_Removed_Char() As String = Split(Criterios.Replace("\", "\\").Replace("'", "''"), " ")

        Dim Frm_Aguarde As New Frm_Aguarde
        Frm_Aguarde.Show(Me)
        Try
            strSQL = "SELECT "
            For Each item_Coluna_Nome As String In Me.pstr_Columns_Names
                strSQL = strSQL & item_Coluna_Nome & ", "
            Next
            strSQL = Microsoft.VisualBasic.Left(strSQL, strSQL.Length - 2) & " "
            strSQL = strSQL & "FROM " & Me.pstr_Table_Name & " "
            strSQL = strSQL & "WHERE 1 = 1 AND "
            If Me.pstr_Criterion_Optional.Trim.Length > 0 Then
                strSQL = strSQL & Me.pstr_Criterion_Optional & " AND "
            End If
            For Each item_Criterio As String In arr_String_Removed_Char
                If item_Criterio.Trim.Length > 0 Then
                    strSQL = strSQL & "("
                    For Each item_Coluna_Filter As String In Me.pstr_Column_Filters
                        strSQL = strSQL & item_Coluna_Filter & " LIKE('%" & item_Criterio & "%') OR "
                    Next
                    strSQL = Microsoft.VisualBasic.Left(strSQL, strSQL.Length() - 4) & ") AND "
                End If
            Next
            strSQL = Microsoft.VisualBasic.Left(strSQL, strSQL.Length() - 4) & " "

            ' Aplica  GROUP BY
            If Me.pstr_Group_By.Trim.Length > 0 Then
                strSQL = strSQL & "GROUP BY " & Me.pstr_Group_By & " "
            End If

            ' Aplica  ORDER BY
            If Me.pstr_Order_By.Trim.Length > 0 Then
                strSQL = strSQL & "ORDER BY " & Me.pstr_Order_By & " "
            End If

            ' Limpa Dados do Grid
            Me.Dwg_Dados.Columns.Clear()
            ' Preenche Dados do Grid com Resultado da Busca (Não Executa Ação caso Coluna Retorno = Vazio)
            FillDataGrid(strSQL, Me.Dwg_Dados)
            ' Aplica Regras de Grid como Largura, Alinhamento das Colunas (Antes de passar o foco para Datagrid, ou seja, Alinhamento como Default)
            Me.AjustarColunas()

            ' Termina de Gravar Último Cálculo
            dtt_Time_End = Now()
            Me.Sts_Bars_Status_Tssl_Tempo_Pesquisa.Text = "Tempo: " & Format((dtt_Time_End.Ticks - dtt_Time_Start.Ticks) / 10000, "00:00:00:000")

            Frm_Aguarde.Close()
            'FOCO NO CONTROLE DATAGRID
            If Me.Dwg_Dados.RowCount > 0 Then
                Me.Dwg_Dados.Select()
            End If
        Catch ex As System.Exception
            Frm_Aguarde.Close()
            MessageBox.Show("Erro: " & ex.Message, strTituloMensagem, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub AjustarColunas()
        Dim int_Column As Integer = Nothing
        Dim int_i As Integer = Nothing

        Try
            ' Adiciona Colunas no Grid com as Informações Preenchidas em pstr_Columns_Friends (Apenas Se Nenhuma Coluna Estiver Configurada no Grid Manualmente)
            If Me.Dwg_Dados.Columns.Count = 0 Then
                For int_i = 0 To CInt((Me.pstr_Columns_Friends.Length / 2) - 1)
                    Me.Dwg_Dados.Columns.Add(Me.pstr_Columns_Friends(int_i, 0), Me.pstr_Columns_Friends(int_i, 0))
                Next
            End If

            ' Verifica nomes de Colunas do Grid e Ajusta Alinhamento Conforme Array Argumento de Atribuição
            ' Argumento "pstr_Columns_Friends()" [ Utilizado nessa Validação ]
            For int_Column = 0 To ((Me.pstr_Columns_Friends.Length / 2) - 1)
                Me.Dwg_Dados.Columns(int_Column).HeaderText = Me.pstr_Columns_Friends(int_Column, 0)
                Select Case Me.pstr_Columns_Friends(int_Column, 1)
                    Case "E"
                        Me.Dwg_Dados.Columns(int_Column).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
                    Case "C"
                        Me.Dwg_Dados.Columns(int_Column).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
                    Case "D"
                        Me.Dwg_Dados.Columns(int_Column).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
                    Case Else
                        Me.Dwg_Dados.Columns(int_Column).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
                End Select
            Next int_Column
        Finally
            ' Conta Quantidade de Itens Retornados
            Me.Sts_Bars_Status_Tssl_Qtde_Registros.Text = Me.Dwg_Dados.RowCount & " registro(s) encontrado(s)."
        End Try
    End Sub

#End Region

End Class
