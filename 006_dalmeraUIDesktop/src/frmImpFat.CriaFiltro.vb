' Builds and reads the per-station work tables behind the billing import form, and composes its
' report subtitles. CriaFiltro drops and recreates filtro and filtrodt, then fills them from
' dtGlobal. It writes one filtro row per record and one filtrodt row per service code starting
' with 9030, 9040 or 9080. detalhaDiversos later sums filtrodt by code into one of three AUX
' tables, which are dropped when the form closes. Each statement goes through the shared
' objExecAtualizaBancoDados and objAtualizaBancoDados objects, so their QUERY_NAME must be set
' right before each Execute or Consultar.
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Microsoft.VisualBasic.FileIO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Friend Class frmImpFat
    Inherits System.Windows.Forms.Form

    Private Sub CriaFiltro()
        Dim strselect As String
        Dim contador As Integer
        Dim insert As String
        Dim filtroInsert As String
        Dim FiltroInsertDt As String
        Try

            ' Every helper table ends in the machine name as fSufixoEstacao gives it, for example
            ' "PC-0142" gives "PC_0142".
            FiltroInsert = "Filtro" + fSufixoEstacao()
            FiltroInsertDt = "Filtrodt" + fSufixoEstacao()
            ' Dropping before creating means each run starts with empty tables built from the
            ' schema below, even if an earlier run stopped halfway.
            strselect = "DROP TABLE IF EXISTS filtro" + fSufixoEstacao() + ""

            objExecAtualizaBancoDados.QUERY_NAME = strselect
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)
            ' The columns here must stay in the same order as the values in the filtro insert
            ' below, because that insert gives no column list: 3 text columns, 27 numeric columns,
            ' then mesano and numnf, for 32 in all.
            strselect = "create table filtro" + fSufixoEstacao() + " (classe varchar(6),ta varchar(6),tipouc varchar(2),kwhc int(10),kwhf int(10),kw double,consumo double,fp double,dematot double,icms double"
            strselect = strselect + ",cip double,ece double,icmsece double,multece double,eae double,icmseae double,multeae double,juros double"
            strselect = strselect + ",kwhP int(10),consponta double,kwhFP int(10),consFponta double,kwP int(10),demaponta double,kwFP int(10),demaFponta double"
            strselect = strselect + ",kwUponta int(10),ultraponta double,kwUfp int(10),ultraFponta double,mesano varchar(7),numnf double"
            strselect = strselect + ",KEY `KeyClas` (`classe`), KEY `KeyTipo` (`tipouc`))"
            'CONSUMO, DEMANDA, ULTRAPASSAGEM, MULTAS
            objExecAtualizaBancoDados.QUERY_NAME = strselect
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)
            strselect = "DROP TABLE IF EXISTS filtrodt" + fSufixoEstacao() + ""
            objExecAtualizaBancoDados.QUERY_NAME = strselect
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)
            ' The 12 columns here line up with the positional values of the filtrodt insert in the
            ' loop. The index on cod serves the grouping by cod in detalhaDiversos.
            strselect = "create table filtrodt" + fSufixoEstacao() + " (classe varchar(6),ta varchar(6),tipouc varchar(2),cod varchar(20),valor double,kwhc int(10),valor9030 double,valor9040 double,valor9080 double,mesano varchar(7),numnf double,kwhf int(10)"
            strselect = strselect + ",KEY `KeyClas` (`classe`), KEY `KeyTipo` (`tipouc`),  KEY `KeyCod` (`cod`))"


            objExecAtualizaBancoDados.QUERY_NAME = strselect
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)
            ' With no rows in dtGlobal, both tables are left created but empty.
            If dtGlobal.Rows.Count > 0 Then
                moduleGlobal.BarraProgresso(ProgressBarReaviso, lblPercReaviso, lblInfoReaviso, 0, dtGlobal.Rows.Count, " Populando tabelas ")
                contador = 0

                ' Any exception stops the whole loop at the Catch, so rows already inserted stay
                ' and the remaining ones are skipped.
                For Each row As DataRow In dtGlobal.Rows
                    contador = contador + 1
                    info.Text = "Processando: " & contador & " de " & dtGlobal.Rows.Count
                    info.Refresh()


                    insert = "insert into filtro" + fSufixoEstacao() + " values ('"

                    ' EscapaTexto is needed on every text value, because the statement is built by
                    ' string concatenation.
                    insert = insert & EscapaTexto(row.Item("codclas")) & "','" & EscapaTexto(row.Item("ta")) & "','" & EscapaTexto(row.Item("Tipouc")) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302010008", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302010009", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302020015", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302020008", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302060001", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302020017", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302030009", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302990006", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302070005", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302030006", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302050004", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302070004", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302030005", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302050003", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302050002", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302010010", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302020010", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302010011", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302020011", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302010021", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302020021", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302010025", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302020025", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302010022", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302020022", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302010026", CStr(row.Item("itensserv"))))) & "'"
                    insert = insert & ",'" & Str(CDbl(ModuloGlobal.ChecaItensServ("0302020026", CStr(row.Item("itensserv"))))) & "'"

                    ' mesano and numnf close the row as the last two of the 32 values.
                    insert = insert & ",'" & EscapaTexto(row.Item("mesano")) & "','" & EscapaTexto(row.Item("numnf")) & "')"

                    objExecAtualizaBancoDados.QUERY_NAME = insert
                    repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)

                    ' The loop bound is the character length of the trimmed itensserv text, and
                    ' IndCodServ grows by one after each BuscaCodItem call. CodServ and VlrCodServ
                    ' are read from moduleGlobal after each call, so that shared state carries the
                    ' result of BuscaCodItem.
                    Dim qtdModalidadesItem As Long = Len(Trim(row.Item("itensserv")))
                    moduleGlobal.IndCodServ = 1
                    Do While moduleGlobal.IndCodServ <= qtdModalidadesItem
                        moduleGlobal.BuscaCodItem(moduleGlobal.IndCodServ, Trim(row.Item("itensserv")))
                        ' Only codes whose first four characters are 9030, 9040 or 9080 get a
                        ' filtrodt row. A code shorter than four characters never matches.
                        If Mid(moduleGlobal.CodServ, 1, 4) = "9030" Or Mid(moduleGlobal.CodServ, 1, 4) = "9040" Or Mid(moduleGlobal.CodServ, 1, 4) = "9080" Then

                            strselect = "insert into filtrodt" + fSufixoEstacao() + "  values('"
                            ' Values go in column order: class, ta, tipouc, code, the value from
                            ' BuscaCodItem, then kwhc. Val turns a result that does not start with
                            ' a number into 0.
                            strselect = strselect & EscapaTexto(row.Item("codclas")) & "','" & EscapaTexto(row.Item("ta")) & "','" & EscapaTexto(row.Item("tipoUc")) & "','" & EscapaTexto(moduleGlobal.CodServ) & "','" & EscapaTexto(moduleGlobal.VlrCodServ) & "','" & Val(CStr(ModuloGlobal.ChecaItensServ("0302010008", CStr(row.Item("itensserv"))))) & "'"
                            ' valor9030, valor9040 and valor9080 are always written as 0 here.
                            strselect = strselect & ",'0','0','0'"

                            ' The last value fills kwhf with the same ChecaItensServ code that the
                            ' filtro row uses for kwhf, passed as text without Str.
                            strselect = strselect & ",'" & EscapaTexto(row.Item("mesano")) & "','" & EscapaTexto(row.Item("numnf")) & "','" & EscapaTexto(ModuloGlobal.ChecaItensServ("0302010009", CStr(row.Item("itensserv")))) & "')"
                            objExecAtualizaBancoDados.QUERY_NAME = strselect
                            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)

                        End If
                        moduleGlobal.IndCodServ = moduleGlobal.IndCodServ + 1
                    Loop
                    moduleGlobal.BarraProgresso(ProgressBarReaviso, lblPercReaviso, lblInfoReaviso, 1, 0, " Populando Tabelas ")
                    ' DoEvents lets the form repaint the labels and progress bar between rows, but
                    ' it also lets other form events run during the loop.
                    System.Windows.Forms.Application.DoEvents()
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CriaFiltro" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub
    ''' <summary>
    ''' Backslashes are doubled and single quotes are doubled, so a value can sit inside a quoted
    ''' literal; for example O'Neil\x becomes O''Neil\\x. Convert.ToString turns DBNull into an
    ''' empty string.
    ''' </summary>
    Private Shared Function EscapaTexto(ByVal valor As Object) As String
        Return Convert.ToString(valor).Replace("\", "\\").Replace("'", "''")
    End Function
    ''' <summary>
    ''' CriaFiltro runs first, so filtro and filtrodt are rebuilt before criafiltro2 is called.
    ''' </summary>
    Private Sub montaSimplificado()
        CriaFiltro()
        criafiltro2()
    End Sub

    ''' <summary>
    ''' Oque is a code prefix such as 9030, and it picks both the filtrodt rows and the AUX table
    ''' that receives the sums. estado decides whether the multece total is copied into the
    ''' convenios table afterwards.
    ''' </summary>
    Private Sub detalhaDiversos(ByRef Titu As String, ByRef Oque As String, ByRef estado As Boolean)
        Dim texto As String
        Dim salto As Short
        Dim temconv As Double
        Dim tembonusdif As Double
        Dim textoins As String
        Dim temConvenio As Boolean
        Try


            ' The inner join with codigos drops any filtrodt code that has no matching
            ' codigos.num, so its value is left out of the sums. The grouping yields one row per
            ' code with its total valor.
            texto = "select distinct a.cod cod,b.descri descri,sum(a.valor) valor from `filtrodt" + fSufixoEstacao() + "` a,codigos b"
            texto = texto + " where cod like '" + EscapaTexto(Oque) + "%' and a.cod=b.num group by a.cod order by a.cod"
            objAtualizaBancoDados.QUERY_NAME = texto
            dt = repositorioAtualizaBancosDados.Consultar(objAtualizaBancoDados)
            temconv = 0.0
            tembonusdif = 0.0
            salto = 2

            For Each row As DataRow In dt.Rows


                ' A prefix other than the three tested here runs the query but inserts nothing.
                If Oque = "9040" Then
                    textoins = "INSERT INTO AUX_SERVICOS_TAXADOS" & fSufixoEstacao() & " SET "
                    textoins = textoins & "CODIGO = '" & EscapaTexto(row.Item("COD")) & "' ,"
                    textoins = textoins & "DESCRICAO = '" & EscapaTexto(row.Item("DESCRI")) & "' ,"
                    textoins = textoins & "VALOR = '" & EscapaTexto(row.Item("VALOR")) & "'"
                    objExecAtualizaBancoDados.QUERY_NAME = textoins
                    repositorioAtualizaBancosDados.Execute(objExecAtualizaBancoDados)
                ElseIf Oque = "9030" Then
                    textoins = "INSERT INTO AUX_CONVENIOS_DIVERSOS" & fSufixoEstacao() & " SET "
                    textoins = textoins & "CODIGO = '" & EscapaTexto(row.Item("COD")) & "' ,"
                    textoins = textoins & "DESCRICAO = '" & EscapaTexto(row.Item("DESCRI")) & "' ,"
                    textoins = textoins & "VALOR = '" & EscapaTexto(row.Item("VALOR")) & "'"
                    objExecAtualizaBancoDados.QUERY_NAME = textoins
                    repositorioAtualizaBancosDados.Execute(objExecAtualizaBancoDados)
                    ' temConvenio becomes True only when the 9030 query returned at least one row.
                    temConvenio = True
                ElseIf Oque = "9080" Then
                    textoins = "INSERT INTO AUX_CONVENIOS_DIVERSOS_2" & fSufixoEstacao() & " SET "
                    textoins = textoins & "CODIGO = '" & EscapaTexto(row.Item("COD")) & "' ,"
                    textoins = textoins & "DESCRICAO = '" & EscapaTexto(row.Item("DESCRI")) & "' ,"
                    textoins = textoins & "VALOR = '" & EscapaTexto(row.Item("VALOR")) & "'"
                    objExecAtualizaBancoDados.QUERY_NAME = textoins
                    repositorioAtualizaBancosDados.Execute(objExecAtualizaBancoDados)

                End If
            Next
            tembonusdif = 0.0
            If estado And temConvenio Then
                ' SUM over the whole filtro table gives one total of multece for all records
                ' loaded by CriaFiltro.
                texto = "select sum(multece) multaecetot from `filtro" + fSufixoEstacao() + "` "
                objAtualizaBancoDados.QUERY_NAME = texto
                dt1 = repositorioAtualizaBancosDados.Consultar(objAtualizaBancoDados)
                If dt1.Rows.Count > 0 Then
                    For Each rowp As DataRow In dt1.Rows


                        tembonusdif = rowp.Item("multaecetot")
                        textoins = ""
                        ' The UPDATE has no WHERE clause, so every row of the convenios table gets
                        ' the same total, written as text from the Double.
                        textoins = "Update AUX_CONVENIOS_DIVERSOS" & fSufixoEstacao() & "  SET multaece = '" & tembonusdif & "'"
                        objExecAtualizaBancoDados.QUERY_NAME = textoins
                        repositorioAtualizaBancosDados.Execute(objExecAtualizaBancoDados)
                    Next
                Else
                    tembonusdif = 0.0
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: detalhaDiversos" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub
    ''' <summary>
    ''' Drops the three per-station AUX tables that detalhaDiversos fills. filtro and filtrodt are
    ''' left here and are only dropped when CriaFiltro runs again. If one drop fails, the drops
    ''' after it are skipped.
    ''' </summary>
    Private Sub frmImpFat_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_SERVICOS_TAXADOS" + fSufixoEstacao()
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_CONVENIOS_DIVERSOS" + fSufixoEstacao()
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists AUX_CONVENIOS_DIVERSOS_2" + fSufixoEstacao()
            repositorioExecAtualizaBancosDados.Execute(objExecAtualizaBancoDados)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmImpFat_FormClosed" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub
    ''' <summary>
    ''' Also sets the form field strSubtitulo. If an exception is caught, the function ends without
    ''' a Return and yields Nothing.
    ''' </summary>
    Private Function queGrupoTitulo() As String
        Try
            strSubtitulo = "Faturamento - Mês:"
            If txtMesano.Text <> "" Then
                strSubtitulo = strSubtitulo & txtMesano.Text
            Else
                strSubtitulo = strSubtitulo & " Todos"
            End If
            ' And binds tighter than Or, so the test means both boxes Checked (1) or both
            ' Unchecked (0). Either case prints GRUPO A e B. Mixed states, including Indeterminate
            ' (2), fall to the Else branch.
            If chkGrupoA.CheckState = 1 And chkGrupoB.CheckState = 1 Or chkGrupoA.CheckState = 0 And chkGrupoB.CheckState = 0 Then
                strSubtitulo = strSubtitulo & " - GRUPO A e B"
            Else
                If chkGrupoA.CheckState = 1 Then strSubtitulo = strSubtitulo & " - GRUPO A "
                If chkGrupoB.CheckState = 1 Then strSubtitulo = strSubtitulo & " - GRUPO B "
            End If
            Return strSubtitulo
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: queGrupoTitulo" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
    ''' <summary>
    ''' Sets the form field strSubTitulo2 as well, and needs LvClasses to hold at least ten items,
    ''' since indexes 1 to 9 are read.
    ''' </summary>
    Private Function queClasseSubTitulo2() As String
        Dim contador As Integer
        Dim strClasses As String
        Try
            strSubTitulo2 = "CLASSE: "
            ' When item 1 is checked, no class names are added and the result is just "CLASSE: ".
            If Not LvClasses.Items(1).Checked Then
                For contador = 1 To 9
                    If LvClasses.Items(contador).Checked Then
                        ' strClasses starts as Nothing, which VB compares equal to "". So the
                        ' first name gets no comma, and checked items with texts B and E give
                        ' "CLASSE: B,E".
                        If strClasses <> "" Then strClasses = strClasses & ","
                        strClasses = strClasses & LvClasses.Items(contador).Text
                    End If
                Next
            End If

            strSubTitulo2 = strSubTitulo2 & strClasses
            Return strSubTitulo2
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: OnOffProcMon" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Function
End Class
