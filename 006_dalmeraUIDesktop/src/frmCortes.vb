' Lists unpaid cutoff notices past their reminder deadline, lets the user prune the list, and
' prints either a listing or the notices themselves through Crystal Reports. Loading fills the
' route and bank lists, formats the grid and makes sure the work table exists. Processing first
' marks notices whose invoice is paid, then refills the grid from a query filtered by the selected
' routes, banks, groups, health-device option and deadline. Printing copies the grid into
' AUX_REL_CORTES under this computer's name, merging rows of one zone, book and account, and binds
' those rows to the chosen report. Grid column indexes link EncheGrid, which writes them, to
' PopulaTabelaTemp, which reads them back.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports CrystalDecisions.CrystalReports.Engine

Friend Class frmCortes
    ''' <summary>
    ''' Query pair: every SELECT in this class sets QUERY_NAME on this entity and reads the
    ''' resulting DataTable through Consultar.
    ''' </summary>
    Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' Entity for the DELETE, UPDATE, INSERT and CREATE TABLE statements handed to Execute, kept
    ''' separate from the query entity above.
    ''' </summary>
    Dim objExecAtualizaBancoDados As New entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As New repositorioAtualizaBancoDados

    ''' <summary>
    ''' Holds the DataTable from the most recent query. Every Consultar call in the form replaces
    ''' it, so a method must finish with it, or keep its own reference, before it calls another
    ''' query method.
    ''' </summary>
    Private dt As DataTable

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub


#End Region

    ''' <summary>
    ''' Company logo bytes and company details, refreshed by ModuloGlobal.sDadosEmpresa at the start
    ''' of each print. lPrint attaches Limagem to every report row and passes sNomeEmpresa to the
    ''' notice report.
    ''' </summary>
    Private Limagem() As Byte
    Private sNomeEmpresa As String,
        sEnderecoEmpresa As String,
        sCepEmpresa As String,
        sUFempresa As String,
        sCidadeEmpresa As String,
        sBairroEmpresa As String,
        sFoneEmpresa As String,
        sWebEmpresa As String

    ''' <summary>
    ''' Escapes a value for a quoted SQL literal by putting a backslash before backslashes, single
    ''' quotes and double quotes, so the result can sit between either kind of quote. Backslashes
    ''' are handled first, otherwise the backslashes added for quotes would be doubled again; for
    ''' example a\b'c becomes a\\b\'c.
    ''' </summary>
    Private Function SqlTexto(ByVal valor As String) As String
        Return Replace(Replace(Replace(valor, "\", "\\"), "'", "\'"), """", "\""")
    End Function

    ''' <summary>
    ''' Works with the twin handler below so that unchecking one group box checks the other, and the
    ''' user cannot clear both from the UI. EncheGrid builds its group IN list from these two boxes
    ''' and strips a trailing comma, so it needs at least one of 'A' or 'B'.
    ''' </summary>
    Private Sub chkGrupoA_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGrupoA.CheckStateChanged
        Try
            With chkGrupoA
                If .CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "chkGrupoA_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the group A handler: unchecking B forces A back on.
    ''' </summary>
    Private Sub chkGrupoB_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkGrupoB.CheckStateChanged
        Try
            With chkGrupoB
                If .CheckState = System.Windows.Forms.CheckState.Unchecked Then
                    chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "chkGrupoB_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Prints the listing report. PopulaTabelaTemp must run before lPrint because lPrint reads this
    ''' workstation's rows of AUX_REL_CORTES. Those rows are rebuilt from the current grid, so rows
    ''' removed by double-click are left out. lPrint shows the viewer modally, so the controls stay
    ''' disabled until it closes.
    ''' </summary>
    Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
        Try
            Call LigDes(False)
            Call ModuloGlobal.sDadosEmpresa(Limagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
            Call PopulaTabelaTemp()
            Dim Reporte As String
            Reporte = "rptRelAvisoCortePRITAVEX"
            Call lPrint(Reporte)
            Call LigDes(True)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdImprimir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as cmdImprimir_Click but binds the notice report, which receives the company name
    ''' instead of the deadline date as its parameter.
    ''' </summary>
    Private Sub cmdImprimirAvisoCorte_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimirAvisoCorte.Click
        Dim Reporte As String
        Try
            Call LigDes(False)
            Call ModuloGlobal.sDadosEmpresa(Limagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa, sFoneEmpresa, sWebEmpresa, "", "")
            Call PopulaTabelaTemp()
            Reporte = "rptAvisoCortePRITAVEX"
            Call lPrint(Reporte)
            Call LigDes(True)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdImprimirAvisoCorte_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' BaixaReavisos runs first so that notices whose invoice is already paid get status 'P' and
    ''' fall outside EncheGrid's status filter. MontaGrid then cuts the grid back to its header
    ''' before EncheGrid appends rows. The closing LigDes(True) re-evaluates the print buttons
    ''' against the new row count.
    ''' </summary>
    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
        Try
            Call LigDes(False)
            Call BaixaReavisos()
            Call MontaGrid()
            Call EncheGrid()
            Call LigDes(True)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdProcessar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' LigDes(True) runs while the grid has only its header row, so both print buttons start
    ''' disabled until a processing run produces data.
    ''' </summary>
    Private Sub frmCortes_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Call LigDes(False)
            Call CarregaRotas()
            Call CarregaBancos()
            Call MontaGrid()
            ' The deadline picker starts at the current moment, and EncheGrid keeps only notices
            ' whose prazoreav is earlier than the picked day.
            Me.DTPPrazoReaviso.Value = Date.Now
            Call LigDes(True)
            ' The work table is made when missing; FormClosed clears this workstation's rows.
            Call sCriaTabelaAuxiliar()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "frmCortes_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Handles the route list. When the clicked item's text is "Todas", the state item 0 has while
    ''' the event fires is copied to every other item. Changing any other item to unchecked clears
    ''' item 0 when item 0 is "Todas". Setting Checked inside the loops raises this event again for
    ''' each item, and those calls take the else branch.
    ''' </summary>
    Private Sub lvsRotas_ItemCheck(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lvsRotas.ItemCheck
        Dim oItem As ListViewItem
        ' The item is looked up before the Try, so a failing index lookup is not caught by this
        ' handler's Catch.
        oItem = lvsRotas.Items(eventArgs.Index)
        Dim intAux As Short
        Try
            With lvsRotas
                ' "Todas" is matched literally. CarregaRotas fills the list only with route values
                ' from its query, so this branch applies only when an item with that exact text is
                ' present.
                If oItem.Text = "Todas" Then
                    If .Items.Item(0).Checked = True Then
                        For intAux = 1 To .Items.Count - 1
                            .Items.Item(intAux).Checked = True
                        Next intAux
                    ElseIf .Items.Item(0).Checked = False Then
                        For intAux = 1 To .Items.Count - 1
                            .Items.Item(intAux).Checked = False
                        Next intAux
                    End If
                Else
                    ' NewValue is the state the item is about to take; ItemCheck is raised before
                    ' the ListView applies it.
                    If eventArgs.NewValue = System.Windows.Forms.CheckState.Unchecked And .Items.Item(0).Text = "Todas" Then
                        .Items.Item(0).Checked = False
                    End If
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lvsRotas_ItemCheck", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Items whose text is one of the two preset labels act as filters: the first checks every bank
    ''' whose hidden Tipo subitem is "N", the second every bank whose Tipo is "D", and unchecks the
    ''' rest.
    ''' </summary>
    Private Sub lsvBancos_ItemCheck(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lsvBancos.ItemCheck
        Dim oItem As ListViewItem
        oItem = lsvBancos.Items(eventArgs.Index)
        Dim intAux As Short
        Try
            With lsvBancos
                Select Case oItem.Text
                    Case "Somente Arrecadação"
                        ' The loops start at index 4, so the first four items are never changed by
                        ' these presets.
                        For intAux = 4 To .Items.Count - 1
                            If .Items.Item(intAux).SubItems(2).Text = "N" Then
                                .Items.Item(intAux).Checked = True
                            Else
                                .Items.Item(intAux).Checked = False
                            End If
                        Next intAux
                    Case "Somente Débito Automático"
                        For intAux = 4 To .Items.Count - 1
                            If .Items.Item(intAux).SubItems(2).Text = "D" Then
                                .Items.Item(intAux).Checked = True
                            Else
                                .Items.Item(intAux).Checked = False
                            End If
                        Next intAux
                End Select
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "lsvBancos_ItemCheck", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the bank list from the bancos table with four columns: the visible description and
    ''' number, and the Tipo and id columns, which are given zero width and only carry data.
    ''' EncheGrid later reads the id column (index 3) to build its bank filter, and the preset
    ''' handlers read Tipo (index 2).
    ''' </summary>
    Private Sub CarregaBancos()
        Try
            Dim str_nome_banco As String
            Dim str_nro_banco As String
            Dim str_tipo_banco As String
            Dim int_id_banco As Integer
            With lsvBancos
                .Items.Clear()
                .Columns.Clear()
                ' Columns were just cleared, so the count is 0 and the four columns are always
                ' added.
                If .Columns.Count <= 1 Then
                    ' Widths are given in twips and converted with TwipsToPixelsX; a width of 0
                    ' hides a column while its subitem text stays readable.
                    .Columns.Add("", "Descrição", CInt(TwipsToPixelsX(4500)))
                    .Columns.Add("Nro", CInt(TwipsToPixelsX(600)), HorizontalAlignment.Center)
                    .Columns.Add("", "Tipo", CInt(TwipsToPixelsX(0)))
                    .Columns.Add("", "id", CInt(TwipsToPixelsX(0)))
                End If
            End With
            Dim sSQL As String
            sSQL = "SELECT ban_id, nrbco, nmbco,tpmovto " &
                   "  FROM bancos "

            objAtualizaBancoDados.QUERY_NAME = sSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each row As DataRow In dt.Rows
                    ' NULLs are replaced before use: number 0 formatted with "000", name
                    ' "Indefinido", type "N" and id 0. A numeric nrbco of 7 shows as "007". The
                    ' type is trimmed and upper-cased so that the later "D" and "N" comparisons
                    ' match regardless of case or padding.
                    str_nro_banco = Format(IIf(IsDBNull(row("nrbco")), "0", row("nrbco")), "000")
                    str_nome_banco = Trim(IIf(IsDBNull(row("nmbco")), "Indefinido", row("nmbco")))
                    str_tipo_banco = UCase(Trim(IIf(IsDBNull(row("tpmovto")), "N", row("tpmovto"))))
                    int_id_banco = IIf(IsDBNull(row("ban_id")), 0, row("ban_id"))

                    ' Banks of type "D" get " (Débito)" after their name; the Tipo subitem still
                    ' holds just "D", and the filters compare against that subitem.
                    If str_tipo_banco = "D" Then
                        str_nome_banco += " (Débito)"
                    End If

                    With lsvBancos
                        .Items.Add(str_nome_banco)
                        .Items(.Items.Count - 1).SubItems.Add(str_nro_banco)
                        .Items(.Items.Count - 1).SubItems.Add(str_tipo_banco)
                        .Items(.Items.Count - 1).SubItems.Add(CStr(int_id_banco))
                    End With
                Next
            End If
            ' Lets pending UI messages run so the list repaints before the rest of the form load
            ' continues.
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "CarregaBancos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the route list with each distinct nf.rota_quatro that has cutoff notices, plus the
    ''' number of notices in it. For example, three notices in one route give a single item with Qtd
    ''' "3". The item text is later quoted into EncheGrid's route filter.
    ''' </summary>
    Private Sub CarregaRotas()
        Try
            Dim sAux As String
            Dim dblValFatEnc As Double
            With lvsRotas
                .Items.Clear()
                .Columns.Clear()
                If .Columns.Count <= 1 Then
                    .Columns.Add("", "Rota", CInt(TwipsToPixelsX(900)))
                    .Columns.Add("Qtd", CInt(TwipsToPixelsX(700)), HorizontalAlignment.Right)
                End If
            End With
            Dim sSQL As String
            sSQL = ""
            ' Notices are joined to invoices on both numnf and mesano, the same pair used by every
            ' join in this class. Only statuses E and C are counted, matching EncheGrid's default
            ' status filter but not its 'R' option.
            sSQL = sSQL + "SELECT `nf`.`rota_quatro`, COUNT(*) `qtde` "
            sSQL = sSQL + "  FROM `nf`, `concorte` "
            sSQL = sSQL + " WHERE `nf`.`numnf` = `concorte`.`numnf` "
            sSQL = sSQL + "   AND `nf`.`mesano` = `concorte`.`mesano`"
            sSQL = sSQL + "   AND `concorte`.`sit` IN('E','C') "
            sSQL = sSQL + " GROUP BY `nf`.`rota_quatro` "
            sSQL = sSQL + " ORDER BY `nf`.`rota_quatro` ASC "

            objAtualizaBancoDados.QUERY_NAME = sSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each row As DataRow In dt.Rows
                    sAux = IIf(IsDBNull(row("rota_quatro")), "0", row("rota_quatro"))
                    ' COUNT is held in a Double only to be formatted with "#0", which prints a
                    ' whole number with at least one digit.
                    dblValFatEnc = IIf(IsDBNull(row("qtde")), 0, row("qtde"))
                    With lvsRotas
                        .Items.Add(sAux)
                        .Items(.Items.Count - 1).SubItems.Add(Format(dblValFatEnc, "#0"))
                    End With
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "CarregaRotas", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Swallows Enter (13) and Tab (9) at form level: the key is set to character 0 and marked as
    ''' handled. Every other key passes through unchanged.
    ''' </summary>
    Private Sub frmCortes_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Or KeyAscii = 9 Then
                KeyAscii = 0
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "frmCortes_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the grid to its header row and defines 18 columns (0 to 17). Columns given a width of
    ''' 0 are hidden but carry data: 0 regnum, 7 address, 8 ta, 9 fase, 10 value, 11 meter, 12
    ''' cons_id, 13 reminder deadline, 14 class and 16 the debit flag. EncheGrid writes these
    ''' positions and PopulaTabelaTemp reads them back, so any change to the layout must be made in
    ''' all three methods.
    ''' </summary>
    Private Sub MontaGrid()
        Try
            With mfgDados
                ' Redraw is switched off while the layout is set so the grid paints once at the
                ' end instead of after every cell.
                .Rows = 1 : .Clear() : .Redraw = False
                .set_ColAlignment(0, 4)
                .set_ColAlignment(1, 4)
                .set_ColAlignment(2, 4)
                .set_ColAlignment(4, 4)
                .set_ColAlignment(5, 4)
                .set_ColAlignment(6, 4)
                .set_ColWidth(0, 0) : .set_TextMatrix(0, 0, "")
                .set_ColWidth(1, 1200) : .set_TextMatrix(0, 1, "Identificação")
                .set_ColWidth(2, 1000) : .set_TextMatrix(0, 2, "Rota")
                .set_ColWidth(3, 4800) : .set_TextMatrix(0, 3, "Nome")
                .set_ColWidth(4, 1000) : .set_TextMatrix(0, 4, "Data Vencto")
                .set_ColWidth(5, 300) : .set_TextMatrix(0, 5, "Sit")
                .set_ColWidth(6, 900) : .set_TextMatrix(0, 6, "Ap Saúde")
                .set_ColWidth(7, 0) : .set_TextMatrix(0, 7, "Endereço")
                .set_ColWidth(8, 0) : .set_TextMatrix(0, 8, "Tarifa")
                .set_ColWidth(9, 0) : .set_TextMatrix(0, 9, "Fase")
                .set_ColWidth(10, 0) : .set_TextMatrix(0, 10, "Valor")
                .set_ColWidth(11, 0) : .set_TextMatrix(0, 11, "Medidor")
                .set_ColWidth(12, 0) : .set_TextMatrix(0, 12, "Cons_id")
                .set_ColWidth(13, 0) : .set_TextMatrix(0, 13, "Prazoreav")
                .set_ColWidth(14, 0) : .set_TextMatrix(0, 14, "Classe")
                .set_ColWidth(15, 0) : .set_TextMatrix(0, 15, "Auximp")
                .set_ColWidth(16, 0) : .set_TextMatrix(0, 16, "Débito")
                .set_ColWidth(17, 0) : .set_TextMatrix(0, 17, "Deixou para Traz")
                .Redraw = True
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "MontaGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds SQL filters from the checked banks, the checked routes and the group boxes, then
    ''' loads matching notices into the grid. If no route is checked, nothing is queried and a
    ''' message is shown. When chkReavisosPraTraz is checked, each row is also kept or dropped by
    ''' ValidaReavisos.
    ''' </summary>
    Private Sub EncheGrid()
        Try
            Dim strZona As String,
                strLivro As String,
                strConta As String,
                strRota As String,
                strFase As String,
                strSituacao As String,
                strClasse As String,
                strAgencia As String,
                strContaCorrente As String,
                strNome As String,
                strApSaude As String,
                strWhereRotas As String,
                strWhereBancos As String,
                strGrupo As String
            Dim intNrEntrega As Integer,
                intCodgrafica As Integer,
                intRegnum As Integer,
                intUnidade As Integer,
                intConsId As Integer
            Dim dblValor As Double,
                strMedidor As String,
                bReavAux As Boolean = True
            Dim dtDataVenc As Date,
                dtPrazoReaviso As Date,
                strEndereco As String,
                intAnoMesRef As Integer

            Dim intBanco As Short,
                sAuxRota As String
            Dim sSQLQl As String

            ' Bank filter: each checked bank's id subitem goes through Format$ with "000", is
            ' quoted and followed by ", ". Trim drops the final space and Left(len-1) drops the
            ' last comma, so "'a', 'b', " becomes "'a', 'b'". When no bank is checked, no bank
            ' condition is added and every bank passes.
            strWhereBancos = ""
            With lsvBancos
                For intBanco = 0 To .Items.Count - 1
                    If .Items(intBanco).Checked = True Then
                        strWhereBancos = strWhereBancos + "'" + Format$(.Items(intBanco).SubItems(3).Text, "000") + "', "
                    End If
                Next intBanco
            End With
            strWhereBancos = Trim(strWhereBancos)
            If Len(Trim(strWhereBancos)) > 0 Then
                strWhereBancos = " AND `nf`.`banco_fatur` IN ( " & Strings.Left(strWhereBancos, Len(strWhereBancos) - 1) & ") "
            End If

            'MONTA FILTRAGEM SELECIONADA ARMAZENADO EM STRING strWhereRotas
            With lvsRotas
                strWhereRotas = ""
                For intBanco = 0 To .Items.Count - 1
                    If .Items(intBanco).Checked Then
                        ' Route text goes through SqlTexto before being quoted, so a quote inside
                        ' a route value cannot end the literal.
                        strWhereRotas = strWhereRotas & "'" & SqlTexto(.Items(intBanco).Text) & "',"
                    End If
                Next
            End With
            '*****************************************************
            If (chkGrupoA.CheckState = System.Windows.Forms.CheckState.Checked) Then
                strGrupo = strGrupo & "'A',"
            End If
            If (chkGrupoB.CheckState = System.Windows.Forms.CheckState.Checked) Then
                strGrupo = strGrupo & "'B',"
            End If
            strGrupo = Mid(strGrupo, 1, Len(strGrupo) - 1)
            '*****************************************************
            If Len(Trim(strWhereRotas)) > 0 Then
                If Len(Trim(strWhereRotas)) > 0 Then
                    ' Same trailing-comma trim as for banks: "'r1','r2'," becomes " AND
                    ' `nf`.`rota_quatro` IN ( 'r1','r2')".
                    strWhereRotas = " AND `nf`.`rota_quatro` IN ( " & Strings.Left(strWhereRotas, Len(strWhereRotas) - 1) + ")"
                End If
                ' Main query: notices are joined to invoices by numnf and mesano and to
                ' uc_faturamento by zone, book, account, unit id and consumer id. It keeps units
                ' in situation 'L' in the chosen groups and notices that are unpaid, have a
                ' reminder deadline before the picked day, and have a dataprazo before today.
                sSQLQl = ""
                sSQLQl = sSQLQl + "SELECT "
                sSQLQl = sSQLQl + "       `concorte`.`regnum` `regnum`, " + vbCrLf
                sSQLQl = sSQLQl + "       `concorte`.`zona` `zona`, " + vbCrLf
                sSQLQl = sSQLQl + "       `concorte`.`livro` `livro`, " + vbCrLf
                sSQLQl = sSQLQl + "       `concorte`.`conta` `conta`, " + vbCrLf
                sSQLQl = sSQLQl + "       `concorte`.`ta` `ta`, " + vbCrLf
                sSQLQl = sSQLQl + "       `concorte`.`unid_id` `unid_id`, " + vbCrLf
                sSQLQl = sSQLQl + "       `concorte`.`cons_id` `cons_id`, " + vbCrLf
                sSQLQl = sSQLQl + "       `concorte`.`nome` `nome`, " + vbCrLf
                sSQLQl = sSQLQl + "       `concorte`.`datavenc` `datavenc`, " + vbCrLf
                sSQLQl = sSQLQl + "       `concorte`.`prazoreav` `prazoreav`, " + vbCrLf
                sSQLQl = sSQLQl + "       `concorte`.`endereco` `endereco`, " + vbCrLf
                sSQLQl = sSQLQl + "       `concorte`.`valor` `valor`, " + vbCrLf
                sSQLQl = sSQLQl + "       `concorte`.`medidor` `medidor`, " + vbCrLf
                sSQLQl = sSQLQl + "       `concorte`.`impressao` `impressao`, " + vbCrLf
                sSQLQl = sSQLQl + "       `concorte`.`grafica` `grafica`, " + vbCrLf
                sSQLQl = sSQLQl + "       `nf`.`banco_fatur`, `nf`.`agencia`, `nf`.`conta_corrente`, `nf`.`fase`, `nf`.`codclas`, `nf`.`mesano_ref`, " + vbCrLf
                sSQLQl = sSQLQl + "       `uc_faturamento`.`ap_saude` `ap_saude_uc`, `uc_faturamento`.`rota` `rota_uc`, `uc_faturamento`.`situacao` `situacao_uc` " + vbCrLf
                sSQLQl = sSQLQl + "  FROM `concorte`, `nf`, `uc_faturamento` " + vbCrLf
                sSQLQl = sSQLQl + " WHERE `nf`.`numnf` = `concorte`.`numnf` " + vbCrLf
                sSQLQl = sSQLQl + "   AND `nf`.`mesano` = `concorte`.`mesano` " + vbCrLf
                sSQLQl = sSQLQl + "   AND `nf`.`grupo` IN(" + strGrupo + ") " + vbCrLf
                sSQLQl = sSQLQl + "   AND `uc_faturamento`.`zona` = `concorte`.`zona` " + vbCrLf
                sSQLQl = sSQLQl + "   AND `uc_faturamento`.`livro` = `concorte`.`livro` " + vbCrLf
                sSQLQl = sSQLQl + "   AND `uc_faturamento`.`conta` = `concorte`.`conta` " + vbCrLf
                sSQLQl = sSQLQl + "   AND `uc_faturamento`.`id` = `concorte`.`unid_id` " + vbCrLf
                sSQLQl = sSQLQl + "   AND `uc_faturamento`.`cons_id` = `concorte`.`cons_id` " + vbCrLf
                sSQLQl = sSQLQl + "   AND `uc_faturamento`.`situacao` = 'L' " + vbCrLf
                ' Status filter: with chkSemNaoEntregues unchecked the query takes statuses 'E'
                ' and 'C'; with it checked, only 'R'.
                sSQLQl = sSQLQl + "   AND `concorte`.`sit` IN(" & IIf(Me.chkSemNaoEntregues.CheckState = System.Windows.Forms.CheckState.Unchecked, "'E','C'", "'R'") & " ) " & vbCrLf
                ' An unpaid notice is one with a NULL payment date or the zero date '0000-00-00';
                ' BaixaReavisos copies the invoice's payment date into datapag.
                sSQLQl = sSQLQl + "   AND (`concorte`.`datapag` IS NULL OR `concorte`.`datapag` = '0000-00-00') " + vbCrLf
                ' Both dates are sent as yyyy-MM-dd text with a strict less-than, so a notice
                ' whose deadline falls on the picked day, or whose dataprazo is today, is left
                ' out.
                sSQLQl = sSQLQl + "   AND `concorte`.`prazoreav` < '" + Format(Me.DTPPrazoReaviso.Value, "yyyy-MM-dd") + "' " + vbCrLf
                sSQLQl = sSQLQl + "   AND `concorte`.`dataprazo` < '" + Format(Date.Now, "yyyy-MM-dd") + "' " + vbCrLf
                ' The "all" option adds no condition. "With" keeps ap_saude = 'S' and "without"
                ' keeps ap_saude <> 'S'. Rows whose ap_saude is NULL match neither condition,
                ' because an SQL comparison with NULL is never true.
                If Not Me.opbTodosApSaude.Checked Then
                    If Me.opbComApSaude.Checked Then
                        sSQLQl = sSQLQl + "   AND `uc_faturamento`.`ap_saude` = 'S' " + vbCrLf
                    ElseIf Me.opbSemApSaude.Checked Then
                        sSQLQl = sSQLQl + "   AND `uc_faturamento`.`ap_saude` <> 'S' " + vbCrLf
                    End If
                End If

                sSQLQl = sSQLQl & strWhereRotas & vbCrLf
                sSQLQl = sSQLQl & strWhereBancos & vbCrLf
                ' Sorting by zone, book, account, route and reference month keeps all notices of
                ' one account next to each other and oldest first. PopulaTabelaTemp merges them in
                ' this order, keeping the first row's fields and a due-date range from the first
                ' to the latest row.
                sSQLQl = sSQLQl + " ORDER BY `zona` ASC, `livro` ASC, `conta` ASC, `rota_uc` ASC, `mesano_ref` ASC "

                objAtualizaBancoDados.QUERY_NAME = sSQLQl
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then
                    mfgDados.Redraw = False
                    ' For Each reads dt.Rows once when the loop starts, so ValidaReavisos can
                    ' replace the dt field inside the loop without changing the rows being
                    ' enumerated.
                    For Each row As DataRow In dt.Rows
                        ' NULLs are replaced by fixed defaults before formatting, and ta is
                        ' upper-cased. Zone, book and account are zero-padded to 3, 2 and 6
                        ' digits, so numeric values 7, 3 and 1234 give the identification
                        ' "007.03.001234". PopulaTabelaTemp splits that fixed layout back apart.
                        strRota = UCase(IIf(IsDBNull(row("ta")), "01B100", row("ta")))
                        intUnidade = IIf(IsDBNull(row("unid_id")), 0, row("unid_id"))
                        intRegnum = IIf(IsDBNull(row("regnum")), 0, row("regnum"))
                        strZona = Format(IIf(IsDBNull(row("zona")), "0", row("zona")), "000")
                        strLivro = Format(IIf(IsDBNull(row("livro")), "0", row("livro")), "00")
                        strConta = Format(IIf(IsDBNull(row("conta")), "0", row("conta")), "000000")
                        strNome = IIf(IsDBNull(row("nome")), "", row("nome"))
                        ' The "1900-01-01" text default is converted implicitly to Date when it is
                        ' assigned to the Date variable.
                        dtDataVenc = IIf(IsDBNull(row("datavenc")), "1900-01-01", row("datavenc"))
                        dtPrazoReaviso = IIf(IsDBNull(row("prazoreav")), "1900-01-01", row("prazoreav"))
                        strEndereco = IIf(IsDBNull(row("endereco")), "", row("endereco"))
                        intConsId = IIf(IsDBNull(row("cons_id")), 0, row("cons_id"))
                        dblValor = IIf(IsDBNull(row("valor")), 0, row("valor"))
                        strMedidor = IIf(IsDBNull(row("medidor")), "", row("medidor"))
                        intNrEntrega = IIf(IsDBNull(row("impressao")), 0, row("impressao"))
                        intCodgrafica = IIf(IsDBNull(row("grafica")), 0, row("grafica"))
                        ' A name gains a trailing "*" when grafica or impressao equals 1. The mark
                        ' is shown in the grid and is also copied into the report's NOME through
                        ' PopulaTabelaTemp.
                        If intCodgrafica = 1 Or intNrEntrega = 1 Then
                            strNome = strNome & "*"
                        End If
                        ' The unit's route is padded to 8 digits for the visible Rota column,
                        ' while the upper-cased ta value goes to hidden column 8.
                        sAuxRota = Format$(IIf(IsDBNull(row("rota_uc")), "0", row("rota_uc")), "00000000")
                        strFase = IIf(IsDBNull(row("fase")), "M", row("fase"))
                        strClasse = Format$(IIf(IsDBNull(row("codclas")), "0", row("codclas")), "0000")
                        strSituacao = IIf(IsDBNull(row("situacao_uc")), "L", row("situacao_uc"))
                        strApSaude = IIf(IsDBNull(row("ap_saude_uc")), "N", row("ap_saude_uc"))
                        strAgencia = IIf(IsDBNull(row("agencia")), "", row("agencia"))
                        strContaCorrente = Trim(IIf(IsDBNull(row("conta_corrente")), "", row("conta_corrente")))
                        intAnoMesRef = IIf(IsDBNull(row("mesano_ref")), 0, row("mesano_ref"))

                        ' With chkReavisosPraTraz checked, a row is kept only if ValidaReavisos
                        ' finds a paid invoice with a later reference month for the same consumer
                        ' and unit. Otherwise every fetched row is kept.
                        If Me.chkReavisosPraTraz.CheckState = System.Windows.Forms.CheckState.Checked Then
                            bReavAux = ValidaReavisos(intConsId, intUnidade, intAnoMesRef)
                        Else
                            bReavAux = True
                        End If

                        If bReavAux = True Then
                            With mfgDados
                                ' The grid grows by one row, and Rows - 1 is the index of that new
                                ' last row for every cell written below.
                                .Rows = .Rows + 1
                                .set_TextMatrix(.Rows - 1, 0, CStr(intRegnum))
                                .set_TextMatrix(.Rows - 1, 1, strZona + "." + strLivro + "." + strConta)
                                .set_TextMatrix(.Rows - 1, 2, sAuxRota)
                                .set_TextMatrix(.Rows - 1, 3, strNome)
                                .set_TextMatrix(.Rows - 1, 4, Format(dtDataVenc, "dd/MM"))
                                .set_TextMatrix(.Rows - 1, 5, strSituacao)
                                .set_TextMatrix(.Rows - 1, 6, strApSaude)
                                .set_TextMatrix(.Rows - 1, 7, strEndereco)
                                .set_TextMatrix(.Rows - 1, 8, strRota)
                                .set_TextMatrix(.Rows - 1, 9, strFase)
                                ' CStr uses the current culture's decimal separator.
                                ' PopulaTabelaTemp converts the text back the same way and only
                                ' swaps "," for "." when it writes SQL.
                                .set_TextMatrix(.Rows - 1, 10, CStr(dblValor))
                                .set_TextMatrix(.Rows - 1, 11, strMedidor)
                                .set_TextMatrix(.Rows - 1, 12, CStr(intConsId))
                                ' The deadline is stored as dd/MM/yyyy text. PopulaTabelaTemp
                                ' converts it back to a Date to count the days since the deadline.
                                .set_TextMatrix(.Rows - 1, 13, Format(dtPrazoReaviso, "dd/MM/yyyy"))
                                .set_TextMatrix(.Rows - 1, 14, strClasse)

                                ' Column 16 is "S" when the invoice has a non-blank current
                                ' account after Trim, and "N" otherwise.
                                If strContaCorrente <> "" Then
                                    .set_TextMatrix(.Rows - 1, 16, "S")
                                Else
                                    .set_TextMatrix(.Rows - 1, 16, "N")
                                End If
                            End With
                        End If
                    Next
                    Me.mfgDados.Redraw = True
                Else
                    ' Reached when the query returns no rows. Rows that are all dropped by
                    ' ValidaReavisos do not reach this message; they just leave the grid empty.
                    MsgBox("Não foi encontrado nenhum reaviso para o corte!", MsgBoxStyle.Information, "Mensagem do Sistema")
                End If
            Else
                MsgBox("Você precisa selecionar ao menos uma rota!", MsgBoxStyle.Information, "Mensagem do Sistema")
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "EncheGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when a paid (flgst 'P') invoice exists for the given consumer and unit with a
    ''' reference month greater than alngAnoMes and with at least one cutoff notice linked to it.
    ''' LIMIT 0, 1 fetches at most one row, because only existence matters. The query replaces the
    ''' shared dt field.
    ''' </summary>
    Private Function ValidaReavisos(ByVal alngConsId As Integer, ByVal alngUnidId As Integer, ByVal alngAnoMes As Integer) As Boolean
        Dim strSQL As String, bPossuiReav As Boolean

        Try
            bPossuiReav = False
            strSQL = ""
            strSQL = strSQL & "SELECT `nf`.`numnf`, `nf`.`mesano`, `nf`.`mesano_ref`, `nf`.`flgst` " & vbCrLf
            strSQL = strSQL & "  FROM `nf`, `concorte` " & vbCrLf
            strSQL = strSQL & " WHERE `concorte`.`numnf` = `nf`.`numnf`" & vbCrLf
            strSQL = strSQL & "   AND `concorte`.`mesano` = `nf`.`mesano`" & vbCrLf
            strSQL = strSQL & "   AND `nf`.`flgst` = 'P' " & vbCrLf
            ' The three arguments are Integers turned into text with CStr, so they are placed in
            ' the SQL unquoted.
            strSQL = strSQL & "   AND `nf`.`mesano_ref` > " & CStr(alngAnoMes) & " " & vbCrLf
            strSQL = strSQL & "   AND `nf`.`cons_id` = " & CStr(alngConsId) & " " & vbCrLf
            strSQL = strSQL & "   AND `nf`.`unid_id` = " & CStr(alngUnidId) & " " & vbCrLf
            strSQL = strSQL & " LIMIT 0, 1 "


            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    ' Assigns the same value on each pass; with LIMIT 1 there is at most one row.
                    bPossuiReav = (dt.Rows.Count > 0)
                Next
            End If
            ' If an exception reaches the Catch, this assignment is skipped and the function
            ' returns False, the Boolean default.
            ValidaReavisos = bPossuiReav
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "ValidaReavisos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Multi-table UPDATE: every notice in status 'E' or 'R' whose invoice (same numnf and mesano)
    ''' has flgst 'P' is set to status 'P' and gets the invoice's payment date. Notices in 'C' are
    ''' left unchanged. Running it before EncheGrid keeps paid notices out of the grid.
    ''' </summary>
    Private Sub BaixaReavisos()
        Try
            Dim sSQL As String
            sSQL = ""
            sSQL = sSQL & "UPDATE `concorte`, `nf` " & vbCrLf
            sSQL = sSQL & "   SET `concorte`.`sit` = 'P', " & vbCrLf
            sSQL = sSQL & "       `concorte`.`datapag` = `nf`.`datapag` " & vbCrLf
            sSQL = sSQL & " WHERE `concorte`.`numnf` = `nf`.`numnf` " & vbCrLf
            ' Each piece begins with spaces, so the pieces joined here without vbCrLf still leave
            ' whitespace between the clauses.
            sSQL = sSQL & "   AND `concorte`.`mesano` = `nf`.`mesano` "
            sSQL = sSQL & "   AND `nf`.`flgst` = 'P' "
            sSQL = sSQL & "   AND `concorte`.`sit` IN('E','R') "
            objExecAtualizaBancoDados.QUERY_NAME = sSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "BaixaReavisos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables the processing controls together around long operations. The two print
    ''' buttons are turned on only when the grid has at least one data row (Rows &gt; 1); disabling
    ''' always turns them off.
    ''' </summary>
    Private Sub LigDes(ByVal ablnAux As Boolean)
        Try
            cmdProcessar.Enabled = ablnAux
            cmdFechar.Enabled = ablnAux
            DTPPrazoReaviso.Enabled = ablnAux
            chkSemNaoEntregues.Enabled = ablnAux
            chkGrupoA.Enabled = ablnAux
            chkGrupoB.Enabled = ablnAux
            chkReavisosPraTraz.Enabled = ablnAux
            cmdImprimirAvisoCorte.Enabled = IIf(mfgDados.Rows > 1, ablnAux, False)
            cmdImprimir.Enabled = IIf(mfgDados.Rows > 1, ablnAux, False)
            ' When enabling, all three health-device options are switched back on and whichever
            ' one is checked is checked again; when disabling, all three are switched off.
            If ablnAux Then
                If Me.opbTodosApSaude.Checked Then
                    Me.opbComApSaude.Enabled = ablnAux
                    Me.opbSemApSaude.Enabled = ablnAux
                    Me.opbTodosApSaude.Enabled = ablnAux
                    Me.opbTodosApSaude.Checked = True
                ElseIf Me.opbComApSaude.Checked Then
                    Me.opbTodosApSaude.Enabled = ablnAux
                    Me.opbComApSaude.Enabled = ablnAux
                    Me.opbSemApSaude.Enabled = ablnAux
                    Me.opbComApSaude.Checked = True
                ElseIf Me.opbSemApSaude.Checked Then
                    Me.opbTodosApSaude.Enabled = ablnAux
                    Me.opbComApSaude.Enabled = ablnAux
                    Me.opbSemApSaude.Enabled = ablnAux
                    Me.opbSemApSaude.Checked = True
                End If
            Else
                Me.opbTodosApSaude.Enabled = ablnAux
                Me.opbComApSaude.Enabled = ablnAux
                Me.opbSemApSaude.Enabled = ablnAux
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "LigaDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds this workstation's rows in AUX_REL_CORTES from the grid. Each grid row is looked up
    ''' by zone, book and account. If the account is new, a full row is inserted; if it already
    ''' exists, only the date range, health-device flag and value total are updated. The result is
    ''' one row per account per workstation, ready for lPrint.
    ''' </summary>
    Private Sub PopulaTabelaTemp()
        Dim sAux As String,
            sDataVenc As String,
            sZona As String,
            sLivro As String,
            sConta As String,
            sRota As String,
            sSituacao As String,
            sNome As String,
            sEndereco As String,
            sRota_fatur As String,
            sFase As String,
            dblValor As Double,
            sVenc As String,
            dtPrazoReav As Date,
            sMedidor As String,
            iCons_Id As Integer,
            nCodClas As String,
            sApSaude As String
        Dim lngI As Short
        Try
            ' Clears only rows tagged with this computer's name, so other workstations' rows in
            ' the shared table are left alone. The name sits in double quotes, which MySQL reads
            ' as a string literal.
            sAux = "DELETE FROM AUX_REL_CORTES WHERE NM_USUARIO = """ & My.Computer.Name & """"
            objExecAtualizaBancoDados.QUERY_NAME = sAux
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            With mfgDados
                For lngI = 1 To .Rows - 1
                    ' Splits the fixed "zzz.ll.cccccc" identification: the first 3 characters are
                    ' the zone, 2 characters from position 5 are the book, and the last 6 are the
                    ' account; "007.03.001234" gives "007", "03" and "001234".
                    sZona = Strings.Left(.get_TextMatrix(lngI, 1), 3)
                    sLivro = Mid(.get_TextMatrix(lngI, 1), 5, 2)
                    sConta = Strings.Right(.get_TextMatrix(lngI, 1), 6)
                    sRota = .get_TextMatrix(lngI, 2)
                    sNome = .get_TextMatrix(lngI, 3)
                    sVenc = .get_TextMatrix(lngI, 4)
                    sSituacao = .get_TextMatrix(lngI, 5)
                    sApSaude = .get_TextMatrix(lngI, 6)
                    sEndereco = .get_TextMatrix(lngI, 7)
                    sRota_fatur = .get_TextMatrix(lngI, 8)
                    sFase = .get_TextMatrix(lngI, 9)
                    ' The grid text is converted implicitly to Double and Date using the current
                    ' culture, the same culture EncheGrid used to write it.
                    dblValor = .get_TextMatrix(lngI, 10)
                    sMedidor = .get_TextMatrix(lngI, 11)
                    iCons_Id = .get_TextMatrix(lngI, 12)
                    dtPrazoReav = .get_TextMatrix(lngI, 13)
                    nCodClas = .get_TextMatrix(lngI, 14)

                    sAux = ""
                    sAux = sAux & "SELECT `AUX_REL_CORTES`.`datavenc`, " & vbCrLf
                    sAux = sAux & "       `AUX_REL_CORTES`.`valor` " & vbCrLf
                    sAux = sAux & "  FROM `AUX_REL_CORTES` " & vbCrLf
                    sAux = sAux & " WHERE `AUX_REL_CORTES`.`zona` = """ & SqlTexto(sZona) & """ " + vbCrLf
                    sAux = sAux & "   AND `AUX_REL_CORTES`.`livro` = """ & SqlTexto(sLivro) & """ " + vbCrLf
                    sAux = sAux & "   AND `AUX_REL_CORTES`.`conta` = """ & SqlTexto(sConta) & """ " + vbCrLf
                    sAux = sAux & "   AND `AUX_REL_CORTES`.`nm_usuario` = """ & My.Computer.Name & """ "
                    objAtualizaBancoDados.QUERY_NAME = sAux
                    dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    ' Merge branch: the account already has a row for this workstation, so its
                    ' stored due date and value are combined with this grid row.
                    If dt.Rows.Count > 0 Then
                        For Each drW As DataRow In dt.Rows
                            sDataVenc = IIf(IsDBNull(drW("datavenc")), "", drW("datavenc"))
                            ' Keeps the first five characters of the stored text, which is the
                            ' first dd/MM, and appends this row's due date. A stored "D1" becomes
                            ' "D1 a D2", and a third row D3 then gives "D1 a D3".
                            sDataVenc = Strings.Left(sDataVenc, 5) + " a " + sVenc
                            ' Val reads the stored value with "." as the decimal point, matching
                            ' the "." written by the UPDATE and INSERT. A grid value of 20 plus a
                            ' stored "10.5" gives 30.5.
                            dblValor += Val(CStr(IIf(IsDBNull(drW("valor")), "0", drW("valor"))))
                        Next

                        sAux = ""
                        sAux = sAux & "UPDATE `AUX_REL_CORTES` SET " & vbCrLf
                        sAux = sAux & "       `datavenc` = '" & SqlTexto(sDataVenc) & "', " + vbCrLf
                        ' The health-device flag is overwritten by the latest row for the account:
                        ' 0 when that row's value is "N", otherwise 1.
                        sAux = sAux & "       `ap_saude`   =  " & IIf(sApSaude = "N", 0, 1) & ", "
                        ' The total is written as text with "." as the decimal separator, whatever
                        ' the culture's separator is.
                        sAux = sAux & "       `valor`    = '" & Replace(dblValor, ",", ".") & "' " + vbCrLf
                        sAux = sAux & "WHERE `AUX_REL_CORTES`.`zona`       = '" & SqlTexto(sZona) & "' " + vbCrLf
                        sAux = sAux & "  AND `AUX_REL_CORTES`.`livro`      = '" & SqlTexto(sLivro) & "' " + vbCrLf
                        sAux = sAux & "  AND `AUX_REL_CORTES`.`conta`      = '" & SqlTexto(sConta) & "' " + vbCrLf
                        sAux = sAux & "  AND `AUX_REL_CORTES`.`nm_usuario` = """ & My.Computer.Name & """ "

                        objExecAtualizaBancoDados.QUERY_NAME = sAux
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    Else
                        ' Insert branch: the first grid row of an account supplies every column,
                        ' and later merges keep them all except the due date, value and
                        ' health-device flag.
                        sAux = ""
                        sAux = sAux & "INSERT INTO `AUX_REL_CORTES` SET " & vbCrLf
                        sAux = sAux & "            `nm_usuario` = """ & My.Computer.Name & """, " & vbCrLf
                        sAux = sAux & "            `zona`       = '" & SqlTexto(sZona) & "', " + vbCrLf
                        sAux = sAux & "            `livro`      = '" & SqlTexto(sLivro) & "', " + vbCrLf
                        sAux = sAux & "            `conta`      = '" & SqlTexto(sConta) & "', " + vbCrLf
                        sAux = sAux & "            `rota`       = '" & SqlTexto(sRota) & "', " + vbCrLf
                        sAux = sAux & "            `sit`        = '" & SqlTexto(sSituacao) & "', " + vbCrLf
                        sAux = sAux & "            `nome`       = """ & SqlTexto(sNome) & """, " + vbCrLf
                        sAux = sAux & "            `endereco`   = """ & SqlTexto(sEndereco) & """, " + vbCrLf
                        sAux = sAux & "            `ta`         = '" & SqlTexto(sRota_fatur) & "', " + vbCrLf
                        sAux = sAux & "            `fase`       = '" & SqlTexto(sFase) & "', " + vbCrLf
                        sAux = sAux & "            `valor`      = " & Replace(dblValor, ",", ".") & ", " + vbCrLf
                        sAux = sAux & "            `datavenc`   = '" & SqlTexto(sVenc) & "', " + vbCrLf
                        ' The day count is now minus the deadline, both as OLE Automation dates,
                        ' rounded by CLng to the nearest whole number; 10.75 days gives 11. It is
                        ' written only on insert, so a merged account keeps the value from its
                        ' first grid row.
                        sAux = sAux & "          `diasPrazoVenc`= '" & CStr(CLng(Date.Now.ToOADate() - dtPrazoReav.ToOADate())) & "', " + vbCrLf
                        sAux = sAux & "            `medidor`    = '" & SqlTexto(sMedidor) & "', " + vbCrLf
                        sAux = sAux & "            `ap_saude`   = '" & IIf(sApSaude = "N", 0, 1) & "', " & vbCrLf
                        sAux = sAux & "            `cons_id`    = " & CStr(iCons_Id) & ", " + vbCrLf
                        sAux = sAux & "            `classe`     = '" & SqlTexto(nCodClas) & "' " + vbCrLf

                        objExecAtualizaBancoDados.QUERY_NAME = sAux
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    End If
                Next
            End With


        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "PopulaTabelaTemp", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Gives this workstation's rows a print order in ordimp. Rows are read sorted by the 3rd and
    ''' 4th characters of rota; the first half gets odd numbers 1, 3, 5 and so on, and the rest get
    ''' even numbers from 2. With 5 rows, NRegInf is 2 and the orders are 1, 3, 2, 4, 6, so sorting
    ''' by ordimp alternates rows from the two halves.
    ''' </summary>
    Private Sub AjustaOrdem()
        Dim sSQL As String
        Dim i As Short
        Dim NRegSup As Short
        Dim NRegInf As Short
        Dim nTotReg As Short
        Dim nOrdemAux As Short
        Dim nLinha As Short
        Try

            sSQL = ""
            sSQL = sSQL & "  SELECT * "
            sSQL = sSQL & "    FROM `AUX_REL_CORTES` "
            sSQL = sSQL & "   WHERE `AUX_REL_CORTES`.`nm_usuario` = """ & My.Computer.Name & """ "
            ' RIGHT(LEFT(rota, 4), 2) takes characters 3 and 4, so a rota of "01234567" sorts by
            ' "23".
            sSQL = sSQL & "ORDER BY RIGHT(LEFT(`rota`, 4), 2) ASC"

            objAtualizaBancoDados.QUERY_NAME = sSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                nTotReg = dt.Rows.Count()
                i = 1
                NRegInf = nTotReg \ 2
                NRegSup = NRegInf + 1
                nOrdemAux = i
                nLinha = i
                For Each row As DataRow In dt.Rows
                    If nLinha = NRegSup Then
                        ' On reaching the first row of the second half, the counter restarts at 2
                        ' so that half receives even numbers.
                        nOrdemAux = 2
                    End If

                    sSQL = "UPDATE AUX_REL_CORTES SET " & "ordimp = " & CStr(nOrdemAux) & " " &
                            "  WHERE zona = """ & SqlTexto(row.Item("zona").ToString()) & """ " &
                            "     AND livro = """ & SqlTexto(row.Item("livro").ToString()) & """ " &
                            "     AND conta = """ & SqlTexto(row.Item("conta").ToString()) & """ " &
                            "     AND nm_usuario = """ & My.Computer.Name & """ "

                    objExecAtualizaBancoDados.QUERY_NAME = sSQL
                    repositorioAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    nLinha += 1
                    nOrdemAux += 2
                Next
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "AjustaOrdem", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Double-click removes the selected data row after confirmation. RowSel &gt; 0 keeps the
    ''' header row safe. When only one data row remains (Rows = 2), the grid is cut back to its
    ''' header by setting Rows = 1 instead of calling RemoveItem. Removed rows are left out of the
    ''' next print because printing rebuilds the work table from the grid.
    ''' </summary>
    Private Sub mfgDados_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mfgDados.DblClick
        Try
            If MsgBox("Confirma remover o item selecionado?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Mensagem do Sistema") = MsgBoxResult.Yes Then
                With mfgDados
                    If .RowSel > 0 Then
                        If .Rows > 2 Then
                            .RemoveItem(.RowSel)
                        Else
                            .Rows = 1
                        End If
                    End If
                End With
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "mfgDados_DblClick", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies this workstation's AUX_REL_CORTES rows into an in-memory table named REL_CORTES, adds
    ''' the company logo bytes to each row, binds the table to the chosen report and shows it in the
    ''' report viewer. Callers must pass one of the two report names, because the dataset is built
    ''' only for those names.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        Try

            Dim pathReport As New ReportDocument()
            Dim dtTable As DataTable
            Dim dtTable_aux2 As DataTable
            Dim ds_aux2 As DataSet
            Dim sSQL As String

            If vNomeRPT = "rptRelAvisoCortePRITAVEX" Or vNomeRPT = "rptAvisoCortePRITAVEX" Then
                dtTable_aux2 = New DataTable
                dtTable_aux2.Columns.Add("NM_USUARIO", GetType(System.String))
                dtTable_aux2.Columns.Add("ZONA", GetType(System.String))
                dtTable_aux2.Columns.Add("LIVRO", GetType(System.String))
                dtTable_aux2.Columns.Add("CONTA", GetType(System.String))
                dtTable_aux2.Columns.Add("ROTA", GetType(System.String))
                dtTable_aux2.Columns.Add("SIT", GetType(System.String))
                dtTable_aux2.Columns.Add("NOME", GetType(System.String))
                dtTable_aux2.Columns.Add("ENDERECO", GetType(System.String))
                dtTable_aux2.Columns.Add("TA", GetType(System.String))
                dtTable_aux2.Columns.Add("FASE", GetType(System.String))
                dtTable_aux2.Columns.Add("VALOR", GetType(System.String))
                dtTable_aux2.Columns.Add("DATAVENC", GetType(System.String))
                dtTable_aux2.Columns.Add("MEDIDOR", GetType(System.String))
                dtTable_aux2.Columns.Add("CONS_ID", GetType(System.String))
                dtTable_aux2.Columns.Add("CLASSE", GetType(System.String))
                dtTable_aux2.Columns.Add("ORDIMP", GetType(System.String))
                dtTable_aux2.Columns.Add("DIASPRAZOVENC", GetType(System.String))
                dtTable_aux2.Columns.Add("AP_SAUDE", GetType(System.String))
                ' Every column is text except IMAGEM, which holds raw bytes for the logo.
                dtTable_aux2.Columns.Add("IMAGEM", GetType(Byte()))

                ds_aux2 = New DataSet
                sSQL = ""
                sSQL = "SELECT * FROM AUX_REL_CORTES WHERE NM_USUARIO = '" & My.Computer.Name & "'"
                objAtualizaBancoDados.QUERY_NAME = sSQL
                dtTable = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dtTable.Rows.Count > 0 Then
                    For Each drow As DataRow In dtTable.Rows
                        ' Values are passed in the same order the columns were added above, and
                        ' the same Limagem array is placed in every row.
                        dtTable_aux2.Rows.Add(drow("NM_USUARIO"), drow("ZONA"), drow("LIVRO"), drow("CONTA"), drow("ROTA"), drow("SIT"), drow("NOME"), drow("ENDERECO"), drow("TA"), drow("FASE"), drow("VALOR"), drow("DATAVENC"), drow("MEDIDOR"), drow("CONS_ID"), drow("CLASSE"), drow("ORDIMP"), drow("DIASPRAZOVENC"), drow("AP_SAUDE"), Limagem)
                    Next
                End If

                ds_aux2.Tables.Add(dtTable_aux2)
                ds_aux2.Tables(0).TableName = "REL_CORTES"

            End If

            ' An empty work table ends here with a message, so no report is opened.
            If ds_aux2.Tables(0).Rows.Count = 0 Then

                MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If vNomeRPT = "rptRelAvisoCortePRITAVEX" Then
                pathReport = New rptRelAvisoCortePRITAVEX
            ElseIf vNomeRPT = "rptAvisoCortePRITAVEX" Then
                pathReport = New rptAvisoCortePRITAVEX
            End If

            pathReport.SetDataSource(ds_aux2)

            If vNomeRPT = "rptRelAvisoCortePRITAVEX" Then
                ' The listing report receives the deadline picker's value as text; the notice
                ' report receives the company name loaded by sDadosEmpresa.
                pathReport.SetParameterValue("PrazoReaviso", Format(Me.DTPPrazoReaviso.Value, "dd/mm/yyyy"))
            ElseIf vNomeRPT = "rptAvisoCortePRITAVEX" Then
                pathReport.SetParameterValue("nomeempresa", sNomeEmpresa)
            End If
            frmViewRelatorios.rpt = pathReport
            frmViewRelatorios.CRViewer.Zoom(100)
            frmViewRelatorios.Text = "Relatório de Reaviso"
            ' ShowDialog blocks until the viewer closes, so the caller's LigDes(True) runs only
            ' after that.
            frmViewRelatorios.ShowDialog()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "Lprint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Creates AUX_REL_CORTES when missing. Every column is text, and NM_USUARIO (varchar(20)) holds
    ''' the workstation name that keeps each station's rows apart.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        Try
            Dim strSQL As String

            strSQL = ""
            ' IF NOT EXISTS lets this run on every form load without failing once the table
            ' exists. The table has no key, so the one-row-per-account rule is kept only by
            ' PopulaTabelaTemp's lookup before each insert.
            strSQL = strSQL & "CREATE TABLE IF NOT EXISTS `AUX_REL_CORTES` (" + vbCrLf
            strSQL = strSQL & "  `NM_USUARIO`           varchar(20) DEFAULT NULL, " + vbCrLf
            strSQL = strSQL & "  `ZONA`                 varchar(10) DEFAULT NULL, " + vbCrLf
            strSQL = strSQL & "  `LIVRO`                varchar(10) DEFAULT NULL,  " + vbCrLf
            strSQL = strSQL & "  `CONTA`                varchar(10) DEFAULT NULL,  " + vbCrLf
            strSQL = strSQL & "  `ROTA`                 varchar(10) DEFAULT NULL, " + vbCrLf
            strSQL = strSQL & "  `SIT`                  varchar(10) DEFAULT NULL, " + vbCrLf
            strSQL = strSQL & "  `NOME`                 varchar(100) DEFAULT NULL, " + vbCrLf
            strSQL = strSQL & "  `ENDERECO`             varchar(100) DEFAULT NULL, " + vbCrLf
            strSQL = strSQL & "  `TA`                   varchar(10) DEFAULT NULL, " + vbCrLf
            strSQL = strSQL & "  `FASE`                 varchar(10) DEFAULT NULL,  " + vbCrLf
            strSQL = strSQL & "  `VALOR`                varchar(10) DEFAULT NULL,  " + vbCrLf
            strSQL = strSQL & "  `DATAVENC`             varchar(20) DEFAULT NULL, " + vbCrLf
            strSQL = strSQL & "  `MEDIDOR`              varchar(20) DEFAULT NULL, " + vbCrLf
            strSQL = strSQL & "  `CONS_ID`              varchar(10) DEFAULT NULL,  " + vbCrLf
            strSQL = strSQL & "  `CLASSE`               varchar(10) DEFAULT NULL,  " + vbCrLf
            strSQL = strSQL & "  `ORDIMP`               varchar(10) DEFAULT NULL, " + vbCrLf
            strSQL = strSQL & "  `DIASPRAZOVENC`        varchar(10) DEFAULT NULL, " + vbCrLf
            strSQL = strSQL & "  `AP_SAUDE`             varchar(30) DEFAULT NULL) "
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "sCriaTabelaAuxiliar", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checking this box first clears the two preset boxes and then checks every bank. Clearing a
    ''' checked preset raises its handler, which unchecks all banks, so the check-all loop has to
    ''' come after those assignments. Unchecking this box unchecks every bank.
    ''' </summary>
    Private Sub chkbancos_CheckStateChanged(sender As Object, e As EventArgs) Handles chkbancos.CheckStateChanged
        Dim intAux As Short

        Try
            With chkbancos
                If .Checked Then
                    chkdebitos.Checked = False
                    chkarrecadacao.Checked = False

                    For intAux = 0 To lsvBancos.Items.Count - 1
                        lsvBancos.Items.Item(intAux).Checked = True
                    Next intAux

                ElseIf Not .Checked Then
                    For intAux = 0 To lsvBancos.Items.Count - 1
                        lsvBancos.Items.Item(intAux).Checked = False
                    Next intAux
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "chkbancos_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks or unchecks every route. Each change raises lvsRotas_ItemCheck for that item.
    ''' </summary>
    Private Sub chkRotas_CheckStateChanged(sender As Object, e As EventArgs) Handles chkRotas.CheckStateChanged
        Dim intAux As Short

        Try
            With chkRotas
                If .Checked Then
                    For intAux = 0 To lvsRotas.Items.Count - 1
                        lvsRotas.Items.Item(intAux).Checked = True
                    Next intAux
                ElseIf Not .Checked Then
                    For intAux = 0 To lvsRotas.Items.Count - 1
                        lvsRotas.Items.Item(intAux).Checked = False
                    Next intAux
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "chkRotas_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the other two boxes, whose handlers may uncheck all banks, then checks only banks
    ''' whose Tipo subitem is "N" and unchecks the rest. Unlike the presets in lsvBancos_ItemCheck,
    ''' this loop starts at index 0. Unchecking this box unchecks every bank.
    ''' </summary>
    Private Sub chkarrecadacao_CheckStateChanged(sender As Object, e As EventArgs) Handles chkarrecadacao.CheckStateChanged
        Dim intAux As Short

        Try
            With chkarrecadacao
                If .Checked Then
                    chkdebitos.Checked = False
                    chkbancos.Checked = False

                    For intAux = 0 To lsvBancos.Items.Count - 1
                        If lsvBancos.Items.Item(intAux).SubItems(2).Text = "N" Then
                            lsvBancos.Items.Item(intAux).Checked = True
                        Else
                            lsvBancos.Items.Item(intAux).Checked = False

                        End If
                    Next intAux

                ElseIf Not .Checked Then
                    For intAux = 0 To lsvBancos.Items.Count - 1
                        lsvBancos.Items.Item(intAux).Checked = False
                    Next intAux
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "chkarrecadacao_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as chkarrecadacao, selecting banks whose Tipo subitem is "D".
    ''' </summary>
    Private Sub chkdebitos_CheckStateChanged(sender As Object, e As EventArgs) Handles chkdebitos.CheckStateChanged
        Dim intAux As Short

        Try
            With chkdebitos
                If .Checked Then
                    chkarrecadacao.Checked = False
                    chkbancos.Checked = False

                    For intAux = 0 To lsvBancos.Items.Count - 1
                        If lsvBancos.Items.Item(intAux).SubItems(2).Text = "D" Then
                            lsvBancos.Items.Item(intAux).Checked = True
                        Else
                            lsvBancos.Items.Item(intAux).Checked = False

                        End If
                    Next intAux

                ElseIf Not .Checked Then
                    For intAux = 0 To lsvBancos.Items.Count - 1
                        lsvBancos.Items.Item(intAux).Checked = False
                    Next intAux
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "chkdebitos_CheckStateChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Clears this workstation's rows from the work table when the form closes.
    ''' </summary>
    Private Sub frmCortes_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            Dim strSQL As String

            strSQL = ""
            ' Deletes by the same computer name that PopulaTabelaTemp and lPrint use, so other
            ' workstations' rows stay untouched.
            strSQL = "DELETE FROM `AUX_REL_CORTES` WHERE `NM_USUARIO` = """ & My.Computer.Name & """"
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "frmCortes_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
