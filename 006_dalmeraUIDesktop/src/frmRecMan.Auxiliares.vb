' Helper routines for the manual receipt form: they set up and reset the invoice grid and entry
' fields, switch between barcode and invoice entry, filter keystrokes, look up consumer names,
' check passwords, and verify and print the grid's receipts. Queries go through
' objAtualizaBancoDados.QUERY_NAME and repositorioAtualizaBancoDados, and results land in the
' shared dt, so each query overwrites the previous result. The grid mfgDados has a header in row 0
' and data from row 1, and MontaGrid fixes the column order that Imprime and ValidaBaixa read back
' by index.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
''' <summary>
''' frmRecMan.vb
''' </summary>
Partial Friend Class frmRecMan
	Inherits System.Windows.Forms.Form
	'Recordset

    Private Function BuscaNomeConsumidor(ByVal alngConsId As Integer) As String
		'Nesta função a aplicação montará uma sql statement e executará buscando o nome
		'do consumidor pelo cons_id
		Dim sSql As String
        ' Builds a single-row lookup on consum.consreg, with the id concatenated as a number, and
        ' stores it in the form-level query object and dt shared with the other routines here. A
        ' NULL name becomes "" before trimming, and no matching row also gives "".
        Try
            sSql = ""
            sSql = sSql & "SELECT `consum`.`consreg`, " & vbCrLf
            sSql = sSql & "       `consum`.`nome` " & vbCrLf
            sSql = sSql & "  FROM `consum` " & vbCrLf
            sSql = sSql & " WHERE `consum`.`consreg` = " & alngConsId & " " & vbCrLf
            sSql = sSql & " LIMIT 0, 1 "
            objAtualizaBancoDados.QUERY_NAME = sSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then
                For Each linha As DataRow In dt.Rows
                    BuscaNomeConsumidor = Trim(IIf(IsDBNull(linha.Item("nome")), "", linha.Item("nome")))
                Next
            Else
                BuscaNomeConsumidor = ""
            End If

        Catch ex As Exception
            'Alguns erros identificados
            MessageBox.Show("Ocorreu o Erro: " & Err.Description &
            " - Rotina: BuscaNomeConsumidor" & "", "Aviso de Erro",
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

	''' <summary>
	''' Column indexes set here are read back by position in Imprime (0 to 7) and ValidaBaixa (0 and
	''' 1), so moving a column means updating those loops.
	''' </summary>
	Private Sub MontaGrid(ByVal amfgAux As AxMSFlexGridLib.AxMSFlexGrid)
		Try
			With amfgAux
				' Redraw stays off while the layout changes and is turned back on at the end.
				' Setting Rows to 1 keeps only the header row, so any previous data rows are
				' dropped.
				.Redraw = False
				.Cols = 10
				.Rows = 1
				.Clear()

				' Widths are in twips, the MSFlexGrid unit.
				.set_ColWidth(0, 940)
				.set_ColWidth(1, 1240)
				.set_ColWidth(2, 1240)
				.set_ColWidth(3, 1240)
				.set_ColWidth(4, 1240)
				.set_ColWidth(5, 1540)
				.set_ColWidth(6, 840)
				.set_ColWidth(7, 3000)

				' A zero width hides the last two columns, which still hold the consumer and unit
				' ids for each row.
				.set_ColWidth(8, 0)
				.set_ColWidth(9, 0)

				.set_TextMatrix(0, 0, "Mês/Ano")
				.set_TextMatrix(0, 1, "NF")
				.set_TextMatrix(0, 2, "Valor")
				.set_TextMatrix(0, 3, "Data Venc.")
				.set_TextMatrix(0, 4, "Data Pag. ")
				.set_TextMatrix(0, 5, "ZLC")
				.set_TextMatrix(0, 6, "Estado")
				.set_TextMatrix(0, 7, "Motivo")
				.set_TextMatrix(0, 8, "cons_id")
				.set_TextMatrix(0, 9, "unid_id")


				' These values are MSFlexGrid alignment constants: 4 centres, 7 right-aligns the
				' numeric NF and Valor columns, and 1 left-aligns the reason text.
				.set_ColAlignment(0, 4)
				.set_ColAlignment(1, 7)
				.set_ColAlignment(2, 7)
				.set_ColAlignment(3, 4)
				.set_ColAlignment(4, 4)
				.set_ColAlignment(5, 4)
				.set_ColAlignment(6, 4)
				.set_ColAlignment(7, 1)

				.Redraw = True
			End With

		Catch ex As Exception
			'Alguns erros identificados
			MessageBox.Show("Ocorreu o Erro: " & Err.Description &
			" - Rotina: MontaGrid" & "", "Aviso de Erro",
			MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Rows &lt;= 1 means the grid has only its header. In that case the month/year becomes the
	''' current month, for example 03/2024, and both totals are zeroed. Otherwise the month/year and
	''' totals already shown are kept, while the per-item fields are always reset to their mask
	''' placeholders.
	''' </summary>
	Private Sub SetaCamposRecMan()
		Try
			'Configurando as telas de acordo com o conteudo das mesmas
			With mfgDados
				txtFatura.Text = ""
				txtMesAno.Text = IIf(.Rows <= 1, VB6.Format(Date.Now, "mm") & "/" & VB6.Format(Date.Now, "yyyy"), txtMesAno.Text)
				txtBarra.Text = ""
				txtValor.Text = "0,00"
				txtZLC.Text = "000.00.000000"
				txtVenc.Text = "00/00/0000"
				txtNf.Text = "0000000000000"
				txtMAno.Text = "00/0000"
				txtTotReg.Text = IIf(.Rows <= 1, 0, txtTotReg.Text)
				txtValTot.Text = IIf(.Rows <= 1, "0,00", txtValTot.Text)
				txtNome.Text = ""

				' Delete, print and save need at least one data row to work on.
				If .Rows > 1 Then
					cmdDel.Enabled = True
					cmdImp.Enabled = True
					cmdSalvar.Enabled = True
				Else
					cmdDel.Enabled = False
					cmdImp.Enabled = False
					cmdSalvar.Enabled = False
				End If

			End With

		Catch ex As Exception
			'Alguns erros identificados
			MessageBox.Show("Ocorreu o Erro: " & Err.Description &
			" - Rotina: SetaCamposRecMan" & "", "Aviso de Erro",
			MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' The two option buttons choose the entry mode. Each group of fields is enabled, coloured and,
	''' when off, cleared according to its option.
	''' </summary>
	Private Sub LigDesCampos()
		Try
			With opbCodBarras
				txtBarra.Enabled = .Checked
				' FromOle turns the OLE system-colour values into the normal editable background
				' when the field is on and a greyed background when it is off.
				txtBarra.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Checked, &H80000005, &H8000000F))
				txtBarra.Text = IIf(.Checked, txtBarra.Text, "")
			End With

			With opbFaturas
				txtFatura.Enabled = .Checked
				txtMesAno.Enabled = .Checked
				txtFatura.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Checked, &H80000005, &H8000000F))
				txtMesAno.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Checked, &H80000005, &H8000000F))
				' Turning the invoice option on always overwrites the month/year with the current
				' month, even if the user typed one before.
				txtMesAno.Text = IIf(.Checked, VB6.Format(Date.Now, "mm") & "/" & VB6.Format(Date.Now, "yyyy"), "")
				txtFatura.Text = IIf(.Checked, txtFatura.Text, "")
				cmdLocalizarValorFatura.Enabled = .Checked
			End With

			'Habilita o botao receber
			cmdReceber.Enabled = True
		Catch ex As Exception
			'Alguns erros identificados
			MessageBox.Show("Ocorreu o Erro: " & Err.Description &
			" - Rotina: LigDesCampos" & "", "Aviso de Erro",
			MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
    ''' <summary>
    ''' aKeyAscii is ByRef, so the caller sees the filtered key. Setting it to 0 is how a key is
    ''' rejected, and the caller must copy it back to KeyChar.
    ''' </summary>
    Private Function ControleTecla(ByRef aKeyAscii As Short, ByVal astrTipo As String, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Try
            Select Case aKeyAscii
                Case System.Windows.Forms.Keys.Enter
                ' Enter is accepted and does nothing; Escape closes the form through the same
                ' handler as the Close button.
                Case System.Windows.Forms.Keys.Escape
                    cmdFechar_Click(cmdFechar, New System.EventArgs())
                Case Else
                    ' For numeric fields ("N") only digits 48 to 57, backspace (8) and comma (44)
                    ' survive. For example "a" (97) becomes 0, while "5" (53) and "," pass
                    ' through.
                    If astrTipo = "N" And Not (aKeyAscii = 8) And Not (aKeyAscii = 44) And (aKeyAscii < 48 Or aKeyAscii > 57) Then
                        aKeyAscii = 0
                    End If
            End Select

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ControleTecla" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
	
	''' <summary>
	''' With ablnTira True, the text is first passed through Str_Retira with the characters ". - /
	''' space" and an empty replacement. The whole remaining text is then selected so typing
	''' replaces it.
	''' </summary>
	Private Function SelTodoCampo(ByRef aObjeto As System.Windows.Forms.TextBox, ByVal ablnTira As Boolean)
		Try
			With aObjeto
				.Text = IIf(ablnTira = True, Str_Retira(.Text, ".-/ ", ""), .Text)
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With

		Catch ex As Exception
			'Alguns erros identificados
			MessageBox.Show("Ocorreu o Erro: " & Err.Description &
			" - Rotina: SelTodoCampo" & "", "Aviso de Erro",
			MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function
	
	''' <summary>
	''' Zone, book and account are joined with no separator and compared with 22 fixed codes. For
	''' example "001" &amp; "02" &amp; "001262" gives "00102001262", which matches index 0 and
	''' returns True. Any split that produces the same 11 characters matches the same way.
	''' </summary>
	Private Function VericaPermiteUnidade(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String) As Boolean
		Dim sZLC As String
		Dim arrZLC(21) As String
		Dim lngICont As Integer

		Try
			VericaPermiteUnidade = False

			sZLC = astrZona & astrLivro & astrConta
			arrZLC(0) = "00102001262"
			arrZLC(1) = "00102001286"
			arrZLC(2) = "00101000400"
			arrZLC(3) = "00107002000"
			arrZLC(4) = "00107001990"
			arrZLC(5) = "00102000166"
			arrZLC(6) = "00109003480"
			arrZLC(7) = "00102000070"
			arrZLC(8) = "00104000659"
			arrZLC(9) = "00104000940"
			arrZLC(10) = "00101000401"
			arrZLC(11) = "00102001680"
			arrZLC(12) = "00101003085"
			arrZLC(13) = "00102001263"
			arrZLC(14) = "00111000465"
			arrZLC(15) = "00107002002"
			arrZLC(16) = "00109003731"
			arrZLC(17) = "00111001946"
			arrZLC(18) = "00106001395"
			arrZLC(19) = "00106002236"
			arrZLC(20) = "00110000200"
			arrZLC(21) = "00111001769"

			' The loop does not stop at a match. The result only goes from False to True, so one
			' hit anywhere is enough.
			For lngICont = 0 To 21
				If sZLC = arrZLC(lngICont) Then
					VericaPermiteUnidade = True
				End If
			Next lngICont

		Catch ex As Exception
			'Alguns erros identificados
			MessageBox.Show("Ocorreu o Erro: " & Err.Description &
			" - Rotina: VericaPermiteUnidade" & "", "Aviso de Erro",
			MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function
	
	''' <summary>
	''' The flag is applied to frames 0, 1 and 2 together.
	''' </summary>
	Private Sub LigDesFrames(ByVal ablnAux As Boolean)
		Try
			'Ligando Desligando os Frames
			fmeAux(0).Enabled = ablnAux
			fmeAux(1).Enabled = ablnAux
			fmeAux(2).Enabled = ablnAux

		Catch ex As Exception
			'Alguns erros identificados
			MessageBox.Show("Ocorreu o Erro: " & Err.Description &
			" - Rotina: LigDesFrames" & "", "Aviso de Erro",
			MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Returns True only when the user picked in cmbUsuario exists and its stored password equals
	''' the typed one after Trim, Crypt and LCase, in that order. The database does the comparison
	''' and returns 1 or 0.
	''' </summary>
	Private Function ValidaSenhaUsuario() As Boolean
		'Nesta função o sistema verificará se o usuario foi escrito corretamente
		'pois as senhas e nomes são criptogradados
		
		Dim sSql As String

        Try
            ValidaSenhaUsuario = False

            sSql = ""
            sSql = sSql & "SELECT IF(`usuarios`.`senha` = '" & EscapaTextoSql(LCase(Crypt(Trim(txtSenha.Text)))) & "', 1, 0) AS `resultado` " & vbCrLf
            sSql = sSql & "  FROM `usuarios` " & vbCrLf
            sSql = sSql & " WHERE `usuarios`.`usuario` = '" & EscapaTextoSql(VB6.GetItemString(cmbUsuario, cmbUsuario.SelectedIndex)) & "' "
            objAtualizaBancoDados.QUERY_NAME = sSql


            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' When the user has no row, the function returns False with no message. A 0 result
            ' shows the invalid-password warning.
            If dt.Rows.Count > 0 Then
                For Each linha As DataRow In dt.Rows
                    If linha("resultado") = "0" Then
                        MsgBox("Senha inválida!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                    Else
                        ValidaSenhaUsuario = True
                    End If
                Next
            End If


            ' The password box is cleared whether or not the check passed, unless an exception
            ' skips this line.
            txtSenha.Text = ""

        Catch ex As Exception
            'Alguns erros identificados
            MessageBox.Show("Ocorreu o Erro: " & Err.Description &
                            " - Rotina: ValidaSenhaUsuario" & "", "Aviso de Erro",
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
	
	''' <summary>
	''' Enter closes the reason frame and turns the other frames back on, since Not of the frame's
	''' now-False Enabled is True. The item is then added only if a non-blank reason was typed.
	''' </summary>
	Private Sub txtMotivo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMotivo.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = 13 Then
                With fmeMotivo
                    .Visible = False
                    .Enabled = False
                    LigDesFrames(Not .Enabled)
                End With

                If Len(Trim(txtMotivo.Text)) > 0 Then

                    ' The reason is upper-cased and stamped with today's date and the logged-in
                    ' user's LOGIN. Non-numeric consumer or unit ids are stored as 0, while the
                    ' NF, value and due-date fields must convert or the catch block runs.
                    AdicionaItensGrid(mfgDados, UCase(txtMotivo.Text) & " - AUTORIZADO EM " & VB6.Format(Date.Now, "dd/mm/yyyy") & " POR: " & vUsuario.LOGIN, txtMAno.Text, CDbl(txtNf.Text), CDbl(txtValor.Text), CDate(txtVenc.Text), dtpPagamento.Value, txtZLC.Text, istrFlgst, "S", CInt(IIf(IsNumeric(txtConsId.Text), txtConsId.Text, 0)), CInt(IIf(IsNumeric(txtUnidId.Text), txtUnidId.Text, 0)))

                Else
                    MsgBox("Para efetuar esta baixa você deve informar o motivo!", MsgBoxStyle.Exclamation, "Mensagem do Sistema")
                End If
            End If
            ' The key is written back so any change to KeyAscii reaches the control. A value of 0
            ' also marks the event handled.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            'Alguns erros identificados
            MessageBox.Show("Ocorreu o Erro: " & Err.Description &
                            " - Rotina: txtMotivo_KeyPress" & "", "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

	Private Sub txtSenha_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSenha.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
	End Sub
	
	''' <summary>
	''' Rebuilds the auxiliary report table from the grid, then prints it. The DELETE and logo query
	''' run before the Try, so a failure there reaches the caller instead of the message box here.
	''' </summary>
	Private Sub Imprime(ByRef amfgAux As AxMSFlexGridLib.AxMSFlexGrid, ByVal alngTotReg As Integer, ByVal adblTotVlr As Double)
		Dim sSql As String
		Dim lngICont As Integer
		Dim varMesAno As Object
		Dim varNumNf As Object
		Dim varValor As Double
		Dim varDatVenc As Object
		Dim varDatPgto As Object
		Dim varZLC As Object
		Dim varEstado As Object
		Dim varMotivo As Object
		
        ' These locals shadow the form-level query objects, so the shared dt is still the one
        ' filled below.
        Dim objAtualizaBancoDados As dalmera.ENTIDADE.entidadeAtualizaBancoDados
        objAtualizaBancoDados = New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados As dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        repositorioAtualizaBancoDados = New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados


        'Deletando os itens da tabela auxiliar de impressão
        sSql = "DELETE FROM AUX_REL_RECEBIMENTO_MANUAL"
        objAtualizaBancoDados.QUERY_NAME = sSql
        repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

		'Obtendo a imagem do cabecalho do relatorio da tabela da empresa
        sSql = "Select logotipo from Empresa where codigo = " & gintEmpresa_Codigo
        objAtualizaBancoDados.QUERY_NAME = sSql
        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

        ' If several company rows match, the logo from the last row wins.
        If dt.Rows.Count > 0 Then
            For Each linha As DataRow In dt.Rows
                LImagem = linha.Item("logotipo")
            Next
        End If

        Try


            'Manipulando o grid e adicionando os itens na tabela auxiliar de impressão
            For lngICont = 1 To amfgAux.Rows - 1
                With amfgAux
                    varMesAno = .get_TextMatrix(lngICont, 0)
                    varNumNf = CDbl(.get_TextMatrix(lngICont, 1))
                    varValor = CDbl(.get_TextMatrix(lngICont, 2))
                    varDatVenc = CDate(.get_TextMatrix(lngICont, 3))
                    varDatPgto = CDate(.get_TextMatrix(lngICont, 4))
                    varZLC = .get_TextMatrix(lngICont, 5)
                    varEstado = .get_TextMatrix(lngICont, 6)
                    varMotivo = .get_TextMatrix(lngICont, 7)
                End With

                ' Only state "P" is printed, as BAIXADA; every other state is stored as an empty
                ' string.
                If varEstado = "P" Then
                    varEstado = "BAIXADA"
                Else
                    varEstado = ""
                End If

                sSql = ""
                sSql = sSql & "INSERT INTO `AUX_REL_RECEBIMENTO_MANUAL` SET "
                sSql = sSql & "            `MESANO`     = '" & EscapaTextoSql(varMesAno) & "', "
                ' The NF is padded to nine digits, for example 1234 becomes 000001234.
                sSql = sSql & "            `NF`    = '" & VB6.Format(Str(varNumNf), "000000000") & "', "
                ' The value's decimal comma is turned into a dot for SQL, so 1234,5 is written as
                ' 1234.5.
                sSql = sSql & "            `VALOR`    = " & Replace(CStr(varValor), ",", ".") & ", "
                sSql = sSql & "            `DATAVENC`  =  '" & varDatVenc & "', "
                sSql = sSql & "            `DATAPAGTO`  =  '" & varDatPgto & "', "
                sSql = sSql & "            `ZLC` = '" & EscapaTextoSql(varZLC) & "', "
                sSql = sSql & "            `ESTADO` = '" & varEstado & "', "
                sSql = sSql & "            `MOTIVO`      = '" & Replace(Replace(CStr(varMotivo), "\", "\\"), "'", "''") & "' "
                objAtualizaBancoDados.QUERY_NAME = sSql
                repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)
            Next lngICont

            ' These shared fields give the report its bank name, a print timestamp and the report
            ' name before lPrint runs.
            sNomeBanco = cmbBancos.Text
            sDataPagamento = CStr(DateTime.Now())
            sNomeRelatorio = "rptRecebimentoManual"
            Call lPrint("rptRecebimentoManual")

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description &
                            " - Rotina: Imprime" & "", "Aviso de Erro",
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	''' <summary>
	''' Stores the invoice number and month/year in the form's shared fields and text boxes, then
	''' runs sLocalizaFatura, which works from those values.
	''' </summary>
	Public Sub SetaValor(ByVal adblNumNf As Double, ByVal astrMesAno As String)
		Try
			dFatura = adblNumNf
			sDataFatura = astrMesAno
			txtFatura.Text = CStr(adblNumNf)
			txtMesAno.Text = astrMesAno
			sLocalizaFatura()
		Catch ex As Exception
			'Alguns erros identificados
			MessageBox.Show("Ocorreu o Erro: " & Err.Description &
			" - Rotina: SetaValor" & "", "Aviso de Erro",
			MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Returns True only if every data row's NF and month/year already exist in table nf with flgst
	''' 'P'. The loop stops at the first row that is not found. A grid with only its header returns
	''' True, and an exception returns False.
	''' </summary>
	Private Function ValidaBaixa(ByRef amfgAux As AxMSFlexGridLib.AxMSFlexGrid) As Boolean
		Dim lngICont As Integer
		Dim astrMesAno As String
		Dim adblNumNf As Double
		Dim ablnAux As Boolean
		
		Try
			ablnAux = True
			lngICont = 1

			With amfgAux
				Do While lngICont <= .Rows - 1 And ablnAux = True
					astrMesAno = .get_TextMatrix(lngICont, 0)
					' A non-numeric NF cell is checked as NF 0.
					adblNumNf = IIf(IsNumeric(.get_TextMatrix(lngICont, 1)), .get_TextMatrix(lngICont, 1), 0)
					ablnAux = VerificaExisteRegistro("nf", " flgst='P' and numnf = " & adblNumNf & " and mesano = '" & EscapaTextoSql(astrMesAno) & "' ")

					lngICont = lngICont + 1
				Loop
			End With

			ValidaBaixa = ablnAux
		Catch ex As Exception
			'Alguns erros identificados
			MessageBox.Show("Ocorreu o Erro: " & Err.Description &
			" - Rotina: ValidaBaixa" & "", "Aviso de Erro",
			MessageBoxButtons.OK, MessageBoxIcon.Error)
			ValidaBaixa = False
		End Try
	End Function
	
	Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click

	End Sub

	''' <summary>
	''' Doubles backslashes and single quotes so a value can sit inside a quoted SQL literal, for
	''' example O'Brien\ becomes O''Brien\\.
	''' </summary>
	Private Function EscapaTextoSql(ByVal aValor As Object) As String
		Return Replace(Replace(CStr(aValor), "\", "\\"), "'", "''")
	End Function
End Class
