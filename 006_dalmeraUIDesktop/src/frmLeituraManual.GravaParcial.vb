' Handles part of a manual meter-reading form: it takes the values in one row of the mfgLeitura
' grid, copies them into an entidadeLeitmensal and saves them through the repository. It also
' fills the filter combo boxes, prints the report with the company logo, and checks a consumption
' against a percentage band around the average. Grid row indexes and column positions are shared
' between methods, so ilngRow and idblPercentual must be set before GravaParcial and
' TrataMediaFiltro run. The filter checkbox handlers keep their boxes mutually exclusive, and
' clicks on grid columns 0 and 98 toggle a checkbox glyph.
Imports System.Runtime.InteropServices
Imports sCor = System.Drawing.Color
Imports sForm = System.Windows.Forms
Imports dalmera.ENTIDADE
Imports dalmera.Facade
Imports dalmera.BLL
Imports System.Data

Partial Friend Class frmLeituraManual
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Unit id that cmdFotoEvidencia_Click passes to the photo query.
    ''' </summary>
    Private unid_id As String
    ''' <summary>
    ''' Grid row that GravaParcial reads. Row 0 is the header, so valid values start at 1.
    ''' </summary>
    Private ilngRow As Integer
    ''' <summary>
    ''' Fraction, not a percentage: 0.8 gives a band of ±80% around the average in TrataMediaFiltro,
    ''' and the message shows it times 100.
    ''' </summary>
    Private idblPercentual As Double
    ''' <summary>
    ''' TrataMediaFiltro sets this and bAbaixoPercentual to True but never back to False, so they
    ''' keep their value across calls.
    ''' </summary>
    Private bAcimaPercentual As Boolean
    Private bAbaixoPercentual As Boolean

    ''' <summary>
    ''' Fills txtReversokWh only when both reverse readings are non-blank. It passes grid column 12
    ''' of row ilngLinha when numeric, otherwise 0. Any conversion error, such as a blank residue
    ''' box making CDbl throw, is swallowed and the kWh box is left unchanged.
    ''' </summary>
    Private Sub CalcReversoConsumo()
        Try

            With mfgLeitura
                If Trim(txtReversoLAtual.Text) <> "" And Trim(txtReversoLAnt.Text) <> "" Then
                    txtReversokWh.Text = CalcConsumoLido(CDbl(txtReversoLAnt.Text), CDbl(txtReversoLAtual.Text), IIf(IsNumeric(.TextMatrix(ilngLinha, 12)), .TextMatrix(ilngLinha, 12), 0), 0, CDbl(txtReversoResiduo.Text), 0)
                End If

            End With

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Looks up an occurrence description by code. When no row matches, or the description is
    ''' DBNull, it returns the "not found" text. On an exception it shows the error and returns an
    ''' empty string.
    ''' </summary>
    Private Function BuscaOcorrencia(ByVal alngCodigo As Integer) As String

        Try
            Dim Ocorrencia As entidadeOcorrencia
            Dim listOcorrencia
            Dim objRepOcorrencia As New BLL.Repositorio.repositorioOcorrencia

            Ocorrencia = New entidadeOcorrencia
            Ocorrencia.COD = alngCodigo
            listOcorrencia = objRepOcorrencia.Select_1(Ocorrencia)

            If listOcorrencia.Count <> 0 Then

                For Each Ocorrencia In listOcorrencia
                    ' Each iteration overwrites the result, so when several rows match, the last
                    ' one wins.
                    BuscaOcorrencia = Trim(IIf(IsDBNull(Ocorrencia.DESCRICAO), "Ocorrência não encontrada!", Ocorrencia.DESCRICAO))
                Next

            Else
                BuscaOcorrencia = "Ocorrência não encontrada!"
            End If

        Catch
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaOcorrencia", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            BuscaOcorrencia = ""
        End Try

    End Function

    ''' <summary>
    ''' Each label change is followed by Refresh so the message paints while the loads run on the UI
    ''' thread. On success the label keeps the last message. On error it is cleared before the
    ''' message box.
    ''' </summary>
    Private Sub PreencheCombobox()

        Try

            lblInfo.Text = " Aguarde carregando os vencimentos..."
            lblInfo.Refresh()
            PreencherDatasVencimento(cmbDiaVenc)

            lblInfo.Text = " Aguarde carregando as rotas..."
            lblInfo.Refresh()
            ' The same route list is loaded into three combos: the single route and the start and
            ' end of a range.
            PreencherRotasUCFaturamento(cmbRota)
            PreencherRotasUCFaturamento(cmbRotaIni)
            PreencherRotasUCFaturamento(cmbRotaFim)

            lblInfo.Text = " Aguarde carregando as ocorrência..."
            lblInfo.Refresh()
            PreencherOcorrencia(cmbOcorrencia)
            PreencherOcorrencia_1(cmbOcorMedia)


        Catch
            lblInfo.Text = ""
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencheCombobox", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try



    End Sub

    ''' <summary>
    ''' Reads the grid row ilngRow by fixed column position, maps it onto the entity and saves it
    ''' with lUpdate. The column numbers here must stay in step with how the grid is filled. Any
    ''' conversion error on a cell aborts the whole save with the routine's error message.
    ''' </summary>
    Private Sub GravaParcial()
        Dim ocrId As Integer
        Dim bfaturamento As Boolean
        Dim sZona, sLivro, sConta, sLeitAtual, sOcorrencia As String
        Dim iResiduo As Double
        Dim iMedia, iMediaGrid As Short

        ' Reverso
        Dim sReversoLeitAnt, sReversoLeitAtua As String
        Dim dReversoRatkWh, dReversoRatkWh_Res As Double

        ' Irrigante
        Dim sIrrigLeitAnt, sIrrigLeitAtu As String
        Dim dIrrigRatkWh, dIrrigRatkWh_Res As Double

        Dim iOcorrencia As Short
        Dim Leit_anterior_ponta, Leit_atu_ponta, Leit_anterior_int, Leit_atu_int, Leit_anterior_for, sLeit_atu_for As String
        Dim dconsumo_ponta, dconsumo_int, dconsumo_for, dResiduo_ponta, dResiduo_int, dResiduo_for As Double

        Dim objEntidade As New entidadeLeitmensal

        Try
            With mfgLeitura

                ' Column 97 holds the unit id used as UNID_ID in the update.
                ocrId = .TextMatrix(ilngRow, 97)
                bfaturamento = .TextMatrix(ilngRow, 0)
                sZona = .TextMatrix(ilngRow, 1)
                sLivro = .TextMatrix(ilngRow, 2)
                sConta = .TextMatrix(ilngRow, 3)

                sLeitAtual = .TextMatrix(ilngRow, 9)
                ' A blank residue cell becomes 0. Otherwise the text is converted implicitly, so
                ' non-numeric text throws into the Catch.
                iResiduo = IIf(Len(Trim(.TextMatrix(ilngRow, 10))) = 0, 0, .TextMatrix(ilngRow, 10))
                iMedia = Val(.TextMatrix(ilngRow, 16))
                ' Val keeps only the leading number, so "12x" becomes 12 and stored as "12", and
                ' blank text gives "0".
                sOcorrencia = Val(.TextMatrix(ilngRow, 17))
                iMediaGrid = .TextMatrix(ilngRow, 70)

                ' Reverso
                sReversoLeitAnt = .TextMatrix(ilngRow, 71)
                sReversoLeitAtua = .TextMatrix(ilngRow, 72)
                ' Val makes blank reverse and irrigation kWh cells 0 instead of throwing.
                dReversoRatkWh = Val(.TextMatrix(ilngRow, 73))
                dReversoRatkWh_Res = Val(.TextMatrix(ilngRow, 74))

                ' Irrigante
                sIrrigLeitAnt = .TextMatrix(ilngRow, 76)
                sIrrigLeitAtu = .TextMatrix(ilngRow, 77)
                dIrrigRatkWh = Val(.TextMatrix(ilngRow, 78))
                dIrrigRatkWh_Res = Val(.TextMatrix(ilngRow, 79))

                iOcorrencia = .TextMatrix(ilngRow, 80)
                Leit_anterior_ponta = .TextMatrix(ilngRow, 81)
                Leit_atu_ponta = .TextMatrix(ilngRow, 82)
                Leit_anterior_int = .TextMatrix(ilngRow, 83)
                Leit_atu_int = .TextMatrix(ilngRow, 84)
                Leit_anterior_for = .TextMatrix(ilngRow, 85)
                sLeit_atu_for = .TextMatrix(ilngRow, 86)
                ' Time-band consumption and residue columns alternate: 87/88 peak, 89/90
                ' intermediate, 91/92 off-peak. Non-numeric cells become 0.
                dconsumo_ponta = IIf(IsNumeric(.TextMatrix(ilngRow, 87)), .TextMatrix(ilngRow, 87), 0)
                dconsumo_int = IIf(IsNumeric(.TextMatrix(ilngRow, 89)), .TextMatrix(ilngRow, 89), 0)
                dconsumo_for = IIf(IsNumeric(.TextMatrix(ilngRow, 91)), .TextMatrix(ilngRow, 91), 0)

                dResiduo_ponta = IIf(IsNumeric(.TextMatrix(ilngRow, 88)), .TextMatrix(ilngRow, 88), 0)
                dResiduo_int = IIf(IsNumeric(.TextMatrix(ilngRow, 90)), .TextMatrix(ilngRow, 90), 0)
                dResiduo_for = IIf(IsNumeric(.TextMatrix(ilngRow, 92)), .TextMatrix(ilngRow, 92), 0)

            End With

            objEntidade.LEIT_ATUAL = sLeitAtual
            objEntidade.OCORRENC = sOcorrencia
            objEntidade.RESIDUO = iResiduo

            ' Reverso
            objEntidade.LEIT_REVERSO_ANT = sReversoLeitAnt
            objEntidade.LEIT_REVERSO_ATUAL = sReversoLeitAtua
            objEntidade.KWH_REVERSO = dReversoRatkWh
            objEntidade.KWH_REVERSO_RES = dReversoRatkWh_Res

            ' Irrigante
            objEntidade.LEIT_IRRIGANTE_ANT = sIrrigLeitAnt
            objEntidade.LEIT_IRRIGANTE_ATUAL = sIrrigLeitAtu
            objEntidade.KWH_IRRIGANTE = dIrrigRatkWh
            objEntidade.KWH_IRRIGANTE_RES = dIrrigRatkWh_Res

            objEntidade.LEITURA_ANT_PONTA = Leit_anterior_ponta
            objEntidade.LEITURA_ATUAL_PONTA = Leit_atu_ponta
            objEntidade.LEITURA_ANT_INTERMEDIARIO = Leit_anterior_int
            objEntidade.LEITURA_ATUAL_INTERMEDIARIO = Leit_atu_int
            objEntidade.LEITURA_ANT_FORA_PONTA = Leit_anterior_for
            objEntidade.LEITURA_ATUAL_FORA_PONTA = sLeit_atu_for

            objEntidade.KWH_PONTA = dconsumo_ponta
            objEntidade.KWH_INTERMEDIARIO = dconsumo_int
            objEntidade.KWH_FORA_PONTA = dconsumo_for

            objEntidade.RESIDUO_PONTA = dResiduo_ponta
            objEntidade.RESIDUO_INTERMEDIARIO = dResiduo_int
            objEntidade.RESIDUO_FORA_PONTA = dResiduo_for

            objEntidade.MEDIA = iMedia
            objEntidade.ZONA = sZona
            objEntidade.LIVRO = sLivro
            objEntidade.CONTA = sConta
            objEntidade.UNID_ID = ocrId

            ' lUpdate turns repository exceptions into False, so a failed update shows this
            ' message instead of the generic one in the Catch.
            If Not lUpdate(objEntidade) Then
                MessageBox.Show("Não foi possível gravar a leitura!", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GravaParcial", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns three consumption values joined by vbCr, each defaulting to "0". Index 0 of the
    ''' array is never used. The filter values are fixed, and the zone, book and account parameters
    ''' are not used in the query.
    ''' </summary>
    Private Function GetUlt3Consumos(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngUnidId As Integer) As String
        Dim astrConsumo(3) As String
        Dim iIdx As Integer
        Dim entNf As New entidadeNf
        Dim repNf As New BLL.Repositorio.repositorioNf
        Dim rsNF

        Try
            astrConsumo(1) = "0"
            astrConsumo(2) = "0"
            astrConsumo(3) = "0"

            entNf.MESANO_REF = 3
            entNf.ITENSSERV = "030201008"
            entNf.GRUPO = "B"
            entNf.UNID_ID = alngUnidId
            entNf.FLGST = "C"

            rsNF = repNf.Select_10(entNf)

            If rsNF.Count > 0 Then

                iIdx = 0
                For Each entNf In rsNF
                    iIdx = iIdx + 1
                    ' A fourth result row would index past the array. That raises inside the Try,
                    ' and the function then returns Nothing.
                    astrConsumo(iIdx) = IIf(IsDBNull(entNf.ITENSSERV), "0", entNf.ITENSSERV)
                Next

            End If

            GetUlt3Consumos = astrConsumo(1) + vbCr + astrConsumo(2) + vbCr + astrConsumo(3)
        Catch

        End Try
    End Function

    ''' <summary>
    ''' Adds the company logo to every row of dt, wraps dt in a DataSet under the table name the
    ''' report reads, and shows it in the shared viewer form. Any exception is ignored silently.
    ''' </summary>
    Private Sub lPrint(ByRef dt As DataTable)

        Try

            Dim col As DataColumn
            Dim crRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            Dim ds As New DataSet
            Dim logotipo As Byte()
            Dim objEntidade As New entidadeEmpresa
            Dim objRepositorio As New BLL.Repositorio.repositorioEmpresa
            Dim lista

            lista = objRepositorio.Select(objEntidade)

            If lista.Count <> 0 Then
                ' When the company query returns several rows, the last logo wins. When it returns
                ' none, logotipo stays Nothing.
                For Each objEntidade In lista
                    logotipo = objEntidade.LOGOTIPO
                Next
            End If

            If dt.Rows.Count > 0 Then

                col = New DataColumn("IMAGE", GetType(Byte()))

                ' A column added with a DefaultValue is filled with that value in rows that
                ' already exist, which is how every report row gets the image.
                col.DefaultValue = logotipo

                dt.Columns.Add(col)

            End If

            ' dt is the caller's table, so the added IMAGE column and the new TableName are
            ' visible to the caller. Adding a table that already belongs to another DataSet throws
            ' into the silent Catch.
            ds.Tables.Add(dt)
            ds.Tables(0).TableName = "REL_LEITURA_MANUAL"

            ' The empty check runs after the table is added, so an empty report only shows the
            ' information message.
            If ds.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            crRpt = New rptLeituraManual
            crRpt.SetDataSource(ds)
            ' Uses the shared default instance of frmViewRelatorios. ShowDialog blocks until the
            ' viewer closes.
            frmViewRelatorios.rpt = crRpt
            frmViewRelatorios.CRViewer.Zoom(100)
            frmViewRelatorios.Text = "Relatório de Leitura Manual"
            frmViewRelatorios.ShowDialog()
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Returns True when Update_1 completes and False on any exception, discarding the error
    ''' detail. lUpdate_2, lDelete and lInsert follow the same pattern with their repository calls.
    ''' </summary>
    Private Function lUpdate(ByRef objLeitmensal As entidadeLeitmensal) As Boolean
        Dim objRepLeitmensal As New BLL.Repositorio.repositorioLeitmensal

        Try
            objRepLeitmensal.Update_1(objLeitmensal)

            lUpdate = True
        Catch
            lUpdate = False
        End Try
    End Function
    ''' <summary>
    ''' Same as lUpdate but calls Update_2.
    ''' </summary>
    Private Function lUpdate_2(ByRef objLeitmensal As entidadeLeitmensal) As Boolean
        Dim objRepLeitmensal As New BLL.Repositorio.repositorioLeitmensal

        Try
            objRepLeitmensal.Update_2(objLeitmensal)

            lUpdate_2 = True
        Catch
            lUpdate_2 = False
        End Try
    End Function
    ''' <summary>
    ''' Same as lUpdate but calls Delete_2.
    ''' </summary>
    Private Function lDelete(ByRef objLeitmensal As entidadeLeitmensal) As Boolean
        Dim objRepLeitmensal As New BLL.Repositorio.repositorioLeitmensal

        Try
            objRepLeitmensal.Delete_2(objLeitmensal)

            lDelete = True
        Catch
            lDelete = False
        End Try
    End Function
    ''' <summary>
    ''' Same as lUpdate but calls Insert.
    ''' </summary>
    Private Function lInsert(ByRef objLeitmensal As entidadeLeitmensal) As Boolean
        Dim objRepLeitmensal As New BLL.Repositorio.repositorioLeitmensal

        Try
            objRepLeitmensal.Insert(objLeitmensal)

            lInsert = True
        Catch
            lInsert = False
        End Try
    End Function
    ''' <summary>
    ''' Without a positive average it falls back to mfgConsumos row 1, column 14. For example,
    ''' average 100 with idblPercentual 0.8 gives limits 180 and 20: a consumption of 200 returns
    ''' the ABOVE warning and 10 returns BELOW. Zero or negative consumption returns an empty
    ''' string. On an exception it shows a message and returns Nothing.
    ''' </summary>
    Private Function TrataMediaFiltro(Optional ByVal dblMediaOpcional As Double = 0, Optional dblConsumoOpcional As Double = 0) As String
        Try
            Dim dblMedia As Double
            Dim dblPercmais80 As Double
            Dim dblPercmenos50 As Double

            If dblMediaOpcional > 0 Then
                dblMedia = dblMediaOpcional
            Else
                dblMedia = IIf(mfgConsumos.TextMatrix(1, 14) = "", 0, mfgConsumos.TextMatrix(1, 14))
            End If

            dblPercmais80 = dblMedia + (dblMedia * idblPercentual)
            dblPercmenos50 = dblMedia - (dblMedia * idblPercentual)

            ' The consumption > 0 test means a missing or zero consumption never raises either
            ' flag.
            If dblConsumoOpcional > 0 And dblConsumoOpcional > dblPercmais80 Then
                TrataMediaFiltro = "ATENÇÃO! O consumo esta ACIMA dos " & idblPercentual * 100 & "% da média."
                bAcimaPercentual = True
            ElseIf dblConsumoOpcional > 0 And dblConsumoOpcional < dblPercmenos50 Then
                TrataMediaFiltro = "ATENÇÃO! O consumo esta ABAIXO dos " & idblPercentual * 100 & "% da média."
                bAbaixoPercentual = True
            Else
                TrataMediaFiltro = ""
            End If

        Catch
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub chkpercentual_CheckedChanged(sender As Object, e As EventArgs) Handles chkpercentual.CheckedChanged
        Try

            'muto cuidado ao mexer nisso aqui se coloca para false pega um evento se colocar true entra em loop de um forçando o outro

            If chkpercentual.Checked = True Then
                ' Unchecking the partner fires its handler, which acts only when Checked is True,
                ' so the chain stops after one step.
                chkpercentualbaixo.Checked = False
            End If

        Catch
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelasAuxiliares", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub chkpercentualbaixo_CheckedChanged(sender As Object, e As EventArgs) Handles chkpercentualbaixo.CheckedChanged
        Try
            'muto cuidado ao mexer nisso aqui se coloca para false pega o evento se colocar true entra em loop de um forçando o outro
            If chkpercentualbaixo.Checked = True Then
                chkpercentual.Checked = False
            End If

        Catch
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelasAuxiliares", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' These three handlers keep the anterior-greater, previous-reading and zero-reading filters
    ''' mutually exclusive. Setting the others to False re-enters their handlers without cascading
    ''' further.
    ''' </summary>
    Private Sub chkAntMaiorAtual_CheckedChanged(sender As Object, e As EventArgs) Handles chkAntMaiorAtual.CheckedChanged
        If chkAntMaiorAtual.Checked = True Then
            chkLeituraAnt.Checked = False
            chkLeituraZerada.Checked = False
        End If
    End Sub
    Private Sub chkLeituraAnt_CheckedChanged(sender As Object, e As EventArgs) Handles chkLeituraAnt.CheckedChanged
        If chkLeituraAnt.Checked = True Then
            chkAntMaiorAtual.Checked = False
            chkLeituraZerada.Checked = False
        End If
    End Sub
    Private Sub chkLeituraZerada_CheckedChanged(sender As Object, e As EventArgs) Handles chkLeituraZerada.CheckedChanged
        If chkLeituraZerada.Checked = True Then
            chkAntMaiorAtual.Checked = False
            chkLeituraAnt.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Ignores clicks while the current row is the header. Only a left click (button 1) on a data
    ''' row in column 0 or 98 toggles that cell's checkbox glyph.
    ''' </summary>
    Private Sub mfgLeitura_MouseDownEvent(sender As Object, e As AxMSFlexGridLib.DMSFlexGridEvents_MouseDownEvent) Handles mfgLeitura.MouseDownEvent
        If mfgLeitura.Row = 0 Then Exit Sub

        If e.button = 1 Then
            With mfgLeitura
                If .MouseRow <> 0 And (.MouseCol = 0 Or .MouseCol = 98) Then
                    AtualizaCheckBoxGrid(.MouseRow, .MouseCol)
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Toggles between the two glyph characters. Any cell text other than "q", including blank,
    ''' becomes "þ".
    ''' </summary>
    Private Sub AtualizaCheckBoxGrid(iRow As Integer, iCol As Integer)

        With mfgLeitura
            If .TextMatrix(iRow, iCol) = "q" Then
                ' Marcar checkbox
                .set_TextMatrix(iRow, iCol, "þ")
            Else
                .set_TextMatrix(iRow, iCol, "q")
            End If
        End With

    End Sub

    ''' <summary>
    ''' Loads the photos for unid_id with the two extra filters left empty and opens the gallery
    ''' non-modally, owned by this form. Errors are ignored silently.
    ''' </summary>
    Private Sub cmdFotoEvidencia_Click(sender As Object, e As EventArgs) Handles cmdFotoEvidencia.Click
        Try

            Dim objFotos As Object
            Dim objRepLeitmensalFoto As New Repositorio.repositorioLeituraMensalFoto

            objFotos = objRepLeitmensalFoto.Select_Fotos_UC(unid_id, "", "")

            Dim Frm As New frmGaleriaFotos(objFotos)
            Frm.Show(Me)

        Catch

        End Try
    End Sub
    ''' <summary>
    ''' The wheel event arrives at the form, so the cursor position is converted to client
    ''' coordinates and checked against the grid's bounds before scrolling.
    ''' </summary>
    Private Sub frmLeituraManual_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel

        'controle de rolamento do mouse na grid 

        Dim pontoCursor As Point = Me.PointToClient(System.Windows.Forms.Cursor.Position)

        If pontoCursor.X >= mfgLeitura.Left AndAlso
           pontoCursor.X <= mfgLeitura.Right AndAlso
           pontoCursor.Y >= mfgLeitura.Top AndAlso
           pontoCursor.Y <= mfgLeitura.Bottom Then

            Dim linhas As Integer = 3 ' Aqui definimos a quantidade de linhas que queremos rolar
            ' Each wheel event moves three rows regardless of the size of Delta. Scrolling up is
            ' clamped at 1 so the header row is never scrolled to. For example, TopRow 2 gives
            ' Max(1, -1) = 1. Scrolling down is clamped at Rows - 1.
            If e.Delta > 0 Then
                ' Rolar para cima
                mfgLeitura.TopRow = Math.Max(1, mfgLeitura.TopRow - linhas)
            Else
                ' Rolar para baixo
                mfgLeitura.TopRow = Math.Min(mfgLeitura.Rows - 1, mfgLeitura.TopRow + linhas)
            End If
        End If

    End Sub
End Class
