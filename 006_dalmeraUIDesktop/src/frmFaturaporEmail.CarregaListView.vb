' Filters invoices, lists them with their billing emails, and then generates and emails a PDF
' invoice for each row the user checks. sCarregaListView builds a SQL query from the filter
' controls, runs it through repABD.Consultar with objABD, and writes one lstMail row per result.
' lstMail_ItemCheck and chktodos_CheckedChanged keep rows whose email column is empty from being
' checked. cmdGerar_Click reads the row values back by column position, so it depends on the
' column order that sCarregaListView creates. Failure texts land in sTratamentoErro, indexed by
' list row, and are shown in lstinfo when lblerro is non-empty at the end.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System

Partial Public Class frmFaturaporEmail
    Inherits System.Windows.Forms.Form

#Region " Seção - até o momento não usados "

    ''' <summary>
    ''' Doubles every backslash and then every occurrence of the given quote character, so the value
    ''' can sit inside a literal delimited by that quote; e.g. O'Neil with "'" becomes O''Neil, and
    ''' a\b becomes a\\b.
    ''' </summary>
    Private Function sEscapaSQL(ByVal sValor As String, ByVal sAspas As String) As String
        Return Replace(Replace(sValor, "\", "\\"), sAspas, sAspas & sAspas)
    End Function

    ''' <summary>
    ''' Rebuilds lstMail from scratch: it composes the WHERE fragments, appends them to a fixed
    ''' SELECT, runs the query, recreates the eight columns, and adds one row per result with email
    ''' cleanup applied; an empty result only shows a notice.
    ''' </summary>
    Private Sub sCarregaListView()
        Dim sSQL As String = ""
        Dim sWhereZLC As String = ""
        Dim sWhereRota As String = ""
        Dim sRotas As String = ""
        Dim sWhereRef As String = ""
        Dim sWhereGrupo As String = ""

        Try
            ' Exclusive mode filters by exact zona, livro and conta typed by the user and accepts
            ' group A or B; the route and reference-month filters are never built in this branch.
            If chkZLC.Checked = True Then ' exclusivo
                sWhereZLC = " AND `FATURAS`.`Zona` = '" & sEscapaSQL(Trim(txtZona.Text), "'") & "' AND `FATURAS`.`Livro` ='" & sEscapaSQL(Trim(txtLivro.Text), "'") & "' AND `FATURAS`.`Conta` ='" & sEscapaSQL(Trim(txtConta.Text), "'") & "' "
                sWhereGrupo = " AND `UC_FATURAMENTO`.`GRUPO` IN ('A','B')"
            Else
                ' grupo
                sWhereGrupo = " AND left(`UC_FATURAMENTO`.`GRUPO`,1) = '" & IIf(opbGrupoA.Checked, "A", "B") & "'"
                ' rotas
                If lsvRotas.Items.Count > 0 Then
                    ' Each checked route is wrapped in double quotes and followed by a comma; with
                    ' routes 0101 and 0203 checked, sRotas becomes "0101","0203", and the trailing
                    ' comma is dropped below.
                    For iCont As Integer = 0 To lsvRotas.Items.Count - 1
                        If lsvRotas.Items(iCont).Checked = True Then
                            sRotas = sRotas & """" & sEscapaSQL(lsvRotas.Items(iCont).Text, """") & """" & ","
                        End If
                    Next
                End If

                ' Only runs when at least one route was checked, so Len(sRotas) - 1 is never
                ' negative; the filter compares the first four characters of FATURAS.rota against
                ' the list.
                If Len(Trim(sRotas)) > 0 Then
                    sWhereRota = " And MID(`FATURAS`.`rota`,1,4) In ( " & Strings.Left(sRotas, Len(sRotas) - 1) & ") "
                End If

                ' referência


                If dtpMesAno.Text <> "" And chkref.Checked = True Then
                    ' Expects dtpMesAno.Text as month, slash, four-digit year; characters 4-7
                    ' (year) come before characters 1-2 (month), producing the year-then-month
                    ' form compared with MESANO_REF.
                    sWhereRef = " And `FATURAS`.`MESANO_REF` = '" & Mid(dtpMesAno.Text, 4, 4) & Mid(dtpMesAno.Text, 1, 2) & "'"
                End If

            End If
            ' Every column is aliased with a table prefix; the row loop below reads FATURAS_*,
            ' CONSUMIDOR_NOME and CONSUM_EMAIL by these aliases, so renaming an alias breaks that
            ' loop.
            sSQL = " SELECT FATURAS.NUMNF             As FATURAS_NUMNF        , "
            sSQL += "FATURAS.CFOP            AS FATURAS_CFOP         , "
            sSQL += "FATURAS.ZONA            As FATURAS_ZONA         , "
            sSQL += "FATURAS.LIVRO           AS FATURAS_LIVRO        ,"
            sSQL += "FATURAS.CONTA           As FATURAS_CONTA        , "
            sSQL += "FATURAS.AGRUPA_ROTA     AS FATURAS_ROTA         , "
            sSQL += "FATURAS.GRUPO           AS FATURAS_GRUPO         , "
            sSQL += "FATURAS.UNID_ID         As FATURAS_UNID_ID      , "
            sSQL += "FATURAS.CONS_ID         AS FATURAS_CONS_ID      , "
            sSQL += "FATURAS.VALORTOT        As FATURAS_VALORTOT     , "
            sSQL += "FATURAS.VALORLIQ        AS FATURAS_VALORLIQ     , "
            sSQL += "FATURAS.CODCLAS         As FATURAS_CODCLAS      , "
            sSQL += "FATURAS.DATAVENC        AS FATURAS_DATAVENC     , "
            sSQL += "FATURAS.BANIDENT        As FATURAS_BANIDENT     , "
            sSQL += "FATURAS.BANCO_FATUR     AS FATURAS_BANCO_FATUR  , "
            sSQL += "FATURAS.MESANO          As FATURAS_MESANO       , "
            sSQL += "FATURAS.MESANO_REF      AS FATURAS_MESANO_REF   , "
            sSQL += "FATURAS.DATAAPR         As FATURAS_DATAAPR      ,  "
            sSQL += "FATURAS.DATAEM          AS FATURAS_DATAEM       , "
            sSQL += "FATURAS.DATAPROXLEIT    As FATURAS_DATAPROXLEIT , "
            sSQL += "FATURAS.DATALEIT        AS FATURAS_DATALEIT     , "
            sSQL += "FATURAS.DATALEITANT     As FATURAS_DATALEITANT  , "
            sSQL += "FATURAS.FASE            AS FATURAS_FASE         , "
            sSQL += "FATURAS.TA              As FATURAS_TA           , "
            sSQL += "FATURAS.TENSAO          AS FATURAS_TENSAO       , "
            sSQL += "FATURAS.CODHASH         As FATURAS_CODHASH      , "
            sSQL += "FATURAS.ITENSSERV       AS FATURAS_ITENSSERV    , "
            sSQL += "FATURAS.NSU             As FATURAS_NSU          , "
            sSQL += "FATURAS.CODBARRA        AS FATURAS_CODBARRA     , "
            sSQL += "FATURAS.DVCODBARRA      As FATURAS_DVCODBARRA   , "
            sSQL += "FATURAS.NUM_MED         AS FATURAS_NUM_MED      , "
            sSQL += "FATURAS.CONST_MED       As FATURAS_CONST_MED    , "
            sSQL += "FATURAS.ITENSIMP        AS FATURAS_ITENSIMP     , "
            sSQL += "FATURAS.DIAS            As FATURAS_DIAS         , "
            sSQL += "FATURAS.MENSAGEM_BANDEIRA AS FATURAS_MENSAGEM_BANDEIRA, "
            sSQL += "FATURAS.IRRIGACAO_AQUICULTURA As FATURAS_IRRIGACAO_AQUICULTURA, "
            sSQL += "FATURAS.MICRO_GERACAO AS FATURAS_MICRO_GERACAO, "
            sSQL += "FATURAS.TARIFA_BRANCA As FATURAS_TARIFA_BRANCA, "
            sSQL += "CLASSE.CODIGO           AS CLASSE_CODIGO        , "
            sSQL += "CLASSE.DESCRICAO        As CLASSE_DESCRICAO     , "
            sSQL += "UC_FATURAMENTO.CPF_CNPJ          AS UC_FATURAMENTO_CPF_CNPJ       , "
            sSQL += "UC_FATURAMENTO.INSC              As UC_FATURAMENTO_INSC           , "
            sSQL += "UC_FATURAMENTO.RG                AS UC_FATURAMENTO_RG             , "
            sSQL += "UC_FATURAMENTO.AGENC             As UC_FATURAMENTO_AGENC          , "
            sSQL += "UC_FATURAMENTO.CC                AS UC_FATURAMENTO_CC             , "
            sSQL += "UC_FATURAMENTO.NOME              As UC_FATURAMENTO_NOME           , "
            sSQL += "UC_FATURAMENTO.CIDADE            AS UC_FATURAMENTO_CIDADE         , "
            sSQL += "UC_FATURAMENTO.DISTRITO          As UC_FATURAMENTO_DISTRITO       , "
            sSQL += "UC_FATURAMENTO.BAIRRO            AS UC_FATURAMENTO_BAIRRO         , "
            sSQL += "UC_FATURAMENTO.END               As UC_FATURAMENTO_END            , "
            sSQL += "UC_FATURAMENTO.NUMERO            AS UC_FATURAMENTO_NUMERO         , "
            sSQL += "UC_FATURAMENTO.COMPLEMENT        As UC_FATURAMENTO_COMPLEMENT     , "
            sSQL += "UC_FATURAMENTO.CEP               AS UC_FATURAMENTO_CEP            , "
            sSQL += "UC_FATURAMENTO.UF                As UC_FATURAMENTO_UF             , "
            sSQL += "UC_FATURAMENTO.QUADRA            AS UC_FATURAMENTO_QUADRA         , "
            sSQL += "UC_FATURAMENTO.LOTE              As UC_FATURAMENTO_LOTE           , "
            sSQL += "UC_FATURAMENTO.ENTREGA           AS UC_FATURAMENTO_ENTREGA        , "
            sSQL += "UC_FATURAMENTO.CID_ENTREGA       As UC_FATURAMENTO_CID_ENTREGA    , "
            sSQL += "UC_FATURAMENTO.DIS_ENTREGA       AS UC_FATURAMENTO_DIS_ENTREGA    , "
            sSQL += "UC_FATURAMENTO.BAI_ENTREGA       As UC_FATURAMENTO_BAI_ENTREGA    , "
            sSQL += "UC_FATURAMENTO.END_ENTREGA       AS UC_FATURAMENTO_END_ENTREGA    , "
            sSQL += "UC_FATURAMENTO.NUM_ENTREGA       As UC_FATURAMENTO_NUM_ENTREGA    , "
            sSQL += "UC_FATURAMENTO.COMPL_ENTREGA     AS UC_FATURAMENTO_COMPL_ENTREGA  ,"
            sSQL += "UC_FATURAMENTO.CEP_ENTREGA       As UC_FATURAMENTO_CEP_ENTREGA    , "
            sSQL += "UC_FATURAMENTO.UF_ENTREGA        AS UC_FATURAMENTO_UF_ENTREGA     ,"
            sSQL += "UC_FATURAMENTO.QUA_ENTREGA       As UC_FATURAMENTO_QUA_ENTREGA    , "
            sSQL += "UC_FATURAMENTO.LOT_ENTREGA       AS UC_FATURAMENTO_LOT_ENTREGA    ,"
            sSQL += "UC_FATURAMENTO.ULTLEIT           As UC_FATURAMENTO_ULTLEIT        , "
            sSQL += "UC_FATURAMENTO.LEIT              AS UC_FATURAMENTO_LEIT           ,"
            sSQL += "UC_FATURAMENTO.GRUPO             As UC_FATURAMENTO_GRUPO          , "
            sSQL += "UC_FATURAMENTO.REGIAO            AS UC_FATURAMENTO_REGIAO         ,"
            sSQL += "UC_FATURAMENTO.UNID_ID           As UC_FATURAMENTO_UNID_ID        , "
            sSQL += "UC_FATURAMENTO.CONS_ID           AS UC_FATURAMENTO_CONS_ID        ,"
            sSQL += "UC_FATURAMENTO.CONJUGE_FATURA    As UC_FATURAMENTO_CONJUGE_FATURA ,"
            sSQL += "CONSUM.NOME             AS CONSUMIDOR_NOME      ,"
            sSQL += "CONSUM.NOME_CONJUGE     As CONSUMIDOR_CONJUGE   , "
            sSQL += "CONSUM.CEP              AS CONSUMIDOR_CEP       ,"
            sSQL += "CONSUM.UF               As CONSUMIDOR_UF        , "
            sSQL += "CONSUM.CGC              AS CONSUMIDOR_CGC       ,"
            sSQL += "CONSUM.INSC             As CONSUMIDOR_INSC      ,     "
            sSQL += "CONSUM.RG               AS CONSUMIDOR_RG        ,     "
            sSQL += "CONSUM.EMAIL            AS CONSUM_EMAIL             "
            ' Both source tables are aliased FATURAS, so the column list and filters stay valid
            ' either way; cmdGerar_Click makes the same check to pick the table name it passes to
            ' the invoice generator.
            If Me.chkemFaturamento.Checked Then
                sSQL += "FROM NFTRANSICAO As FATURAS    LEFT Join UC_FATURAMENTO On (UC_FATURAMENTO.ID = FATURAS.UNID_ID)    "
            Else
                sSQL += "FROM NF As FATURAS    LEFT Join UC_FATURAMENTO On (UC_FATURAMENTO.ID = FATURAS.UNID_ID)    "
            End If
            sSQL += "Left Join CONSUM ON(CONSUM.CONSREG =  FATURAS.CONS_ID)"
            sSQL += "Left Join CLASSE ON(CLASSE.CODIGO =  FATURAS.CODCLAS)"

            ' The constant true condition lets every later fragment start with AND; only units
            ' flagged 'S' for invoice email are returned.
            sSQL += "WHERE 1 = 1  AND UC_FATURAMENTO.ENVIO_EMAIL_FATURA = 'S'"

            ' Fragments that were not built are empty strings and add nothing to the query.
            sSQL = sSQL & sWhereRota & sWhereZLC & sWhereRef & sWhereGrupo

            objABD.QUERY_NAME = sSQL

            ' The SQL travels in objABD.QUERY_NAME, and the resulting table is stored in the form
            ' field dt, which the loop below iterates.
            dt = repABD.Consultar(objABD)


            Dim chc As ColumnHeader
            Dim sVencimento, sZLC, sConta, sLivro, sNomeAtend, sValorTotal, sEmail As String
            Dim sAnoRef As String
            Dim senderEmail As Object
            Dim sRecibo, sGrupo, sMesAnoRef, sNumNF As String


            lstMail.Items.Clear()
            lstMail.Columns.Clear()

            ' Columns were just cleared, so this condition holds on every call and the columns are
            ' always recreated; widths are given in twips and converted to pixels.
            If lstMail.Columns.Count <= 1 Then
                ' Column order defines the indexes used elsewhere: 0 ZLC (item text), 1 Nome, 2
                ' Vencimento, 3 Valor, 4 Email, 5 Mes.Ref, 6 Grupo, 7 NumNF.
                chc = lstMail.Columns.Add("", "ZLC", CInt(TwipsToPixelsX(1900)))
                chc = lstMail.Columns.Add("", "Nome", CInt(TwipsToPixelsX(3200)))
                chc = lstMail.Columns.Add("", "Vencimento", CInt(TwipsToPixelsX(1100)))
                chc = lstMail.Columns.Add("", "Valor", CInt(TwipsToPixelsX(1200)))
                chc = lstMail.Columns.Add("", "Email", CInt(TwipsToPixelsX(2500)))
                chc = lstMail.Columns.Add("", "Mes.Ref", CInt(TwipsToPixelsX(1000)))
                chc = lstMail.Columns.Add("", "Grupo", CInt(TwipsToPixelsX(1000)))
                chc = lstMail.Columns.Add("", "NumNF", CInt(TwipsToPixelsX(1000)))
            End If

            If dt.Rows.Count > 0 Then

                ' The progress bar is first set up with the row count, then called with a step of
                ' 1 after each row is added.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "...carregando as informações na lista")

                For Each dr As DataRow In dt.Rows

                    ' Null zona, livro or conta become "0", and the other null fields become empty
                    ' strings; a row with zona 12, livro 3 and conta 45 gets sRecibo 12.3.45, and
                    ' one with all three null gets 0.0.0.
                    sZLC = IIf(IsDBNull(dr.Item("FATURAS_ZONA")) = True, "0", dr.Item("FATURAS_ZONA"))
                    sLivro = IIf(IsDBNull(dr.Item("FATURAS_LIVRO")) = True, "0", dr.Item("FATURAS_LIVRO"))
                    sConta = IIf(IsDBNull(dr.Item("FATURAS_CONTA")) = True, "0", dr.Item("FATURAS_CONTA"))
                    sNomeAtend = IIf(IsDBNull(dr.Item("CONSUMIDOR_NOME")) = True, "", dr.Item("CONSUMIDOR_NOME"))
                    sVencimento = IIf(IsDBNull(dr.Item("FATURAS_DATAVENC")) = True, "", dr.Item("FATURAS_DATAVENC"))
                    sValorTotal = IIf(IsDBNull(dr.Item("FATURAS_VALORTOT")) = True, "", dr.Item("FATURAS_VALORTOT"))
                    sEmail = IIf(IsDBNull(dr.Item("CONSUM_EMAIL")) = True, "", dr.Item("CONSUM_EMAIL"))

                    sRecibo = sZLC & "." & sLivro & "." & sConta
                    sGrupo = IIf(IsDBNull(dr.Item("FATURAS_GRUPO")) = True, "", dr.Item("FATURAS_GRUPO"))
                    sMesAnoRef = IIf(IsDBNull(dr.Item("FATURAS_MESANO_REF")) = True, "", dr.Item("FATURAS_MESANO_REF"))
                    sNumNF = IIf(IsDBNull(dr.Item("FATURAS_NUMNF")) = True, "", dr.Item("FATURAS_NUMNF"))

                    ' Moves characters 5-6 in front of characters 1-4 with a slash between them,
                    ' turning year-then-month into month/year; an empty value yields just "/".
                    sMesAnoRef = Mid(sMesAnoRef, 5, 2) & "/" & Mid(sMesAnoRef, 1, 4)
                    If Trim(sEmail) <> "" Then
                        senderEmail = Split(sEmail, "@")

                        If InStr(1, sEmail, "@") = 0 And sEmail <> "" Then
                            sEmail = ""

                        ElseIf senderEmail(1) = "" Then
                            sEmail = ""
                        ElseIf InStr(1, senderEmail(1), ".") = 0 Then
                            sEmail = ""
                        End If

                    End If


                    ' Subitems are added in column order after the item text; the email is
                    ' lowercased, and the value is prefixed with R$ only for display.
                    With lstMail
                        .Items.Add(sRecibo)
                        .Items(.Items.Count - 1).SubItems.Add(sNomeAtend)
                        .Items(.Items.Count - 1).SubItems.Add(sVencimento)
                        .Items(.Items.Count - 1).SubItems.Add("R$ " & sValorTotal)
                        .Items(.Items.Count - 1).SubItems.Add(LCase(sEmail))
                        .Items(.Items.Count - 1).SubItems.Add(sMesAnoRef)
                        .Items(.Items.Count - 1).SubItems.Add(sGrupo)
                        .Items(.Items.Count - 1).SubItems.Add(sNumNF)

                    End With

                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "...carregando as informações na lista")


                Next

            Else
                MsgBox("Não existe registro para a seleção", MsgBoxStyle.Information, "Aviso")
            End If


        Catch ex As Exception
            ' Any failure while querying or filling the list ends the load and reports
            ' Err.Description together with the routine name.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "sCarregaListView" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Evento - Cmd"

    Private Sub cmdLocalizaReimpressao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLocalizaReimpressao.Click
        Try
            ' Shows frmLocalizaUnidade and then passes it "U" and this form as the caller through
            ' SetaLocalizaUnidade.
            frmLocalizaUnidade.Show()
            frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, "")

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdLocalizaReimpressao_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' ItemCheck fires before the check state changes, so forcing NewValue to Unchecked stops any
    ''' row whose Email column (index 4) is empty from ever becoming checked.
    ''' </summary>
    Private Sub lstMail_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstMail.ItemCheck


        Dim lsvitem As ListViewItem = Me.lstMail.Items(e.Index)

        Try
            With Me.lstMail
                If .Items(e.Index).SubItems(4).Text = "" Then  'Email = ""
                    e.NewValue = CheckState.Unchecked
                End If

            End With
        Catch ex As Exception
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: lsvrotas_itemcheck" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checking the box checks only rows that have an email; unchecking it clears every row.
    ''' </summary>
    Private Sub chktodos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chktodos.CheckedChanged
        Dim i As Short

        Try
            If chktodos.Checked = True Then

                For i = 0 To lstMail.Items.Count - 1
                    If lstMail.Items(i).SubItems(4).Text <> "" Then
                        lstMail.Items(i).Checked = True

                    End If
                Next
            ElseIf chktodos.Checked = False Then
                For i = 0 To lstMail.Items.Count - 1
                    lstMail.Items(i).Checked = False

                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "chktodos_CheckedChanged" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub



    ''' <summary>
    ''' For each checked row, generates the invoice PDF in sCaminhoAnexo for group A or B, emails
    ''' it, and deletes it. It then shows either the collected failures or a completion message.
    ''' </summary>
    Private Sub cmdGerar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGerar.Click
        Dim i As Integer
        Dim lista As Object
        Dim receiver, sZLC As String
        Dim senderEmail(10) As String
        Dim sValor As String
        Dim sData, sHora As String
        Dim cabFrm As frmImpFaturas = New frmImpFaturas
        Dim sUnidID As String
        Dim sNome As String
        Dim sMesRef As String
        Dim objAGeraFatura As classAPIGerarFaturas = New classAPIGerarFaturas

        Dim chc As ColumnHeader
        Dim lsvItem As ListViewItem

        Dim lLinhas As Long

        Dim sTabelaPesquisar As String

        Try
            ' lblerro is cleared here, and its text after the loop decides between the failure
            ' panel and the Finalizado message.
            Me.lblerro.Text = ""

            BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, lstMail.Items.Count, "...carregando as informações na lista")
            ' Controls are disabled during generation and re-enabled by LigDes(True) on the
            ' success path and in the Catch block.
            Me.LigDes(False)

            lLinhas = (CInt(lstMail.Items.Count))
            ' ReDim with lLinhas gives indexes 0 through lLinhas, one slot per list row index i
            ' passed to EnviarEmail.
            ReDim sTratamentoErro(lLinhas)

            If Me.chkemFaturamento.Checked = True Then
                sTabelaPesquisar = "nftransicao"
            Else
                sTabelaPesquisar = "nf"
            End If

            For i = 0 To lstMail.Items.Count - 1
                If lstMail.Items(i).Checked = True Then
                    sZLC = lstMail.Items(i).Text
                    sNome = lstMail.Items(i).SubItems(1).Text
                    receiver = lstMail.Items(i).SubItems(4).Text
                    ' The email column may hold several addresses separated by semicolons; the
                    ' first one becomes the main recipient, and the whole split array is passed
                    ' along as well.
                    lista = Split(receiver, ";")
                    receiver = lista(0)

                    ' sUnidID reads column 6 (Grupo) and sValor reads column 7 (NumNF); sValor
                    ' goes to the generators both converted with CDbl and as text.
                    sUnidID = lstMail.Items(i).SubItems(6).Text
                    sValor = lstMail.Items(i).SubItems(7).Text
                    sMesRef = lstMail.Items(i).SubItems(5).Text

                    If Trim(receiver) <> "" Then
                        ' Group A and group B use different generators with different argument
                        ' lists; a row whose Grupo is neither generates and sends nothing but
                        ' still advances the progress bar.
                        If UCase(sUnidID) = "A" Then
                            cabFrm.chkFaturaEmail.Checked = True
                            objAGeraFatura.frmImpFaturas = cabFrm
                            Call objAGeraFatura.GeraFaturaGrupoA("FORM", String.Empty, String.Empty, String.Empty, 0, Support.Format(dtpMesAno.Value, "mm/yyyy"), CDbl(sValor), 0, sTabelaPesquisar, 0, sZLC, sValor, sCaminhoAnexo, "", False)
                        ElseIf UCase(sUnidID) = "B" Then
                            cabFrm.chkFaturaEmail.Checked = True
                            objAGeraFatura.frmImpFaturas = cabFrm
                            Call objAGeraFatura.GeraFaturaGrupoB("FORM", String.Empty, String.Empty, String.Empty, 0, Support.Format(dtpMesAno.Value, "mm/yyyy"), CDbl(sValor), 0, sTabelaPesquisar, sZLC, sValor, sCaminhoAnexo, False)
                        End If

                        Me.lblInfo.Text = "Iniciando o envio do email para a identificação: " & sZLC

                        If UCase(sUnidID) = "A" Or UCase(sUnidID) = "B" Then
                            ' The attachment is always sCaminhoAnexo plus fatura.pdf, so each
                            ' checked row reuses the same file path.
                            EnviarEmail(receiver, lista, sCaminhoAnexo & "fatura.pdf", sNome, sMesRef, sZLC, i)
                        End If

                        ' Deletes the generated file after sending so the next row starts without
                        ' it; the Dir check avoids a delete call when no file was produced, and
                        ' the file goes to the recycle bin with dialogs allowed.
                        If Dir(sCaminhoAnexo & "fatura.pdf") <> "" Then
                            My.Computer.FileSystem.DeleteFile(sCaminhoAnexo & "fatura.pdf", FileIO.UIOption.AllDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
                        End If

                    End If
                End If
                ' Advances for every row, checked or not, matching the maximum set from
                ' lstMail.Items.Count.
                BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "...gerando as faturas e preparando para envio do Email")
            Next

            ' A non-empty lblerro switches to the failure panel and disables the search, generate
            ' and reprint buttons.
            If lblerro.Text <> "" Then
                Me.lstinfo.Items.Clear()
                Me.lstinfo.Columns.Clear()
                Me.pnlinformacao.Visible = True
                Me.cmdLocalizar.Enabled = False
                Me.cmdGerar.Enabled = False
                Me.cmdLocalizaReimpressao.Enabled = False

                If Me.lstinfo.Columns.Count <= 1 Then
                    chc = Me.lstinfo.Columns.Add("Informações de Falha no Envio de Email", TwipsToPixelsX(8000))
                End If


                ' The loop runs over every slot up to lLinhas inclusive and lists only non-Nothing
                ' entries, so only rows that recorded a failure appear.
                For i = 0 To CInt(lLinhas)
                    With Me.lstinfo
                        If IsNothing(sTratamentoErro(i)) = False Then
                            .Items.Add(sTratamentoErro(i))
                        End If
                    End With
                Next

            Else
                ' Reached only when no failure text was set; controls are re-enabled here.
                MessageBox.Show("Finalizado")
                Call LigDes(True)
            End If

        Catch ex As Exception
            ' An exception stops the remaining rows, reports the error, and re-enables the
            ' controls.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdGerar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call LigDes(True)
        End Try
    End Sub

#End Region


End Class
