' Moves meter readings between the billing database and a handheld reader through a staging table,
' in the direction chosen in cboLeituras. Sending builds a route filter from the checked items of
' lsvRotas, empties the staging table, reads billing units filtered by due day and situation,
' skips units outside the checked routes and writes one staging record per remaining unit with its
' previous reading and average consumption. Receiving reads the staging records back, runs the
' monthly-reading delete with their route list, and inserts one monthly reading per record whose
' consumer and unit ids resolve. It then offers a report of readings that came back as zero. The
' controls carry the shared state: the month in txtMesAno, the reading date in dtpLeitura and the
' route checks in lsvRotas. The event handlers and the two transfer routines show one generic
' error box, while the other helpers swallow exceptions silently or return False.
Imports CrystalDecisions.CrystalReports.Engine
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Friend Class frmPalm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Holds the answer to the "emit report?" prompt in RecebeLeituras; the DialogResult is stored
	''' as a Short and compared back against DialogResult.Yes.
	''' </summary>
	Dim vResp As Short

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	''' <summary>
	''' Fills the due-day combo and the route list before choosing the first operation, so both are
	''' populated when the rest of the form starts reacting to the selection.
	''' </summary>
	Private Sub frmPalm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			PreencheCombobox()

			PreencherRotas()

			' Setting the index raises SelectedIndexChanged when the index actually changes, which
			' enables or disables the route list and, for "Receber", reads txtMesAno.
			cboLeituras.SelectedIndex = 0

            ' Today's date is re-formatted as a two-digit month and four-digit year, for example
            ' "03/2024", which is the shape the receive branch and EnviaLeituras expect in this
            ' box.
            txtMesAno.Text = Microsoft.VisualBasic.Compatibility.VB6.Format(Date.Now.ToShortDateString, "mm/yyyy")

            lblDiaVcto.Visible = True
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
	End Sub


	''' <summary>
	''' Receiving works on whatever is already in the staging table, so the route list is locked and
	''' only the reading date matters; any other operation unlocks the routes.
	''' </summary>
	Private Sub cboLeituras_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cboLeituras.SelectedIndexChanged
		Try
			If cboLeituras.Text = "Receber" Then
				dtpLeitura.Enabled = True
				' Prefixes day 1 to the month/year text, so "03/2024" becomes "01/03/2024"; CDate
				' parses it with the current culture's date order, and text that cannot be parsed
				' lands in the catch below.
				dtpLeitura.Value = CDate("01/" & txtMesAno.Text)
				lsvRotas.Enabled = False
			Else
				lsvRotas.Enabled = True
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Keeps item 0 ("Todas as rotas") acting as a select-all switch over the plain route items,
	''' which PreencherRotas always places first.
	''' </summary>
	Private Sub lsvRotas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvRotas.Click
        Try
            If lsvRotas.Items.Count > 0 Then
                ' Clicking the header item flips every item, the header included, to the opposite
                ' of the header's current check state.
                If lsvRotas.FocusedItem.Text.ToString = "Todas as rotas" Then

                    If lsvRotas.FocusedItem.Checked = True Then

                        CheckAllListView(Me.lsvRotas, False)
                    ElseIf lsvRotas.FocusedItem.Checked = False Then

                        CheckAllListView(Me.lsvRotas, True)
                    End If
                Else

                    ' Clicking a single route toggles it and always clears the header, because the
                    ' selection is no longer guaranteed to be "all routes".
                    If lsvRotas.FocusedItem.Checked = False Then

                        lsvRotas.Items.Item(0).Checked = False

                        lsvRotas.FocusedItem.Checked = True
                    Else

                        lsvRotas.Items.Item(0).Checked = False

                        lsvRotas.FocusedItem.Checked = False
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Selects the whole text on entry so typing replaces the previous month instead of appending
	''' to it.
	''' </summary>
	Private Sub txtMesAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Enter
		Try
			txtMesAno.SelectionStart = 0
			txtMesAno.SelectionLength = Len(txtMesAno.Text)
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub txtMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Leave
		Try
			' The box is rewritten with FormataData's result on leaving it, so later code that
			' parses txtMesAno sees that formatted text rather than the raw keystrokes.
			txtMesAno.Text = FormataData(txtMesAno, 1)
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
		Try
			'ENVIAR
			If Trim(cboLeituras.Text) = "Enviar" Then
				EnviaLeituras()
				'RECEBER
			Else
				RecebeLeituras()
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub btFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btFechar.Click
		Try
			lClose()
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub


    ''' <summary>
    ''' Closes the form and ignores any exception raised while closing.
    ''' </summary>
    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

	''' <summary>
	''' The combo is cleared first so reloading does not duplicate entries; EnviaLeituras treats
	''' index 0 of this combo as "no due-day filter" and only filters when a later entry is chosen.
	''' </summary>
	Private Sub PreencheCombobox()
		Try
			cbxDiaVencU.Items.Clear()

			Call PreencherDatasVencimento(cbxDiaVencU)

		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Rebuilds lsvRotas as a header item followed by one four-digit route entry per row returned
	''' for the listed situations; on an exception the list stays empty or partially filled.
	''' </summary>
	Private Sub PreencherRotas()

		Dim objEntidade As New entidadeUCFaturamento
		Dim objRepositorio As New repositorioUCFaturamento
		Dim objCursor As Object
		Dim lstrRota As String

		Try
			lsvRotas.Items.Clear()

			' The situation criterion is passed as an already quoted, comma-separated list of
			' codes rather than a single value.
			objEntidade.SITUACAO = "'L','C','D','I'"

            'Busca uma coleção de entidades de acordo com o
            'valor preenchido/selecionado em [ENTIDADE]. Passando 
            'nothing retornará todos os objetos da "tabela"
            objCursor = objRepositorio.SelectOthersTables_12(objEntidade)

            'Cursor com valor?
            If objCursor.Count > 0 Then

                ' The header is added only when at least one route exists, so an empty result
                ' leaves the list with no items at all, which MontaFiltroRotas treats as "nothing
                ' selected".
                lsvRotas.Items.Add("Todas as rotas")

                For Each objEntidade In objCursor
                    ' Null routes become "0"; the "0000" format pads short values, so route 12 is
                    ' shown as "0012", matching the four-character prefix EnviaLeituras compares
                    ' against.
                    lstrRota = Microsoft.VisualBasic.Compatibility.VB6.Format(IIf(IsDBNull(objEntidade.ROTA), "0", objEntidade.ROTA), "0000")

                    lsvRotas.Items.Add(lstrRota)
                Next
            End If

		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Builds the route clause from the checked routes, for example routes "0012" and "0034"
	''' checked give " AND LEFT(rota,4) IN ("0012","0034") ". An empty result means no route was
	''' checked, and EnviaLeituras stops on that.
	''' </summary>
	Private Function MontaFiltroRotas() As String

		Dim lintCont As Short
		Dim lvList As System.Windows.Forms.ListView
		Dim lstrSQL As String

		Try
			lstrSQL = ""

			lvList = lsvRotas

			With lvList
				If .Items.Count > 0 Then
					' Starts at index 1 to skip the "Todas as rotas" header, so checking only the
					' header produces no filter.
					For lintCont = 1 To .Items.Count - 1
						If .Items(lintCont).Checked = True Then
							' Each route is wrapped in double quotes and followed by a comma; the
							' quotes also let EnviaLeituras find an exact route with InStr instead
							' of matching part of a longer code.
							lstrSQL = lstrSQL & """" & .Items(lintCont).Text & ""","
						End If
					Next

					If Len(Trim(lstrSQL)) > 0 Then
						' Drops the trailing comma and wraps the list in parentheses.
						lstrSQL = " (" & Microsoft.VisualBasic.Left(lstrSQL, Len(lstrSQL) - 1) & ") "
					End If

					If Len(Trim(lstrSQL)) > 0 Then
						lstrSQL = " AND LEFT(rota,4) IN " & lstrSQL & " "
					End If
				End If
			End With

			' If an exception occurs before this line, the function returns Nothing, which Len
			' treats as length zero, the same as no route selected.
			MontaFiltroRotas = lstrSQL
		Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' Looks up an occurrence code and returns its MEDIA flag, taking the value from the last
    ''' matching row; with no match, a null MEDIA or an exception the result is 0.
    ''' </summary>
    Private Function isMedia(ByVal astrOcorrencia As String) As Short
        Dim CursorOcorrencia As Object
        Dim objEntidade As New entidadeOcorrencia
        Dim objRepositorio As New repositorioOcorrencia
        Dim intMedia As Short

        Try
            objEntidade.COD = Trim(astrOcorrencia)

            CursorOcorrencia = objRepositorio.Select_2(objEntidade)

            If CursorOcorrencia.Count > 0 Then
                For Each objEntidade In CursorOcorrencia
                    intMedia = IIf(IsDBNull(objEntidade.MEDIA), 0, objEntidade.MEDIA)
                Next

                isMedia = intMedia
            Else
                ' This branch only resets the local variable; the function result keeps its
                ' default of 0.
                intMedia = 0
            End If


        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Averages the twelve stored monthly consumptions of one unit, identified by zona, livro and
    ''' conta, ignoring months that are null.
    ''' </summary>
    Private Function MontaMedias(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String) As Double
        Dim CursorConsumo As Object

        Dim objEntidade As New entidadeConsumos
        Dim objRepositorio As New repositorioConsumos
        Dim vMedia(11) As Double
        Dim vMedia_Aux(11) As Double
        Dim dblMedia As Double
        Dim intCont As Integer
        Dim intContador As Short

        Try
            objEntidade.ZONA = Trim(astrZona)
            objEntidade.LIVRO = Trim(astrLivro)
            objEntidade.CONTA = Trim(astrConta)

            CursorConsumo = objRepositorio.Select_1(objEntidade)

            If CursorConsumo.Count > 0 Then
                For Each objEntidade In CursorConsumo
                    ' Null months are marked with -1 so the averaging loop can skip them; if
                    ' several rows match, only the last row's values remain.
                    vMedia(0) = IIf(IsDBNull(objEntidade.CONSUMO0), -1, objEntidade.CONSUMO0)
                    vMedia(1) = IIf(IsDBNull(objEntidade.CONSUMO1), -1, objEntidade.CONSUMO1)
                    vMedia(2) = IIf(IsDBNull(objEntidade.CONSUMO2), -1, objEntidade.CONSUMO2)
                    vMedia(3) = IIf(IsDBNull(objEntidade.CONSUMO3), -1, objEntidade.CONSUMO3)
                    vMedia(4) = IIf(IsDBNull(objEntidade.CONSUMO4), -1, objEntidade.CONSUMO4)
                    vMedia(5) = IIf(IsDBNull(objEntidade.CONSUMO5), -1, objEntidade.CONSUMO5)
                    vMedia(6) = IIf(IsDBNull(objEntidade.CONSUMO6), -1, objEntidade.CONSUMO6)
                    vMedia(7) = IIf(IsDBNull(objEntidade.CONSUMO7), -1, objEntidade.CONSUMO7)
                    vMedia(8) = IIf(IsDBNull(objEntidade.CONSUMO8), -1, objEntidade.CONSUMO8)
                    vMedia(9) = IIf(IsDBNull(objEntidade.CONSUMO9), -1, objEntidade.CONSUMO9)
                    vMedia(10) = IIf(IsDBNull(objEntidade.CONSUMO10), -1, objEntidade.CONSUMO10)
                    vMedia(11) = IIf(IsDBNull(objEntidade.CONSUMO11), -1, objEntidade.CONSUMO11)

                Next

                intCont = 0
                dblMedia = 0

                ' Only values of zero or more are summed and counted, so a negative stored
                ' consumption is excluded just like a null one. For example, 100 and 120 with ten
                ' nulls give (100 + 120) / 2 = 110.
                For intContador = 11 To 0 Step -1
                    vMedia_Aux(intContador) = vMedia(intContador)

                    If vMedia_Aux(intContador) >= 0 Then
                        dblMedia = dblMedia + vMedia_Aux(intContador)
                        intCont = intCont + 1
                    End If
                Next

                ' With no usable month the average is 0 instead of a division by zero.
                If intCont > 0 Then
                    'Calcula a média
                    dblMedia = dblMedia / intCont

                Else
                    dblMedia = 0
                End If
            End If

            ' The result passes through Arredondar with 0 as the second argument; an exception
            ' before this line leaves the function returning 0.
            MontaMedias = Arredondar(dblMedia, 0)


        Catch ex As Exception

        End Try
    End Function


	''' <summary>
	''' Resolves a unit's consumer and unit ids plus display name, address and city through the
	''' ByRef arguments, taking the values from the last matching row.
	''' </summary>
	Private Sub BuscaConsIdUnidId(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByRef alngConsId As Integer, ByRef alngUnidId As Integer, ByRef astrNome As String, ByRef astrEndereco As String, ByRef astrCidade As String)

		Dim objCursor As Object
		Dim objEntidade As New entidadeUCFaturamento
		Dim objRepositorio As New repositorioUCFaturamento
		Dim lstrNome, lstrEndereco, lstrNumero, lstrComplemento, lstrCidade As String

		Try

			objEntidade.ZONA = Trim(astrZona)
			objEntidade.LIVRO = Trim(astrLivro)
			objEntidade.CONTA = Trim(astrConta)

			objCursor = objRepositorio.Select_4(objEntidade)

			' When no row matches, the ByRef arguments are left untouched, so callers must reset
			' the ids beforehand, as RecebeLeituras does; name, address and city keep whatever the
			' caller passed in.
			If objCursor.Count > 0 Then
				For Each objEntidade In objCursor
					alngConsId = IIf(IsDBNull(objEntidade.CONS_ID), 0, objEntidade.CONS_ID)
					alngUnidId = IIf(IsDBNull(objEntidade.UNID_ID), 0, objEntidade.UNID_ID)

					lstrNome = IIf(IsDBNull(objEntidade.NOME), "", objEntidade.NOME)
					lstrEndereco = Trim(IIf(IsDBNull(objEntidade.END), "", objEntidade.END))
					lstrNumero = Trim(IIf(IsDBNull(objEntidade.NUMERO), "", objEntidade.NUMERO))
					lstrComplemento = Trim(IIf(IsDBNull(objEntidade.COMPLEMENT), "", objEntidade.COMPLEMENT))
					lstrCidade = Trim(IIf(IsDBNull(objEntidade.CIDADE), "", objEntidade.CIDADE))

					astrNome = Microsoft.VisualBasic.Left(lstrNome, 50)
					' Street, number and complement are joined with single spaces and cut to 100
					' characters; name is cut to 50 and city to 20, the widths also used when the
					' staging records are written.
					astrEndereco = Microsoft.VisualBasic.Left(lstrEndereco & " " & lstrNumero & " " & lstrComplemento, 100)
					astrCidade = Microsoft.VisualBasic.Left(lstrCidade, 20)

				Next
			End If


		Catch ex As Exception

		End Try
	End Sub


	''' <summary>
	''' Sets every item to the same check state, including the header item at index 0.
	''' </summary>
	Private Sub CheckAllListView(ByRef vlist As ListView, ByVal vCheck As Boolean)
		'******************************************************************************************
		' FUNCAO: CheckAllListView
		' ----------------------------------------------------------------------------------------
		' DESCRICAO: CHECK TODOS OS ITEM DA LISTA, PARA DESCHECK CHAME:
		' CheckAllListView ListView1, False
		' ----------------------------------------------------------------------------------------
		' PARAMETROS: vlist = LISTVIEW A SER USADO
		' vCheck = VARIAVEL DO TIPO BOLEANA
		' TRUE MARCAR TODOS
		' FALSE DESMARCAR TODOS
		'******************************************************************************************

		Dim lintcont As Integer
		Try
			For lintcont = 0 To vlist.Items.Count - 1
				vlist.Items(lintcont).Checked = vCheck
			Next

		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Fills the staging table read by the handheld, one record per billing unit in a checked
	''' route.
	''' </summary>
	Private Sub EnviaLeituras()

		Dim objEntidadeConsumiPalm As New entidadeConsumiPalm
		Dim objRepositorioConsumiPalm As New repositorioConsumiPalm
		Dim objEntidadeUCFaturamento As New entidadeUCFaturamento
		Dim objRepositorioUCFaturamento As New repositorioUCFaturamento

		Dim lstrFiltroRotas As String
		Dim lvarValor As Object
		Dim lstrMsg As String
		Dim lstrSituacao, lstrZona, lstrLivro, lstrConta, lstrRota, lstrEndereco, lstrNumero, lstrComplemento, lstrCidade, lstrMedidor, lstrMedReativo As String
		Dim lstrNome As String
		Dim dbUltLeit, dblKVARH As Double

		Try


			lblInfo.Text = " Preparando banco de dados..."

			lstrFiltroRotas = MontaFiltroRotas()

			' Nothing is deleted when no route is checked: the user is told and the routine
			' returns with the status label cleared.
			If Len(lstrFiltroRotas) = 0 Then

				MessageBox.Show("Você precisa selecionar ao menos uma rota!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
				lblInfo.Text = ""
				lblInfo.Refresh()
				Exit Sub
			Else

                ' The staging table is cleared only once at least one route was chosen.
                lDelete(objEntidadeConsumiPalm)

                ' Index 0 of the due-day combo applies no due-day filter; any later entry
                ' restricts units to that due day.
                If cbxDiaVencU.SelectedIndex > 0 Then
                    objEntidadeUCFaturamento.DIAVENC = cbxDiaVencU.Text
                End If

                Dim lstrFiltroSituacao As String = ""

                'Filtra de acordo com Desligados
                If chkDesligados.CheckState = CheckState.Unchecked Then
                    lstrFiltroSituacao = lstrFiltroSituacao & ",'D'"
                End If

                'Filtra de acordo com Cortados
                If chkCortados.CheckState = CheckState.Unchecked Then
                    lstrFiltroSituacao = lstrFiltroSituacao & ",'C'"
                End If

                'Filtra de acordo com Desativados
                If chkInativos.CheckState = CheckState.Unchecked Then
                    lstrFiltroSituacao = lstrFiltroSituacao & ",'I'"
                End If

                If Len(lstrFiltroSituacao) > 0 Then
                    objEntidadeUCFaturamento.SITUACAO = Mid(lstrFiltroSituacao, 2)
                End If

                ' The ROTA field of the criteria entity carries an ORDER BY fragment, not a route
                ' value; for the company acronym in gstrEmpresa_Sigla the units are ordered by the
                ' last six characters of the route instead of the whole route.
                If gstrEmpresa_Sigla = "PRITAVEX" Then
                    objEntidadeUCFaturamento.ROTA = "ORDER BY RIGHT(ROTA, 6) ASC "
                Else
                    objEntidadeUCFaturamento.ROTA = "ORDER BY ROTA ASC "
                End If

                lvarValor = objRepositorioUCFaturamento.Select_8(objEntidadeUCFaturamento)

				If lvarValor.Count > 0 Then

					' The progress bar is sized to every returned unit, and each pass, skipped or
					' not, advances it by one so it ends full.
					Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, lvarValor.Count, "")

					For Each objEntidadeUCFaturamento In lvarValor

                        'Pega o medidor da tabela consumidores
                        lstrMsg = "medidor"
						lstrMedidor = Trim(IIf(IsDBNull(objEntidadeUCFaturamento.NUM), "", objEntidadeUCFaturamento.NUM))

                        'Pega o medidor reativo da tabela consumidores
                        lstrMsg = "medidor reativo"
                        lstrMedReativo = Trim(IIf(IsDBNull(objEntidadeUCFaturamento.MEDKVARH), "", objEntidadeUCFaturamento.MEDKVARH))

                        lstrMsg = "situação"
                        'ATIVO, CORTADO, DESLIGADO OU DESATIVADO
                        lstrSituacao = Trim(IIf(IsDBNull(objEntidadeUCFaturamento.SITUACAO), "L", objEntidadeUCFaturamento.SITUACAO))


                        lstrMsg = "zona"
                        lstrZona = Trim(IIf(IsDBNull(objEntidadeUCFaturamento.ZONA), "", objEntidadeUCFaturamento.ZONA))

                        lstrMsg = "livro"
                        lstrLivro = Trim(IIf(IsDBNull(objEntidadeUCFaturamento.LIVRO), "", objEntidadeUCFaturamento.LIVRO))

                        lstrMsg = "conta"
                        lstrConta = Trim(IIf(IsDBNull(objEntidadeUCFaturamento.CONTA), "", objEntidadeUCFaturamento.CONTA))

                        lstrMsg = "rota"
                        lstrRota = Trim(IIf(IsDBNull(objEntidadeUCFaturamento.ROTA), "", objEntidadeUCFaturamento.ROTA))
                        ' Only the units of the routes checked in the list are exported.
                        If InStr(lstrFiltroRotas, """" & Microsoft.VisualBasic.Compatibility.VB6.Format(IIf(lstrRota = "", "0", Microsoft.VisualBasic.Left(lstrRota, 4)), "0000") & """") = 0 Then
                            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                            Continue For
                        End If

                        lstrMsg = "ultima leitura"
                        dbUltLeit = Val(IIf(IsDBNull(objEntidadeUCFaturamento.ULTLEIT), 0, objEntidadeUCFaturamento.ULTLEIT))

                        lstrMsg = "endereço"
                        lstrEndereco = Trim(IIf(IsDBNull(objEntidadeUCFaturamento.END), "", objEntidadeUCFaturamento.END))

                        lstrMsg = "número"
                        lstrNumero = Trim(IIf(IsDBNull(objEntidadeUCFaturamento.NUMERO), "", objEntidadeUCFaturamento.NUMERO))

                        lstrMsg = "complemento"
                        lstrComplemento = Trim(IIf(IsDBNull(objEntidadeUCFaturamento.COMPLEMENT), "", objEntidadeUCFaturamento.COMPLEMENT))

                        lstrMsg = "cidade"
                        lstrCidade = Trim(IIf(IsDBNull(objEntidadeUCFaturamento.CIDADE), "", objEntidadeUCFaturamento.CIDADE))

                        lstrMsg = "nome"
                        lstrNome = Trim(IIf(IsDBNull(objEntidadeUCFaturamento.NOME), "NOME INDEFINIDO", objEntidadeUCFaturamento.NOME))

                        lstrMsg = "leitura reativo"
                        dblKVARH = Val(IIf(IsDBNull(objEntidadeUCFaturamento.KVARH), 0, objEntidadeUCFaturamento.KVARH))


                        'Calcula a Media
                        Dim dblMedia As Double = MontaMedias(lstrZona, lstrLivro, lstrConta)

                        ' The same staging entity is reused for every unit, so each field written
                        ' here is overwritten on every pass; a new field must also be set each
                        ' time or it carries the previous unit's value.
                        objEntidadeConsumiPalm.UNIQUEID = 0
                        objEntidadeConsumiPalm.CATEGORY = 0
                        objEntidadeConsumiPalm.DIRTY = 0
                        objEntidadeConsumiPalm.SECRET = 0
                        objEntidadeConsumiPalm.STATUS = 0


                        'ROTA (8 CARACTERES)
                        objEntidadeConsumiPalm.ROTA = Mid(lstrRota, 1, 8)


                        'SEQ (4 Caracteres) eh a ultima parte da rota que termina em 0001
                        objEntidadeConsumiPalm.SEQ = Microsoft.VisualBasic.Compatibility.VB6.Format(Mid(lstrRota, 5, 4), "0000")

                        'ZONA LIVRO CONTA - PRA GERAR A LEITURA QUANDO RECEBIDA
                        'precisa destes 3 e das informacoes da unidade de faturamento.
                        objEntidadeConsumiPalm.ZONA = Microsoft.VisualBasic.Left(lstrZona, 3)
                        objEntidadeConsumiPalm.LIVRO = Microsoft.VisualBasic.Left(lstrLivro, 2)
                        objEntidadeConsumiPalm.CONTA = Microsoft.VisualBasic.Left(lstrConta, 6)

                        'Eh soh o setor.
                        objEntidadeConsumiPalm.SETOR = Mid(lstrRota, 1, 4)

                        'ULTIMA LEITURA
                        objEntidadeConsumiPalm.LEIT_ANT = Replace(Replace(CStr(dbUltLeit), ",", ""), ".", "")

                        'Se a situacao do consumidor for L = Ligado, entao exporta a leitura, pois se estah ligado 
                        'normalmente foi lido.
                        If lstrSituacao = "L" Then
                            If Microsoft.VisualBasic.Right(lstrMedidor, 4) = "F***" Then
                                objEntidadeConsumiPalm.LEIT_ATUAL = Replace(Replace(CStr(dbUltLeit), ",", ""), ".", "")
                            Else
                                objEntidadeConsumiPalm.LEIT_ATUAL = "0"
                            End If
                        Else
                            objEntidadeConsumiPalm.LEIT_ATUAL = " "
                        End If

                        ' A purely numeric meter number is sent as a number; anything else is sent
                        ' as text cut to 30 characters.
                        If IsNumeric(lstrMedidor) Then
                            objEntidadeConsumiPalm.MEDIDOR = CDbl(lstrMedidor)
                        Else
                            objEntidadeConsumiPalm.MEDIDOR = Microsoft.VisualBasic.Left(lstrMedidor, 30)
                        End If

                        ' Single quotes in address, city and name are escaped as \' and each value
                        ' is cut to its width before escaping, so the escaped text can be longer
                        ' than the cut.
                        objEntidadeConsumiPalm.ENDERECO = Replace(Microsoft.VisualBasic.Left(lstrEndereco & " " & lstrNumero & " " & lstrComplemento, 100), "'", "\'")
                        objEntidadeConsumiPalm.MUNICIP = Replace(Microsoft.VisualBasic.Left(lstrCidade, 20), "'", "\'")
                        ' The reading month comes from txtMesAno, reformatted as year-month with
                        ' day "-01" appended and converted to a date, so every record of a run
                        ' carries the same first-of-month date.
                        objEntidadeConsumiPalm.DATA = Convert.ToDateTime(Microsoft.VisualBasic.Compatibility.VB6.Format(txtMesAno.Text, "YYYY-MM") & "-01")


                        objEntidadeConsumiPalm.NOME = Replace(Microsoft.VisualBasic.Left(lstrNome, 50), "'", "\'")
                        ' The rounded average is converted to text and stripped of separators the
                        ' same way as the readings, so an average of 110 is sent as "110".
                        objEntidadeConsumiPalm.MEDIA = Replace(Replace(dblMedia, ",", ""), ".", "")
                        objEntidadeConsumiPalm.OCORRENC = "00"
                        objEntidadeConsumiPalm.MEDKVARH = Microsoft.VisualBasic.Left(lstrMedReativo, 11)
                        objEntidadeConsumiPalm.KVARH = Microsoft.VisualBasic.Left(Replace(Replace(dblKVARH, ",", ""), ".", ""), 10)
                        objEntidadeConsumiPalm.KVARHATUAL = 0
                        objEntidadeConsumiPalm.SITUACAO = Microsoft.VisualBasic.Left(lstrSituacao, 1)

                        ' A failed insert only makes lInsert return False; the loop carries on
                        ' with the next unit and the failure is not reported.
                        lInsert(objEntidadeConsumiPalm)

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                    Next
                End If

                ' This message is shown even when the unit query returned no rows, because the
                ' step after an empty result is the same as after a full one.
                lblInfo.Text = " Pronto! Utilize a opção ""Receber"" no Palm"
                lblInfo.Refresh()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Imports the handheld's returned readings into the monthly reading table, replacing what the
    ''' delete step removes, and counts readings that came back as zero.
    ''' </summary>
    Private Sub RecebeLeituras()
        Dim CursorConsumoXLM As Object
        Dim objEntidadeConsumiPalm As New entidadeConsumiPalm
        Dim objRepositorioConsumiPalm As New repositorioConsumiPalm
        Dim objEntidadeLeitmensal As New entidadeLeitmensal
        Dim lstrZona, lstrLivro, lstrConta, lstrMsgEnd As String
        Dim lstrRota, lstrMedidor, lstrOcorr As String
        Dim lstrSeq, lstrMedkvarh As String
        Dim lstrMsgCidade As String
        Dim lstrMsgNome As String
        Dim dblLeit_Atual, dblLeit_Ant, dblKVARH, dblKVARHATUAL As Double
        Dim intMsgConsId, intMsgUnidId As Integer
        Dim intMsgMedia, lngLeituraNaoEfet As Short
        Dim blnTeste As Boolean

        Try
            lblInfo.Text = " Atualizando tabela LeitMensal... "
            lblInfo.Refresh()

            CursorConsumoXLM = objRepositorioConsumiPalm.Select(objEntidadeConsumiPalm)

            If CursorConsumoXLM.Count > 0 Then

                lstrMsgEnd = ""
                ' Joins the routes of all staging records into one text such as " 00120001,
                ' 00120002", used only as the route criterion of the delete below.
                For Each objItemConsumiPalm As entidadeConsumiPalm In CursorConsumoXLM
                    If Trim(lstrMsgEnd) = "" Then
                        lstrMsgEnd = lstrMsgEnd & " " & IIf(IsDBNull(objItemConsumiPalm.ROTA), "", objItemConsumiPalm.ROTA)
                    Else
                        lstrMsgEnd = lstrMsgEnd & ", " & IIf(IsDBNull(objItemConsumiPalm.ROTA), "", objItemConsumiPalm.ROTA)
                    End If
                Next
            End If

            blnTeste = False
            lngLeituraNaoEfet = 0

            ' A second query over the staging table supplies the records that are actually
            ' imported; the delete and the inserts only happen when it returns rows.
            CursorConsumoXLM = objRepositorioConsumiPalm.Select_1(objEntidadeConsumiPalm)

            If CursorConsumoXLM.Count > 0 Then

                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, CursorConsumoXLM.Count, "")

                lblInfo.Text = " Apagando leituras desta rota... "
                lblInfo.Refresh()

                ' The route list is set on the monthly-reading entity just for the delete; the
                ' same entity is then reused for every insert, and ROTA is overwritten per record.
                objEntidadeLeitmensal.ROTA = lstrMsgEnd

                lDelete(objEntidadeLeitmensal)

                For Each objeCURSORConsumoXLM As entidadeConsumiPalm In CursorConsumoXLM

                    'ZONA
                    lstrZona = Trim(IIf(IsDBNull(objeCURSORConsumoXLM.ZONA), "", objeCURSORConsumoXLM.ZONA))

                    'LIVRO 
                    lstrLivro = Trim(IIf(IsDBNull(objeCURSORConsumoXLM.LIVRO), "", objeCURSORConsumoXLM.LIVRO))

                    'CONTA
                    lstrConta = Trim(IIf(IsDBNull(objeCURSORConsumoXLM.CONTA), "", objeCURSORConsumoXLM.CONTA))

                    'LEITURA_ATUAL
                    Dim lstrTrimTemp As String = Trim(IIf(IsDBNull(objeCURSORConsumoXLM.LEIT_ATUAL), 0, objeCURSORConsumoXLM.LEIT_ATUAL))
                    ' Missing or non-numeric readings become 0, and a 0 here is later counted as a
                    ' reading not taken.
                    dblLeit_Atual = CDbl(IIf(IsNumeric(lstrTrimTemp), lstrTrimTemp, 0))

                    'LEITURA_ANTERIOR
                    Dim lstrTrimTemp1 As String = Trim(IIf(IsDBNull(objeCURSORConsumoXLM.LEIT_ANT), 0, objeCURSORConsumoXLM.LEIT_ANT))
                    dblLeit_Ant = CDbl(IIf(IsNumeric(lstrTrimTemp1), lstrTrimTemp1, 0))

                    'ROTA
                    lstrRota = Trim(IIf(IsDBNull(objeCURSORConsumoXLM.ROTA), "", objeCURSORConsumoXLM.ROTA))

                    'SEQ
                    lstrSeq = Trim(IIf(IsDBNull(objeCURSORConsumoXLM.SEQ), "", objeCURSORConsumoXLM.SEQ))

                    'MEDIDOR
                    lstrMedidor = Trim(IIf(IsDBNull(objeCURSORConsumoXLM.MEDIDOR), "", objeCURSORConsumoXLM.MEDIDOR))

                    'OCORRENCIA
                    lstrOcorr = Trim(IIf(IsDBNull(objeCURSORConsumoXLM.OCORRENC), "", objeCURSORConsumoXLM.OCORRENC))

                    'MEDKVARH
                    lstrMedkvarh = Trim(IIf(IsDBNull(objeCURSORConsumoXLM.MEDKVARH), "", objeCURSORConsumoXLM.MEDKVARH))

                    'KVARH
                    Dim lstrTemp As String = Trim(IIf(IsDBNull(objeCURSORConsumoXLM.KVARH), 0, objeCURSORConsumoXLM.KVARH))
                    dblKVARH = CDbl(IIf(IsNumeric(lstrTemp), lstrTemp, 0))

                    'KVARHATUAL
                    Dim lstrTemp1 As String = Trim(IIf(IsDBNull(objeCURSORConsumoXLM.KVARHATUAL), 0, objeCURSORConsumoXLM.KVARHATUAL))
                    dblKVARHATUAL = CDbl(IIf(IsNumeric(lstrTemp1), lstrTemp1, 0))

                    intMsgConsId = 0
                    intMsgUnidId = 0
                    ' lstrMsgEnd is passed as the address output, so after this call it holds the
                    ' unit's address rather than the route list built earlier; the ids are zeroed
                    ' first because the lookup leaves them untouched when nothing matches.
                    Call BuscaConsIdUnidId(lstrZona, lstrLivro, lstrConta, intMsgConsId, intMsgUnidId, lstrMsgNome, lstrMsgEnd, lstrMsgCidade)

                    intMsgMedia = isMedia(lstrOcorr)

                    ' The zero-reading count includes records that are then skipped for lack of
                    ' ids, since this test runs before the id check.
                    If dblLeit_Atual = 0 Then
                        blnTeste = True
                        lngLeituraNaoEfet = lngLeituraNaoEfet + 1
                    End If

                    ' Records whose consumer or unit id could not be resolved are dropped without
                    ' a message; only the progress bar advances for them.
                    If intMsgConsId > 0 And intMsgUnidId > 0 Then

                        objEntidadeLeitmensal.STATUS = CInt("1")
                        objEntidadeLeitmensal.ROTA = lstrRota
                        objEntidadeLeitmensal.SEQ = lstrSeq


                        objEntidadeLeitmensal.ZONA = lstrZona
                        objEntidadeLeitmensal.LIVRO = lstrLivro
                        objEntidadeLeitmensal.CONTA = lstrConta

                        ' Readings are stored with separators stripped, as in EnviaLeituras, so
                        ' 1234.5 is stored as "12345".
                        objEntidadeLeitmensal.LEIT_ANT = Replace(Replace(dblLeit_Ant, ",", ""), ".", "")
                        objEntidadeLeitmensal.LEIT_ATUAL = Replace(Replace(dblLeit_Atual, ",", ""), ".", "")
                        objEntidadeLeitmensal.MEDIDOR = lstrMedidor


                        objEntidadeLeitmensal.ENDERECO = Replace(lstrMsgEnd, "'", "\'")
                        objEntidadeLeitmensal.NOME = Replace(lstrMsgNome, "'", "\'")
                        objEntidadeLeitmensal.MUNICIP = Replace(lstrMsgCidade, "'", "\'")

                        objEntidadeLeitmensal.MEDIA = intMsgMedia
                        objEntidadeLeitmensal.OCORRENC = lstrOcorr

                        objEntidadeLeitmensal.MEDKVARH = lstrMedkvarh
                        objEntidadeLeitmensal.KVARH = Replace(Replace(dblKVARH, ",", ""), ".", "")
                        objEntidadeLeitmensal.KVARHATUAL = Replace(Replace(dblKVARHATUAL, ",", ""), ".", "")

                        ' The reading date is taken from dtpLeitura, which the operation combo
                        ' sets to the first day of the typed month when "Receber" is chosen.
                        objEntidadeLeitmensal.DT_LEIT = dtpLeitura.Value


                        objEntidadeLeitmensal.CONS_ID = intMsgConsId
                        objEntidadeLeitmensal.UNID_ID = intMsgUnidId

                        lInsert(objEntidadeLeitmensal)

                    End If

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                Next

                lblInfo.Text = " Fim do processamento!"
                lblInfo.Refresh()
            Else
                MessageBox.Show("Não foi encontrado nenhuma leitura. Verifique!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            If lngLeituraNaoEfet > 0 Then
                ' Only Yes prints the report; No and Cancel both close the prompt without
                ' printing.
                vResp = MessageBox.Show(lngLeituraNaoEfet & " leituras não efetuadas. Emitir relatório?", "Informação", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If vResp = DialogResult.Yes Then
                    Call lPrint()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds and shows the report of readings not taken, with the company logo attached as an
    ''' extra IMAGE column on every row.
    ''' </summary>
    Private Sub lPrint()
        Dim objRepositorio As New repositorioConsumiPalm
        Dim objEntidade As New entidadeConsumiPalm
        Dim objRepositorioEmpresa As New repositorioEmpresa
        Dim objEntidadeEmpresa As New entidadeEmpresa
        Dim objCursorEmpresa As Object
        Dim dt As DataTable
        Dim dc As DataColumn
        Dim rpt As New ReportDocument
        Dim ds As DataSet
        Dim img As Byte()

        Try
            ds = New DataSet

            'Pega o logotipo da Empresa
            objCursorEmpresa = objRepositorioEmpresa.Select(objEntidadeEmpresa)

            If objCursorEmpresa.Count <> 0 Then
                ' When several company rows exist the last one's logo is used; with none, img
                ' stays Nothing and the column is filled with Nothing.
                For Each objEntidadeEmpresa In objCursorEmpresa
                    img = objEntidadeEmpresa.LOGOTIPO
                Next
            End If

            dt = objRepositorio.Select_2(objEntidade)

            If dt.Rows.Count > 0 Then
                ' The column is added only when there are rows; ADO.NET fills existing rows with a
                ' new column's DefaultValue, which puts the logo on each row.
                dc = New DataColumn("IMAGE", GetType(Byte()))
                dc.DefaultValue = img
                dt.Columns.Add(dc)
            End If

            ds.Tables.Add(dt)
            ' The table is renamed so the report's data source finds it under the name it is bound
            ' to.
            ds.Tables(0).TableName = "REL_LEITURA_NAO_EFETUADA"

            If ds.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else

                ' The viewer form is used through its default instance, and ShowDialog blocks
                ' until the user closes the report; any exception here is swallowed.
                rpt = New rptLeiturasNaoEfetuadas
                rpt.SetDataSource(ds)

                frmViewRelatorios.rpt = rpt

                frmViewRelatorios.CRViewer.Zoom(100)

                frmViewRelatorios.Text = "Relatório de Leituras não Efetuadas"
                frmViewRelatorios.ShowDialog()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Overloads on the entity type: this one writes a monthly reading and returns False instead of
    ''' raising when the insert fails.
    ''' </summary>
    Private Function lInsert(ByRef objLeitmensal As entidadeLeitmensal) As Boolean

        Dim objRepositorio As New repositorioLeitmensal

        Try
            objRepositorio.Insert_1(objLeitmensal)

            lInsert = True
        Catch ex As Exception
            lInsert = False
        End Try

    End Function

    ''' <summary>
    ''' Removes monthly readings matching the entity's criteria, which RecebeLeituras sets to the
    ''' route list, and reports failure as False.
    ''' </summary>
    Private Function lDelete(ByRef objLeitmensal As entidadeLeitmensal) As Boolean

        Dim objRepositorio As New repositorioLeitmensal

        Try
            objRepositorio.Delete_1(objLeitmensal)

            lDelete = True
        Catch ex As Exception
            lDelete = False
        End Try

    End Function


    ''' <summary>
    ''' Clears the staging table using a freshly created entity as the criteria; EnviaLeituras calls
    ''' it before loading new records.
    ''' </summary>
    Private Function lDelete(ByRef objConsumiPalm As entidadeConsumiPalm) As Boolean
        Dim objRepositorio As New repositorioConsumiPalm

        Try
            objRepositorio.Delete(objConsumiPalm)

            lDelete = True
        Catch ex As Exception
            lDelete = False
        End Try

    End Function

    ''' <summary>
    ''' Writes one staging record; exceptions from the repository become a False result.
    ''' </summary>
    Private Function lInsert(ByRef objConsumiPalm As entidadeConsumiPalm) As Boolean

        Dim objRepositorio As New repositorioConsumiPalm

        Try
            objRepositorio.Insert(objConsumiPalm)

            lInsert = True
        Catch ex As Exception
            lInsert = False
        End Try

    End Function

End Class
