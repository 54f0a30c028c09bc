' Fills Crystal Reports invoice layouts from the current generator's temporary invoice tables,
' then either exports the result to a PDF or shows it in a modal viewer. lPrint first loads the
' company logo and records which base table the transition checkbox selects. If the boleto box is
' ticked, it turns the requested report name into its boleto variant. The one branch whose name
' matches reads the invoice rows, adds company and GD columns row by row, and, depending on the
' layout, gathers items, history, consumption, boleto and reminder tables into one DataSet. Each
' table is named through its index right after it is added, and the report class binds by those
' names, so the order of Tables.Add matters. Any exception deletes every temporary invoice row of
' the generator and shows an error message.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Public Class frmImpFaturas
    Inherits Form

    ''' <summary>
    ''' Builds the dataset for the report named in vNomeRPT from the temporary invoice tables,
    ''' then either exports it to PDF or shows it in the viewer. Only one branch runs, chosen by
    ''' exact name match after the optional "_Boleto" suffix is added. A name that matches no
    ''' branch ends the method with no report and no message. When bGeraPDF is True the viewer
    ''' is never opened.
    ''' </summary>
    Sub lPrint(ByVal vNomeRPT As String, Optional ByVal bGeraPDF As Boolean = False)

        ' Each branch creates its own DataSet, so no table from an earlier call reaches a new
        ' report; only the tables added inside the chosen branch are bound.
        Dim vds As DataSet
        ' vTabela first holds the invoice rows and is then reassigned to the history or
        ' consumption result. vTabela2 is a scratch table for per-invoice lookups. vTabela3 holds
        ' items or reminders and vTabela4 holds boleto rows, depending on the branch.
        Dim vTabela, vTabela2, vTabela3, vTabela4 As DataTable
        ' A new DataColumn is created before every Columns.Add because a column object can belong
        ' to only one table. Reusing the variable is fine; adding the same column object twice
        ' would throw.
        Dim vdc As DataColumn
        ' Loaded once before the branch runs, then written unchanged into each invoice row of
        ' whichever branch runs.
        Dim vByteImagem As Byte()
        Dim Objeto As Object
        ' Every branch that prints replaces this instance with its own report class before calling
        ' SetDataSource, so the instance created here is never given data.
        Dim rptL As New CrystalDecisions.CrystalReports.Engine.ReportDocument 'objeto para o relatorio
        ' Used only in the Catch block, to delete the temporary rows after a failure.
        Dim AppGerarFaturas As New classAPIGerarFaturas

        Try

            ' The entidadetemp pair reads the invoice rows of the Grupo B and Barras branches. The
            ' entidadetemp2 pair below serves every Grupo A branch, including the Grupo A back
            ' side. Both are filtered by the same generator identifier.
            Dim entidadetemp As New entidadeTempFatura                    'objeto da entidade
            Dim repositoriotemp As New repositorioTempFatura              'objeto do repositorio

            Dim entidadetemp2 As New entidadeTempFaturaA                    'objeto da entidade
            Dim repositoriotemp2 As New repositorioTempFaturaA              'objeto do repositorio

            ' History rows are read once per print, after the invoice loop, and only by the Grupo
            ' A branches other than the back side.
            Dim entidadetemphist As New entidadeTempHistFaturaA                    'objeto da entidade
            Dim repositoriotemphist As New repositorioTempHistFaturaA              'objeto do repositorio

            ' One item entity is reused for every invoice. Its three key fields are overwritten
            ' before each Select_1 call, so nothing from the previous invoice is kept.
            Dim entidadetempItem As New entidadeTempItemFatura                    'objeto da entidade
            Dim repositoriotempItem As New repositorioTempItemFatura              'objeto do repositorio

            ' Read only by the three branches that add REL_FATURA_PRITAVEX_GRUPO_B_B: plain Grupo
            ' B, its boleto variant and the reminder layout.
            Dim entidade_cons As New entidadeConsumos                    'objeto da entidade
            Dim repositorio_cons As New repositorioConsumos              'objeto do repositorio

            ' Shared by the invoice loop of every branch that adds company columns. The Grupo B
            ' back side does no GD lookup.
            Dim entidade_gd As New entidadeGDTipo
            Dim repositorio_gd As New repositorioGDTipo

            ' The company entity is passed to Select as constructed, with no field set here. The
            ' logo comes from whatever rows that call returns.
            Dim entidade_Empresa As New entidadeEmpresa
            Dim repositorio_Empresa As New repositorioEmpresa

            ' Objeto is typed Object, so Count and the loop are resolved at run time. With
            ' several company rows, the last one's logo wins. With none, vByteImagem stays
            ' Nothing for every invoice.
            Objeto = repositorio_Empresa.Select(entidade_Empresa)
            If Objeto.Count <> 0 Then 'Existe empresa cadastrada
                For Each e As entidadeEmpresa In Objeto
                    vByteImagem = e.LOGOTIPO
                Next
            End If

            ' istrTabela is not declared in this method, so the table chosen from the
            ' transition checkbox outlives this call.
            istrTabela = IIf(chkNfTrans.CheckState = CheckState.Checked, "nftransicao", "nf")

            ' When the boleto box is ticked, "_Boleto" is appended to every report name except
            ' the three listed here. For example, "rptFaturaPritavexGrupoAH" becomes
            ' "rptFaturaPritavexGrupoAH_Boleto". Because of this, the branches without the
            ' suffix are reached only when the box is unticked. A caller that already passes a
            ' name ending in "_Boleto" with the box ticked gets "_Boleto_Boleto", which
            ' matches no branch.
            If chkImprimirFaturaBoleto.Checked = True Then
                ' For example, with the box ticked, "rptFaturaPritavexGrupoBVerso" stays as it is
                ' and reaches its own branch, while "rptFaturaPritavexGrupoBBarras" becomes
                ' "rptFaturaPritavexGrupoBBarras_Boleto".
                If vNomeRPT <> "rptFaturaPritavexGrupoBVerso" And vNomeRPT <> "rptFaturaPritavexGrupoAVerso" And vNomeRPT <> "rptFaturaPritavexGrupoB_Reaviso" Then
                    ' With the box unticked, a "_Boleto" branch is reached only when the caller
                    ' passes the suffixed name itself, for example
                    ' "rptFaturaPribeniaGrupoAH_Boleto".
                    vNomeRPT = vNomeRPT & "_Boleto"
                End If
            End If

            '''''''''''''
            '''''''''''''NOVO GRUPO A'''''''''''''
            '''''''''''''''''''''''''''''''''''''''
            If vNomeRPT = "rptFaturaPritavexGrupoAHNovo" Then

                ' Items table for all invoices of the run. Its column order is the positional
                ' order used by every Rows.Add below, so a column inserted here has to be
                ' inserted in those calls too.
                vTabela3 = New DataTable                                  'aqui, eu crio a minha tabela 2
                ' COD and NUMNF are Int32, so Rows.Add converts the values that come from
                ' Select_1. DBNull is accepted, but text that cannot become an integer throws and
                ' ends the print in the Catch block.
                vTabela3.Columns.Add("COD", GetType(Int32))
                vTabela3.Columns.Add("NUMNF", GetType(Int32))
                vTabela3.Columns.Add("DESCR", GetType(String))
                ' VALOR_ITEM is Double, so each item amount from the query is converted to Double
                ' on Rows.Add. The report receives the Double, not the query's original type.
                vTabela3.Columns.Add("VALOR_ITEM", GetType(Double))
                vTabela3.Columns.Add("CODITEM", GetType(String))
                vTabela3.Columns.Add("TA", GetType(String))
                vTabela3.Columns.Add("REF", GetType(String))
                vTabela3.Columns.Add("MESANO", GetType(String))
                vTabela3.Columns.Add("CLASSE", GetType(String))
                ' ANOMES_FAT holds the value Select_1 returns for each item; the item entity
                ' received the invoice's MESANOREF in that field.
                vTabela3.Columns.Add("ANOMES_FAT", GetType(String))

                vds = New DataSet
                entidadetemp2.NOMEMAQUINA = strUsuarioGeradorFatura
                ' Temporary rows are selected by NOMEMAQUINA, which is set to the identifier
                ' of whoever generated the invoices, not to a machine name taken here.
                vTabela = repositoriotemp2.SelectOthersTables(entidadetemp2)
                ' The extra company and TIPOGD columns are added only when the query returned
                ' rows. An empty result reaches the dataset without them, which is harmless
                ' only because the empty check before binding stops the report.
                If vTabela.Rows.Count > 0 Then
                    ' These names must not already exist in the SelectOthersTables result;
                    ' Columns.Add throws on a duplicate name. The loop below also requires the
                    ' result to carry CONS_ID, UNID_ID, ZONA, LIVRO, CONTA, NUMNF, MESANO and
                    ' MESANOREF.
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    ' Fifteen columns are appended in this block, after the query's own columns.
                    ' Each starts as DBNull in every existing row until the loop below writes it
                    ' for that row.
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    ' The progress range is the number of invoice rows; each finished row
                    ' advances it once.
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    ' Each invoice row is filled in place. The company values are written
                    ' again on every row, so all invoices in one print carry the same company
                    ' data.
                    For Each linha As DataRow In vTabela.Rows
                        ' This forces a full collection and waits for finalizers before each
                        ' invoice, and again after it. This affects memory timing and speed
                        ' only, never the dataset contents.
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        ' ENVIAEMAIL is set to "N" in every branch that adds company columns; this
                        ' method never writes another value.
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        ' CEP, fax, phone and e-mail come from GetConfig on every row; the
                        ' other company fields come from globals loaded elsewhere.
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        ' TIPOGD defaults to a single space, so an invoice with no GD record
                        ' shows a blank instead of a null.
                        linha.Item("TIPOGD") = " "

                        ' entidade_gd is shared across rows. All five key fields are
                        ' overwritten each time, so no key from the previous invoice carries
                        ' over.
                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        ' The result is typed Object, so Count and the loop below bind at run
                        ' time, as with the company lookup. This runs one GD query per invoice.
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        ' If several GD records match, the loop leaves the TIPO of the last
                        ' one.
                        If vDadosGD.Count > 0 Then
                            ' The For Each casts each element to entidadeGDTipo. An element of
                            ' another type throws InvalidCastException and ends the print in the
                            ' Catch block.
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        ' MESANOREF of the invoice is passed as ANOMES_FAT of the item query,
                        ' while MESANO is passed under its own name.
                        Dim c1 As Object = linha.Item("NUMNF")
                        Dim c2 As Object = linha.Item("MESANO")
                        Dim c3 As Object = linha.Item("MESANOREF")

                        entidadetempItem.NUMNF = c1
                        entidadetempItem.MESANO = c2
                        entidadetempItem.ANOMES_FAT = c3
                        ' Select_1 runs once per invoice, so a print of N invoices makes N item
                        ' queries on top of the N GD queries.
                        vTabela2 = repositoriotempItem.Select_1(entidadetempItem)

                        ' Items are copied in the order Select_1 returns them. Copying stops
                        ' at the first item whose DESCR is null, so any later items of the
                        ' same invoice are not printed, even if their DESCR is filled.
                        For Each linha2 As DataRow In vTabela2.Rows
                            ' The NUMNF/MESANO/ANOMES_FAT triple selects the items of one
                            ' invoice, and all invoices' items accumulate in vTabela3.
                            If IsDBNull(linha2.Item("DESCR")) = False Then
                                ' All three paths below add the same ten values in the same order.
                                ' A change to the item row shape has to be made in each of them.
                                If String.IsNullOrEmpty(strForm) = False Then
                                    If strForm = "frmFatGrupoA" Then
                                        ' The argument order must follow the column order of
                                        ' vTabela3. A null REF becomes "" here, while other
                                        ' null fields are stored as DBNull.
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    Else
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    End If
                                Else
                                    vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                End If
                            Else
                                ' Exit For leaves only the inner item loop. The invoice still gets
                                ' its progress step, and the next invoice is processed normally.
                                Exit For
                            End If
                        Next

                        ' Called after the items are copied, so an exception in the item lookup
                        ' leaves the bar short of its maximum when the Catch block runs.
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If
                ' Each table is renamed through its index right after it is added, so the
                ' order of Tables.Add decides which name each table gets. The report binds its
                ' tables by these names, so renaming or reordering them breaks the layout
                ' binding.
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                entidadetemphist.NOMEMAQUINA = strUsuarioGeradorFatura
                ' The history query is filtered only by the generator identifier, so it loads
                ' even when the invoice table is empty.
                vTabela = repositoriotemphist.Select(entidadetemphist)
                ' Tables.Add takes the table that vTabela points to now. The invoice table added
                ' earlier stays at index 0, because reassigning the variable does not detach it
                ' from the dataset.
                vds.Tables.Add(vTabela)
                vds.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                ' Items go at index 2, after history. The "_C" name depends on that position.
                vds.Tables.Add(vTabela3)   'aqui, eu coloco a tabela 2 no meu DataSet
                vds.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"

                ' Only the invoice table decides whether there is anything to print. Empty
                ' history or item tables still produce a report.
                If vds.Tables(0).Rows.Count = 0 Then
                    ' In PDF mode this message still appears and no file is written. The call
                    ' returns only after the user closes the message.
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' The report class is created only when there are rows to print, so an empty
                    ' run never instantiates it.
                    rptL = New rptFaturaPritavexGrupoAHNovo
                    ' The data is bound before the PDF check, so the exported file and the viewer
                    ' show the same dataset.
                    rptL.SetDataSource(vds)

                    If bGeraPDF = True Then
                        ' sCaminhoPDF is concatenated as is, so it must end with a path
                        ' separator. For example, "C:\saida\" gives "C:\saida\fatura.pdf".
                        ' Every branch writes the same file name.
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        ' Returning here skips the viewer; the PDF is the only output of this
                        ' call.
                        Exit Sub
                    End If

                    ' The viewer is shown modally, so this method returns only after the user
                    ' closes it.
                    frmViewRelatorios.rpt = rptL
                    ' Zoom is set before the dialog opens, so each print starts at 100 percent.
                    frmViewRelatorios.CRViewer.Zoom(100)
                    ' Every branch uses the same window title, so the caption does not tell which
                    ' layout is shown.
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ''''''''''''''NOVO GRUPO A + BOLETO BRADESCO  - NÃO SELECIONA '''''''''''
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ElseIf vNomeRPT = "rptFaturaPritavexGrupoAHNovo_Boleto" Or vNomeRPT = "rptFaturaPribeniaGrupoAHNovo_Boleto" Then

                ' Same invoice, history and item handling as the branch without boleto, plus
                ' one boleto row set per invoice in vTabela4.
                vTabela3 = New DataTable                                  'aqui, eu crio a minha tabela 2
                ' With the boleto box ticked, "rptFaturaPribeniaGrupoAHNovo" becomes
                ' "rptFaturaPribeniaGrupoAHNovo_Boleto" and lands here. With the box unticked,
                ' that plain name matches no branch, because only the Pritavex name has a plain
                ' Grupo A Novo branch.
                vTabela3.Columns.Add("COD", GetType(Int32))
                vTabela3.Columns.Add("NUMNF", GetType(Int32))
                vTabela3.Columns.Add("DESCR", GetType(String))
                vTabela3.Columns.Add("VALOR_ITEM", GetType(Double))
                vTabela3.Columns.Add("CODITEM", GetType(String))
                vTabela3.Columns.Add("TA", GetType(String))
                vTabela3.Columns.Add("REF", GetType(String))
                vTabela3.Columns.Add("MESANO", GetType(String))
                vTabela3.Columns.Add("CLASSE", GetType(String))
                vTabela3.Columns.Add("ANOMES_FAT", GetType(String))

                ' Boleto table. Its column order is the positional order of every
                ' vTabela4.Rows.Add below.
                vTabela4 = New DataTable
                ' NUMNF is Int32 here, so each boleto NUMNF returned by FaturaBanco is converted
                ' on add, and a value that is not an integer throws.
                vTabela4.Columns.Add("NUMNF", GetType(Int32))
                vTabela4.Columns.Add("ACEITE_BANCO", GetType(String))
                vTabela4.Columns.Add("AGENCIA_CODBENEFICIARIO_BANCO", GetType(String))
                vTabela4.Columns.Add("CARTEIRA_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIE_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIES_BANCO", GetType(String))
                ' IMAGE_BANCO is a byte-array column, so the image value from FaturaBanco has to
                ' be a byte array or DBNull; any other type fails on Rows.Add.
                vTabela4.Columns.Add("IMAGE_BANCO", GetType(Byte()))
                vTabela4.Columns.Add("NOME_BANCO", GetType(String))
                vTabela4.Columns.Add("NOSSONUMERO_BANCO", GetType(String))
                vTabela4.Columns.Add("NUMERO_BANCO", GetType(String))

                vds = New DataSet
                entidadetemp2.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp2.SelectOthersTables(entidadetemp2)
                If vTabela.Rows.Count > 0 Then
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    ' In this branch the invoice rows must also carry BANCO_FATUR, DVCODBARRA and
                    ' CODBARRA, which are read after the items. A missing column makes Item throw,
                    ' and the Catch block runs.
                    For Each linha As DataRow In vTabela.Rows
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        linha.Item("TIPOGD") = " "

                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        If vDadosGD.Count > 0 Then
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        Dim c1 As Object = linha.Item("NUMNF")
                        Dim c2 As Object = linha.Item("MESANO")
                        Dim c3 As Object = linha.Item("MESANOREF")

                        entidadetempItem.NUMNF = c1
                        entidadetempItem.MESANO = c2
                        entidadetempItem.ANOMES_FAT = c3
                        vTabela2 = repositoriotempItem.Select_1(entidadetempItem)

                        For Each linha2 As DataRow In vTabela2.Rows
                            If IsDBNull(linha2.Item("DESCR")) = False Then
                                If String.IsNullOrEmpty(strForm) = False Then
                                    If strForm = "frmFatGrupoA" Then
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    Else
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    End If
                                Else
                                    vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                End If
                            Else
                                Exit For
                            End If
                        Next

                        ' NUMNF is read again from the invoice row for the boleto lookup.
                        c1 = linha.Item("NUMNF")
                        ' A null or blank BANCO_FATUR is sent to FaturaBanco as "0" rather
                        ' than as an empty string. Convert.ToString turns DBNull into "",
                        ' which is why one whitespace test covers both null and blank.
                        Dim strBanco As String = If(String.IsNullOrWhiteSpace(Convert.ToString(linha.Item("BANCO_FATUR"))), "0", Convert.ToString(linha.Item("BANCO_FATUR")))
                        ' A blank or null DVCODBARRA becomes 0, and "7" becomes 7. Any
                        ' non-numeric text makes CInt throw, which ends the whole print in the
                        ' Catch block and clears the temporary tables.
                        Dim intDv As Integer = CInt(If(String.IsNullOrWhiteSpace(Convert.ToString(linha.Item("DVCODBARRA"))), "0", Convert.ToString(linha.Item("DVCODBARRA"))))
                        ' This branch passes the invoice's own barcode, bank and check digit
                        ' to FaturaBanco. CODBARRA is passed as read, so it may be DBNull.
                        vTabela2 = FaturaBanco(c1, linha.Item("CODBARRA"), strBanco, intDv)   'funcao que retorna o registro de banco

                        ' All boleto rows returned for the invoice are copied; none or several
                        ' are both accepted.
                        For Each linha4 As DataRow In vTabela2.Rows
                            ' The values go in by position, in vTabela4's column order. NUMNF is
                            ' taken from the boleto row, so it is whatever FaturaBanco returned,
                            ' not a copy of the invoice row's number.
                            vTabela4.Rows.Add(linha4.Item("NUMNF"),
                                              linha4.Item("ACEITE_BANCO"),
                                              linha4.Item("AGENCIA_CODBENEFICIARIO_BANCO"),
                                              linha4.Item("CARTEIRA_BANCO"),
                                              linha4.Item("ESPECIE_BANCO"),
                                              linha4.Item("ESPECIES_BANCO"),
                                              linha4.Item("IMAGE_BANCO"),
                                              linha4.Item("NOME_BANCO"),
                                              linha4.Item("NOSSONUMERO_BANCO"),
                                              linha4.Item("NUMERO_BANCO"))
                        Next

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                entidadetemphist.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemphist.Select(entidadetemphist)
                vds.Tables.Add(vTabela)
                vds.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                vds.Tables.Add(vTabela3)   'aqui, eu coloco a tabela 2 no meu DataSet
                vds.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"

                ' The boleto table is the fourth table here, after invoices, history and
                ' items.
                vds.Tables.Add(vTabela4)   'aqui, eu coloco a tabela 3 no meu DataSet
                vds.Tables(3).TableName = "REL_FATURA_PRITAVEX_BOLETO"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Both report classes receive the same four tables; only the company
                    ' acronym picks the layout.
                    If gstrEmpresa_Sigla = "PRIBENIA" Then
                        ' The report name that reached this branch does not pick the class. A
                        ' caller that passes the Pribenia name while the acronym holds any other
                        ' value gets the Pritavex layout.
                        rptL = New rptFaturaPribeniaGrupoAHNovo_Boleto
                    Else
                        rptL = New rptFaturaPritavexGrupoAHNovo_Boleto
                    End If
                    rptL.SetDataSource(vds)
                    If bGeraPDF = True Then
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        Exit Sub
                    End If
                    frmViewRelatorios.rpt = rptL
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ''''''''''''''NOVO GRUPO A COMPLEMENTAR '''''''''''
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ElseIf vNomeRPT = "rptFaturaPritavexGrupoAC" Then

                ' Same three tables and names as the first Grupo A branch; only the report
                ' class bound at the end differs.
                vTabela3 = New DataTable                                  'aqui, eu crio a minha tabela 2
                vTabela3.Columns.Add("COD", GetType(Int32))
                vTabela3.Columns.Add("NUMNF", GetType(Int32))
                vTabela3.Columns.Add("DESCR", GetType(String))
                vTabela3.Columns.Add("VALOR_ITEM", GetType(Double))
                vTabela3.Columns.Add("CODITEM", GetType(String))
                vTabela3.Columns.Add("TA", GetType(String))
                vTabela3.Columns.Add("REF", GetType(String))
                vTabela3.Columns.Add("MESANO", GetType(String))
                vTabela3.Columns.Add("CLASSE", GetType(String))
                vTabela3.Columns.Add("ANOMES_FAT", GetType(String))

                vds = New DataSet
                entidadetemp2.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp2.SelectOthersTables(entidadetemp2)
                If vTabela.Rows.Count > 0 Then
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    ' The invoice rows are modified while For Each enumerates vTabela.Rows. This
                    ' works because only values change; no row is added to or removed from the
                    ' collection.
                    For Each linha As DataRow In vTabela.Rows
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        linha.Item("TIPOGD") = " "

                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        If vDadosGD.Count > 0 Then
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        Dim c1 As Object = linha.Item("NUMNF")
                        Dim c2 As Object = linha.Item("MESANO")
                        Dim c3 As Object = linha.Item("MESANOREF")

                        entidadetempItem.NUMNF = c1
                        entidadetempItem.MESANO = c2
                        entidadetempItem.ANOMES_FAT = c3
                        vTabela2 = repositoriotempItem.Select_1(entidadetempItem)

                        For Each linha2 As DataRow In vTabela2.Rows
                            If IsDBNull(linha2.Item("DESCR")) = False Then
                                If String.IsNullOrEmpty(strForm) = False Then
                                    If strForm = "frmFatGrupoA" Then
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    Else
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    End If
                                Else
                                    vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                End If
                            Else
                                Exit For
                            End If
                        Next

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                entidadetemphist.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemphist.Select(entidadetemphist)
                vds.Tables.Add(vTabela)
                vds.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                vds.Tables.Add(vTabela3)   'aqui, eu coloco a tabela 2 no meu DataSet
                vds.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' The dataset shape is identical to the other Grupo A branches, so this
                    ' report must use the same table names.
                    rptL = New rptFaturaPritavexGrupoAC
                    rptL.SetDataSource(vds)
                    If bGeraPDF = True Then
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        Exit Sub
                    End If
                    frmViewRelatorios.rpt = rptL
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ''''''''''''''NOVO GRUPO A COMPLEMENTAR + BOLETO BRADESCO'''''''''''
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ElseIf vNomeRPT = "rptFaturaPritavexGrupoAC_Boleto" Then

                ' Same build as the Grupo A boleto branch, but the bank lookup below receives
                ' only the invoice number.
                vTabela3 = New DataTable                                  'aqui, eu crio a minha tabela 2
                vTabela3.Columns.Add("COD", GetType(Int32))
                vTabela3.Columns.Add("NUMNF", GetType(Int32))
                vTabela3.Columns.Add("DESCR", GetType(String))
                vTabela3.Columns.Add("VALOR_ITEM", GetType(Double))
                vTabela3.Columns.Add("CODITEM", GetType(String))
                vTabela3.Columns.Add("TA", GetType(String))
                vTabela3.Columns.Add("REF", GetType(String))
                vTabela3.Columns.Add("MESANO", GetType(String))
                vTabela3.Columns.Add("CLASSE", GetType(String))
                vTabela3.Columns.Add("ANOMES_FAT", GetType(String))

                vTabela4 = New DataTable
                vTabela4.Columns.Add("NUMNF", GetType(Int32))
                vTabela4.Columns.Add("ACEITE_BANCO", GetType(String))
                vTabela4.Columns.Add("AGENCIA_CODBENEFICIARIO_BANCO", GetType(String))
                vTabela4.Columns.Add("CARTEIRA_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIE_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIES_BANCO", GetType(String))
                vTabela4.Columns.Add("IMAGE_BANCO", GetType(Byte()))
                vTabela4.Columns.Add("NOME_BANCO", GetType(String))
                vTabela4.Columns.Add("NOSSONUMERO_BANCO", GetType(String))
                vTabela4.Columns.Add("NUMERO_BANCO", GetType(String))

                vds = New DataSet
                entidadetemp2.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp2.SelectOthersTables(entidadetemp2)
                If vTabela.Rows.Count > 0 Then
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    For Each linha As DataRow In vTabela.Rows
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        linha.Item("TIPOGD") = " "

                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        If vDadosGD.Count > 0 Then
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        Dim c1 As Object = linha.Item("NUMNF")
                        Dim c2 As Object = linha.Item("MESANO")
                        Dim c3 As Object = linha.Item("MESANOREF")

                        entidadetempItem.NUMNF = c1
                        entidadetempItem.MESANO = c2
                        entidadetempItem.ANOMES_FAT = c3
                        vTabela2 = repositoriotempItem.Select_1(entidadetempItem)

                        For Each linha2 As DataRow In vTabela2.Rows
                            If IsDBNull(linha2.Item("DESCR")) = False Then
                                If String.IsNullOrEmpty(strForm) = False Then
                                    If strForm = "frmFatGrupoA" Then
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    Else
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    End If
                                Else
                                    vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                End If
                            Else
                                Exit For
                            End If
                        Next

                        ' Unlike the branches that read BANCO_FATUR, this call sends an empty
                        ' barcode, an empty bank and check digit 0. The boleto rows then
                        ' depend only on the invoice number.
                        vTabela2 = FaturaBanco(c1, "", "", 0)   'funcao que retorna o registro de banco

                        ' Each invoice yields as many boleto rows as FaturaBanco returns for its
                        ' number. With none, the invoice still prints, but it has no row in
                        ' REL_FATURA_PRITAVEX_BOLETO.
                        For Each linha4 As DataRow In vTabela2.Rows
                            vTabela4.Rows.Add(linha4.Item("NUMNF"),
                                              linha4.Item("ACEITE_BANCO"),
                                              linha4.Item("AGENCIA_CODBENEFICIARIO_BANCO"),
                                              linha4.Item("CARTEIRA_BANCO"),
                                              linha4.Item("ESPECIE_BANCO"),
                                              linha4.Item("ESPECIES_BANCO"),
                                              linha4.Item("IMAGE_BANCO"),
                                              linha4.Item("NOME_BANCO"),
                                              linha4.Item("NOSSONUMERO_BANCO"),
                                              linha4.Item("NUMERO_BANCO"))
                        Next

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                entidadetemphist.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemphist.Select(entidadetemphist)
                vds.Tables.Add(vTabela)
                vds.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                vds.Tables.Add(vTabela3)   'aqui, eu coloco a tabela 2 no meu DataSet
                vds.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"

                vds.Tables.Add(vTabela4)   'aqui, eu coloco a tabela 3 no meu DataSet
                vds.Tables(3).TableName = "REL_FATURA_PRITAVEX_BOLETO"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    rptL = New rptFaturaPritavexGrupoAC_Boleto
                    rptL.SetDataSource(vds)
                    If bGeraPDF = True Then
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        Exit Sub
                    End If
                    frmViewRelatorios.rpt = rptL
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ''''''''''''''NOVO GRUPO A SERVICOS '''''''''''
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoAS" Then

                ' Same three-table Grupo A dataset; only the report class differs.
                vTabela3 = New DataTable                                  'aqui, eu crio a minha tabela 2
                vTabela3.Columns.Add("COD", GetType(Int32))
                vTabela3.Columns.Add("NUMNF", GetType(Int32))
                vTabela3.Columns.Add("DESCR", GetType(String))
                vTabela3.Columns.Add("VALOR_ITEM", GetType(Double))
                vTabela3.Columns.Add("CODITEM", GetType(String))
                vTabela3.Columns.Add("TA", GetType(String))
                vTabela3.Columns.Add("REF", GetType(String))
                vTabela3.Columns.Add("MESANO", GetType(String))
                vTabela3.Columns.Add("CLASSE", GetType(String))
                vTabela3.Columns.Add("ANOMES_FAT", GetType(String))

                vds = New DataSet
                entidadetemp2.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp2.SelectOthersTables(entidadetemp2)
                If vTabela.Rows.Count > 0 Then
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    For Each linha As DataRow In vTabela.Rows
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        linha.Item("TIPOGD") = " "

                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        If vDadosGD.Count > 0 Then
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        Dim c1 As Object = linha.Item("NUMNF")
                        Dim c2 As Object = linha.Item("MESANO")
                        Dim c3 As Object = linha.Item("MESANOREF")

                        entidadetempItem.NUMNF = c1
                        entidadetempItem.MESANO = c2
                        entidadetempItem.ANOMES_FAT = c3
                        vTabela2 = repositoriotempItem.Select_1(entidadetempItem)

                        For Each linha2 As DataRow In vTabela2.Rows
                            If IsDBNull(linha2.Item("DESCR")) = False Then
                                If String.IsNullOrEmpty(strForm) = False Then
                                    If strForm = "frmFatGrupoA" Then
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    Else
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    End If
                                Else
                                    vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                End If
                            Else
                                Exit For
                            End If
                        Next

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                entidadetemphist.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemphist.Select(entidadetemphist)
                vds.Tables.Add(vTabela)
                vds.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                vds.Tables.Add(vTabela3)   'aqui, eu coloco a tabela 2 no meu DataSet
                vds.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Binds the same three tables built by the other Grupo A branches.
                    rptL = New rptFaturaPritavexGrupoAS
                    rptL.SetDataSource(vds)

                    If bGeraPDF = True Then
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        Exit Sub
                    End If

                    frmViewRelatorios.rpt = rptL
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ''''''''''''''''NOVO GRUPO A SERVICOS +BOLETO BRADESCO   '''''''''''
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoAS_Boleto" Then

                ' Grupo A boleto build with the bank lookup given only the invoice number.
                vTabela3 = New DataTable                                  'aqui, eu crio a minha tabela 2
                vTabela3.Columns.Add("COD", GetType(Int32))
                vTabela3.Columns.Add("NUMNF", GetType(Int32))
                vTabela3.Columns.Add("DESCR", GetType(String))
                vTabela3.Columns.Add("VALOR_ITEM", GetType(Double))
                vTabela3.Columns.Add("CODITEM", GetType(String))
                vTabela3.Columns.Add("TA", GetType(String))
                vTabela3.Columns.Add("REF", GetType(String))
                vTabela3.Columns.Add("MESANO", GetType(String))
                vTabela3.Columns.Add("CLASSE", GetType(String))
                vTabela3.Columns.Add("ANOMES_FAT", GetType(String))

                vTabela4 = New DataTable
                vTabela4.Columns.Add("NUMNF", GetType(Int32))
                vTabela4.Columns.Add("ACEITE_BANCO", GetType(String))
                vTabela4.Columns.Add("AGENCIA_CODBENEFICIARIO_BANCO", GetType(String))
                vTabela4.Columns.Add("CARTEIRA_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIE_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIES_BANCO", GetType(String))
                vTabela4.Columns.Add("IMAGE_BANCO", GetType(Byte()))
                vTabela4.Columns.Add("NOME_BANCO", GetType(String))
                vTabela4.Columns.Add("NOSSONUMERO_BANCO", GetType(String))
                vTabela4.Columns.Add("NUMERO_BANCO", GetType(String))

                vds = New DataSet
                entidadetemp2.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp2.SelectOthersTables(entidadetemp2)
                If vTabela.Rows.Count > 0 Then
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    For Each linha As DataRow In vTabela.Rows
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        linha.Item("TIPOGD") = " "

                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        If vDadosGD.Count > 0 Then
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        Dim c1 As Object = linha.Item("NUMNF")
                        Dim c2 As Object = linha.Item("MESANO")
                        Dim c3 As Object = linha.Item("MESANOREF")

                        entidadetempItem.NUMNF = c1
                        entidadetempItem.MESANO = c2
                        entidadetempItem.ANOMES_FAT = c3
                        vTabela2 = repositoriotempItem.Select_1(entidadetempItem)

                        For Each linha2 As DataRow In vTabela2.Rows
                            If IsDBNull(linha2.Item("DESCR")) = False Then
                                If String.IsNullOrEmpty(strForm) = False Then
                                    If strForm = "frmFatGrupoA" Then
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    Else
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    End If
                                Else
                                    vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                End If
                            Else
                                Exit For
                            End If
                        Next

                        ' Empty barcode and bank with check digit 0, as in the other boleto
                        ' branches that do not read BANCO_FATUR.
                        vTabela2 = FaturaBanco(c1, "", "", 0)   'funcao que retorna o registro de banco

                        For Each linha4 As DataRow In vTabela2.Rows
                            vTabela4.Rows.Add(linha4.Item("NUMNF"),
                                              linha4.Item("ACEITE_BANCO"),
                                              linha4.Item("AGENCIA_CODBENEFICIARIO_BANCO"),
                                              linha4.Item("CARTEIRA_BANCO"),
                                              linha4.Item("ESPECIE_BANCO"),
                                              linha4.Item("ESPECIES_BANCO"),
                                              linha4.Item("IMAGE_BANCO"),
                                              linha4.Item("NOME_BANCO"),
                                              linha4.Item("NOSSONUMERO_BANCO"),
                                              linha4.Item("NUMERO_BANCO"))
                        Next

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                entidadetemphist.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemphist.Select(entidadetemphist)
                vds.Tables.Add(vTabela)
                vds.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                vds.Tables.Add(vTabela3)   'aqui, eu coloco a tabela 2 no meu DataSet
                vds.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"

                vds.Tables.Add(vTabela4)   'aqui, eu coloco a tabela 3 no meu DataSet
                vds.Tables(3).TableName = "REL_FATURA_PRITAVEX_BOLETO"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    rptL = New rptFaturaPritavexGrupoAS_Boleto
                    rptL.SetDataSource(vds)
                    If bGeraPDF = True Then
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        Exit Sub
                    End If
                    frmViewRelatorios.rpt = rptL
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ''''''''''''''NOVO GRUPO A HONORARIOS '''''''''''
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoAH" Then

                ' Same three-table Grupo A dataset as the branches above.
                vTabela3 = New DataTable                                  'aqui, eu crio a minha tabela 2
                vTabela3.Columns.Add("COD", GetType(Int32))
                vTabela3.Columns.Add("NUMNF", GetType(Int32))
                vTabela3.Columns.Add("DESCR", GetType(String))
                vTabela3.Columns.Add("VALOR_ITEM", GetType(Double))
                vTabela3.Columns.Add("CODITEM", GetType(String))
                vTabela3.Columns.Add("TA", GetType(String))
                vTabela3.Columns.Add("REF", GetType(String))
                vTabela3.Columns.Add("MESANO", GetType(String))
                vTabela3.Columns.Add("CLASSE", GetType(String))
                vTabela3.Columns.Add("ANOMES_FAT", GetType(String))

                vds = New DataSet
                entidadetemp2.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp2.SelectOthersTables(entidadetemp2)
                If vTabela.Rows.Count > 0 Then
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    For Each linha As DataRow In vTabela.Rows
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        linha.Item("TIPOGD") = " "

                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        If vDadosGD.Count > 0 Then
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        Dim c1 As Object = linha.Item("NUMNF")
                        Dim c2 As Object = linha.Item("MESANO")
                        Dim c3 As Object = linha.Item("MESANOREF")

                        entidadetempItem.NUMNF = c1
                        entidadetempItem.MESANO = c2
                        entidadetempItem.ANOMES_FAT = c3
                        vTabela2 = repositoriotempItem.Select_1(entidadetempItem)

                        For Each linha2 As DataRow In vTabela2.Rows
                            If IsDBNull(linha2.Item("DESCR")) = False Then
                                If String.IsNullOrEmpty(strForm) = False Then
                                    If strForm = "frmFatGrupoA" Then
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    Else
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    End If
                                Else
                                    vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                End If
                            Else
                                Exit For
                            End If
                        Next

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                entidadetemphist.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemphist.Select(entidadetemphist)
                vds.Tables.Add(vTabela)
                vds.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                vds.Tables.Add(vTabela3)   'aqui, eu coloco a tabela 2 no meu DataSet
                vds.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' The report receives invoices, history and items under the "_A", "_B" and
                    ' "_C" names.
                    rptL = New rptFaturaPritavexGrupoAH
                    rptL.SetDataSource(vds)

                    If bGeraPDF = True Then
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        Exit Sub
                    End If

                    frmViewRelatorios.rpt = rptL
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ''''''''''''''NOVO GRUPO A HONORARIOS + BOLETO BRADESCO '''''''''''
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoAH_Boleto" Or vNomeRPT = "rptFaturaPribeniaGrupoAH_Boleto" Then

                ' Grupo A boleto build that, like the first boleto branch, reads bank and
                ' check digit from the invoice row.
                vTabela3 = New DataTable                                  'aqui, eu crio a minha tabela 2
                ' The plain name "rptFaturaPribeniaGrupoAH" has no branch of its own. This
                ' Pribenia variant is reached when that name arrives with the box ticked, or when
                ' a caller passes the suffixed name.
                vTabela3.Columns.Add("COD", GetType(Int32))
                vTabela3.Columns.Add("NUMNF", GetType(Int32))
                vTabela3.Columns.Add("DESCR", GetType(String))
                vTabela3.Columns.Add("VALOR_ITEM", GetType(Double))
                vTabela3.Columns.Add("CODITEM", GetType(String))
                vTabela3.Columns.Add("TA", GetType(String))
                vTabela3.Columns.Add("REF", GetType(String))
                vTabela3.Columns.Add("MESANO", GetType(String))
                vTabela3.Columns.Add("CLASSE", GetType(String))
                vTabela3.Columns.Add("ANOMES_FAT", GetType(String))

                vTabela4 = New DataTable
                vTabela4.Columns.Add("NUMNF", GetType(Int32))
                vTabela4.Columns.Add("ACEITE_BANCO", GetType(String))
                vTabela4.Columns.Add("AGENCIA_CODBENEFICIARIO_BANCO", GetType(String))
                vTabela4.Columns.Add("CARTEIRA_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIE_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIES_BANCO", GetType(String))
                vTabela4.Columns.Add("IMAGE_BANCO", GetType(Byte()))
                vTabela4.Columns.Add("NOME_BANCO", GetType(String))
                vTabela4.Columns.Add("NOSSONUMERO_BANCO", GetType(String))
                vTabela4.Columns.Add("NUMERO_BANCO", GetType(String))

                vds = New DataSet
                entidadetemp2.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp2.SelectOthersTables(entidadetemp2)
                If vTabela.Rows.Count > 0 Then
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    For Each linha As DataRow In vTabela.Rows
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        linha.Item("TIPOGD") = " "

                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        If vDadosGD.Count > 0 Then
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        Dim c1 As Object = linha.Item("NUMNF")
                        Dim c2 As Object = linha.Item("MESANO")
                        Dim c3 As Object = linha.Item("MESANOREF")

                        entidadetempItem.NUMNF = c1
                        entidadetempItem.MESANO = c2
                        entidadetempItem.ANOMES_FAT = c3
                        vTabela2 = repositoriotempItem.Select_1(entidadetempItem)

                        For Each linha2 As DataRow In vTabela2.Rows
                            If IsDBNull(linha2.Item("DESCR")) = False Then
                                If String.IsNullOrEmpty(strForm) = False Then
                                    If strForm = "frmFatGrupoA" Then
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    Else
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    End If
                                Else
                                    vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                End If
                            Else
                                Exit For
                            End If
                        Next

                        ' c1 already held the same NUMNF from before the item query, because
                        ' nothing in between changes it. The value passed to FaturaBanco is
                        ' therefore the invoice's own number.
                        c1 = linha.Item("NUMNF")
                        ' A blank or null bank becomes "0", as in the first boleto branch.
                        Dim strBanco As String = If(String.IsNullOrWhiteSpace(Convert.ToString(linha.Item("BANCO_FATUR"))), "0", Convert.ToString(linha.Item("BANCO_FATUR")))
                        ' A blank check digit becomes 0; non-numeric text aborts the print
                        ' through the Catch block.
                        Dim intDv As Integer = CInt(If(String.IsNullOrWhiteSpace(Convert.ToString(linha.Item("DVCODBARRA"))), "0", Convert.ToString(linha.Item("DVCODBARRA"))))
                        ' The invoice's barcode is passed as read and may be DBNull.
                        vTabela2 = FaturaBanco(c1, linha.Item("CODBARRA"), strBanco, intDv)    'funcao que retorna o registro de banco

                        ' The boleto lookup runs after the items are copied. An exception in
                        ' FaturaBanco therefore ends the print with no report, even though items
                        ' for earlier invoices were already gathered.
                        For Each linha4 As DataRow In vTabela2.Rows
                            vTabela4.Rows.Add(linha4.Item("NUMNF"),
                                              linha4.Item("ACEITE_BANCO"),
                                              linha4.Item("AGENCIA_CODBENEFICIARIO_BANCO"),
                                              linha4.Item("CARTEIRA_BANCO"),
                                              linha4.Item("ESPECIE_BANCO"),
                                              linha4.Item("ESPECIES_BANCO"),
                                              linha4.Item("IMAGE_BANCO"),
                                              linha4.Item("NOME_BANCO"),
                                              linha4.Item("NOSSONUMERO_BANCO"),
                                              linha4.Item("NUMERO_BANCO"))
                        Next

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                entidadetemphist.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemphist.Select(entidadetemphist)
                vds.Tables.Add(vTabela)
                vds.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                vds.Tables.Add(vTabela3)   'aqui, eu coloco a tabela 2 no meu DataSet
                vds.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"

                vds.Tables.Add(vTabela4)   'aqui, eu coloco a tabela 3 no meu DataSet
                vds.Tables(3).TableName = "REL_FATURA_PRITAVEX_BOLETO"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Only the acronym chooses between the two layouts; both get the same four
                    ' tables.
                    If gstrEmpresa_Sigla = "PRIBENIA" Then
                        rptL = New rptFaturaPribeniaGrupoAH_Boleto
                    Else
                        rptL = New rptFaturaPritavexGrupoAH_Boleto
                    End If
                    rptL.SetDataSource(vds)
                    If bGeraPDF = True Then
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        Exit Sub
                    End If
                    frmViewRelatorios.rpt = rptL
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ''''''''''''''NOVO GRUPO A PASSADEIRA '''''''''''
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ElseIf vNomeRPT = "rptFaturaPritavexGrupoAPP" Then

                ' Same three-table Grupo A dataset; only the report class differs.
                vTabela3 = New DataTable                                  'aqui, eu crio a minha tabela 2
                vTabela3.Columns.Add("COD", GetType(Int32))
                vTabela3.Columns.Add("NUMNF", GetType(Int32))
                vTabela3.Columns.Add("DESCR", GetType(String))
                vTabela3.Columns.Add("VALOR_ITEM", GetType(Double))
                vTabela3.Columns.Add("CODITEM", GetType(String))
                vTabela3.Columns.Add("TA", GetType(String))
                vTabela3.Columns.Add("REF", GetType(String))
                vTabela3.Columns.Add("MESANO", GetType(String))
                vTabela3.Columns.Add("CLASSE", GetType(String))
                vTabela3.Columns.Add("ANOMES_FAT", GetType(String))

                vds = New DataSet
                entidadetemp2.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp2.SelectOthersTables(entidadetemp2)
                If vTabela.Rows.Count > 0 Then
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    For Each linha As DataRow In vTabela.Rows
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        linha.Item("TIPOGD") = " "

                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        If vDadosGD.Count > 0 Then
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        Dim c1 As Object = linha.Item("NUMNF")
                        Dim c2 As Object = linha.Item("MESANO")
                        Dim c3 As Object = linha.Item("MESANOREF")

                        entidadetempItem.NUMNF = c1
                        entidadetempItem.MESANO = c2
                        entidadetempItem.ANOMES_FAT = c3
                        vTabela2 = repositoriotempItem.Select_1(entidadetempItem)

                        For Each linha2 As DataRow In vTabela2.Rows
                            If IsDBNull(linha2.Item("DESCR")) = False Then
                                If String.IsNullOrEmpty(strForm) = False Then
                                    If strForm = "frmFatGrupoA" Then
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    Else
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    End If
                                Else
                                    vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                End If
                            Else
                                Exit For
                            End If
                        Next

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                entidadetemphist.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemphist.Select(entidadetemphist)
                vds.Tables.Add(vTabela)
                vds.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                vds.Tables.Add(vTabela3)   'aqui, eu coloco a tabela 2 no meu DataSet
                vds.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Binds the standard Grupo A invoice, history and item tables.
                    rptL = New rptFaturaPritavexGrupoAPP
                    rptL.SetDataSource(vds)

                    If bGeraPDF = True Then
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        Exit Sub
                    End If

                    frmViewRelatorios.rpt = rptL
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ''''''''''''''NOVO GRUPO A PASSADEIRA + BOLETO BRADESCO  '''''''''''
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ElseIf vNomeRPT = "rptFaturaPritavexGrupoAPP_Boleto" Then

                ' Grupo A boleto build with the bank lookup given only the invoice number.
                vTabela3 = New DataTable                                  'aqui, eu crio a minha tabela 2
                vTabela3.Columns.Add("COD", GetType(Int32))
                vTabela3.Columns.Add("NUMNF", GetType(Int32))
                vTabela3.Columns.Add("DESCR", GetType(String))
                vTabela3.Columns.Add("VALOR_ITEM", GetType(Double))
                vTabela3.Columns.Add("CODITEM", GetType(String))
                vTabela3.Columns.Add("TA", GetType(String))
                vTabela3.Columns.Add("REF", GetType(String))
                vTabela3.Columns.Add("MESANO", GetType(String))
                vTabela3.Columns.Add("CLASSE", GetType(String))
                vTabela3.Columns.Add("ANOMES_FAT", GetType(String))

                vTabela4 = New DataTable
                vTabela4.Columns.Add("NUMNF", GetType(Int32))
                vTabela4.Columns.Add("ACEITE_BANCO", GetType(String))
                vTabela4.Columns.Add("AGENCIA_CODBENEFICIARIO_BANCO", GetType(String))
                vTabela4.Columns.Add("CARTEIRA_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIE_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIES_BANCO", GetType(String))
                vTabela4.Columns.Add("IMAGE_BANCO", GetType(Byte()))
                vTabela4.Columns.Add("NOME_BANCO", GetType(String))
                vTabela4.Columns.Add("NOSSONUMERO_BANCO", GetType(String))
                vTabela4.Columns.Add("NUMERO_BANCO", GetType(String))

                vds = New DataSet
                entidadetemp2.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp2.SelectOthersTables(entidadetemp2)
                If vTabela.Rows.Count > 0 Then
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    For Each linha As DataRow In vTabela.Rows
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        linha.Item("TIPOGD") = " "

                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        If vDadosGD.Count > 0 Then
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        Dim c1 As Object = linha.Item("NUMNF")
                        Dim c2 As Object = linha.Item("MESANO")
                        Dim c3 As Object = linha.Item("MESANOREF")

                        entidadetempItem.NUMNF = c1
                        entidadetempItem.MESANO = c2
                        entidadetempItem.ANOMES_FAT = c3
                        vTabela2 = repositoriotempItem.Select_1(entidadetempItem)

                        For Each linha2 As DataRow In vTabela2.Rows
                            If IsDBNull(linha2.Item("DESCR")) = False Then
                                If String.IsNullOrEmpty(strForm) = False Then
                                    If strForm = "frmFatGrupoA" Then
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    Else
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    End If
                                Else
                                    vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                End If
                            Else
                                Exit For
                            End If
                        Next

                        ' Empty barcode and bank with check digit 0; only NUMNF drives the
                        ' lookup.
                        vTabela2 = FaturaBanco(c1, "", "", 0)   'funcao que retorna o registro de banco

                        For Each linha4 As DataRow In vTabela2.Rows
                            vTabela4.Rows.Add(linha4.Item("NUMNF"),
                                              linha4.Item("ACEITE_BANCO"),
                                              linha4.Item("AGENCIA_CODBENEFICIARIO_BANCO"),
                                              linha4.Item("CARTEIRA_BANCO"),
                                              linha4.Item("ESPECIE_BANCO"),
                                              linha4.Item("ESPECIES_BANCO"),
                                              linha4.Item("IMAGE_BANCO"),
                                              linha4.Item("NOME_BANCO"),
                                              linha4.Item("NOSSONUMERO_BANCO"),
                                              linha4.Item("NUMERO_BANCO"))
                        Next

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                entidadetemphist.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemphist.Select(entidadetemphist)
                vds.Tables.Add(vTabela)
                vds.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                vds.Tables.Add(vTabela3)   'aqui, eu coloco a tabela 2 no meu DataSet
                vds.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"

                vds.Tables.Add(vTabela4)   'aqui, eu coloco a tabela 3 no meu DataSet
                vds.Tables(3).TableName = "REL_FATURA_PRITAVEX_BOLETO"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    rptL = New rptFaturaPritavexGrupoAPP_Boleto
                    rptL.SetDataSource(vds)
                    If bGeraPDF = True Then
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        Exit Sub
                    End If
                    frmViewRelatorios.rpt = rptL
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ''''''''''''''NOVO GRUPO A COMPLEMENTAR '''''''''''
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ElseIf vNomeRPT = "rptFaturaPritavexGrupo_Complementar" Then

                ' Same three-table Grupo A dataset; only the report class differs.
                vTabela3 = New DataTable                                  'aqui, eu crio a minha tabela 2
                ' Two complementar layouts exist, "rptFaturaPritavexGrupoAC" and this one. They
                ' fill identical datasets, so the requested name alone decides which class binds
                ' the data.
                vTabela3.Columns.Add("COD", GetType(Int32))
                vTabela3.Columns.Add("NUMNF", GetType(Int32))
                vTabela3.Columns.Add("DESCR", GetType(String))
                vTabela3.Columns.Add("VALOR_ITEM", GetType(Double))
                vTabela3.Columns.Add("CODITEM", GetType(String))
                vTabela3.Columns.Add("TA", GetType(String))
                vTabela3.Columns.Add("REF", GetType(String))
                vTabela3.Columns.Add("MESANO", GetType(String))
                vTabela3.Columns.Add("CLASSE", GetType(String))
                vTabela3.Columns.Add("ANOMES_FAT", GetType(String))

                vds = New DataSet
                entidadetemp2.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp2.SelectOthersTables(entidadetemp2)
                If vTabela.Rows.Count > 0 Then
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    For Each linha As DataRow In vTabela.Rows
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        linha.Item("TIPOGD") = " "

                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        If vDadosGD.Count > 0 Then
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        Dim c1 As Object = linha.Item("NUMNF")
                        Dim c2 As Object = linha.Item("MESANO")
                        Dim c3 As Object = linha.Item("MESANOREF")

                        entidadetempItem.NUMNF = c1
                        entidadetempItem.MESANO = c2
                        entidadetempItem.ANOMES_FAT = c3
                        vTabela2 = repositoriotempItem.Select_1(entidadetempItem)

                        For Each linha2 As DataRow In vTabela2.Rows
                            If IsDBNull(linha2.Item("DESCR")) = False Then
                                If String.IsNullOrEmpty(strForm) = False Then
                                    If strForm = "frmFatGrupoA" Then
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    Else
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    End If
                                Else
                                    vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                End If
                            Else
                                Exit For
                            End If
                        Next

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                entidadetemphist.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemphist.Select(entidadetemphist)
                vds.Tables.Add(vTabela)
                vds.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                vds.Tables.Add(vTabela3)   'aqui, eu coloco a tabela 2 no meu DataSet
                vds.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' The report expects the same "_A", "_B" and "_C" table names as the other
                    ' Grupo A reports.
                    rptL = New rptFaturaPritavexGrupo_Complementar
                    rptL.SetDataSource(vds)
                    If bGeraPDF = True Then
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        Exit Sub
                    End If
                    frmViewRelatorios.rpt = rptL
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ''''''''''''''NOVO GRUPO A COMPLEMENTAR + BOLETO BRADESCO  '''''''''''
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ElseIf vNomeRPT = "rptFaturaPritavexGrupo_Complementar_Boleto" Then

                ' Grupo A boleto build with the bank lookup given only the invoice number.
                vTabela3 = New DataTable                                  'aqui, eu crio a minha tabela 2
                vTabela3.Columns.Add("COD", GetType(Int32))
                vTabela3.Columns.Add("NUMNF", GetType(Int32))
                vTabela3.Columns.Add("DESCR", GetType(String))
                vTabela3.Columns.Add("VALOR_ITEM", GetType(Double))
                vTabela3.Columns.Add("CODITEM", GetType(String))
                vTabela3.Columns.Add("TA", GetType(String))
                vTabela3.Columns.Add("REF", GetType(String))
                vTabela3.Columns.Add("MESANO", GetType(String))
                vTabela3.Columns.Add("CLASSE", GetType(String))
                vTabela3.Columns.Add("ANOMES_FAT", GetType(String))

                vTabela4 = New DataTable
                vTabela4.Columns.Add("NUMNF", GetType(Int32))
                vTabela4.Columns.Add("ACEITE_BANCO", GetType(String))
                vTabela4.Columns.Add("AGENCIA_CODBENEFICIARIO_BANCO", GetType(String))
                vTabela4.Columns.Add("CARTEIRA_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIE_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIES_BANCO", GetType(String))
                vTabela4.Columns.Add("IMAGE_BANCO", GetType(Byte()))
                vTabela4.Columns.Add("NOME_BANCO", GetType(String))
                vTabela4.Columns.Add("NOSSONUMERO_BANCO", GetType(String))
                vTabela4.Columns.Add("NUMERO_BANCO", GetType(String))

                vds = New DataSet
                entidadetemp2.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp2.SelectOthersTables(entidadetemp2)
                If vTabela.Rows.Count > 0 Then
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    For Each linha As DataRow In vTabela.Rows
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        linha.Item("TIPOGD") = " "

                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        If vDadosGD.Count > 0 Then
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        Dim c1 As Object = linha.Item("NUMNF")
                        Dim c2 As Object = linha.Item("MESANO")
                        Dim c3 As Object = linha.Item("MESANOREF")

                        entidadetempItem.NUMNF = c1
                        entidadetempItem.MESANO = c2
                        entidadetempItem.ANOMES_FAT = c3
                        vTabela2 = repositoriotempItem.Select_1(entidadetempItem)

                        For Each linha2 As DataRow In vTabela2.Rows
                            If IsDBNull(linha2.Item("DESCR")) = False Then
                                If String.IsNullOrEmpty(strForm) = False Then
                                    If strForm = "frmFatGrupoA" Then
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    Else
                                        vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                    End If
                                Else
                                    vTabela3.Rows.Add(linha2.Item("COD"), linha2.Item("NUMNF"), linha2.Item("DESCR"), linha2.Item("VALOR_ITEM"), linha2.Item("CODITEM"), linha2.Item("TA"), IIf(IsDBNull(linha2.Item("REF")) = True, "", linha2.Item("REF")), linha2.Item("MESANO"), linha2.Item("CLASSE"), linha2.Item("ANOMES_FAT"))
                                End If
                            Else
                                Exit For
                            End If
                        Next

                        ' Empty barcode and bank with check digit 0, as in the other boleto
                        ' branches that do not read BANCO_FATUR.
                        vTabela2 = FaturaBanco(c1, "", "", 0)   'funcao que retorna o registro de banco

                        For Each linha4 As DataRow In vTabela2.Rows
                            vTabela4.Rows.Add(linha4.Item("NUMNF"),
                                              linha4.Item("ACEITE_BANCO"),
                                              linha4.Item("AGENCIA_CODBENEFICIARIO_BANCO"),
                                              linha4.Item("CARTEIRA_BANCO"),
                                              linha4.Item("ESPECIE_BANCO"),
                                              linha4.Item("ESPECIES_BANCO"),
                                              linha4.Item("IMAGE_BANCO"),
                                              linha4.Item("NOME_BANCO"),
                                              linha4.Item("NOSSONUMERO_BANCO"),
                                              linha4.Item("NUMERO_BANCO"))
                        Next

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                entidadetemphist.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemphist.Select(entidadetemphist)
                vds.Tables.Add(vTabela)
                vds.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                vds.Tables.Add(vTabela3)   'aqui, eu coloco a tabela 2 no meu DataSet
                vds.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"

                vds.Tables.Add(vTabela4)   'aqui, eu coloco a tabela 3 no meu DataSet
                vds.Tables(3).TableName = "REL_FATURA_PRITAVEX_BOLETO"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    rptL = New rptFaturaPritavexGrupo_Complementar_Boleto
                    rptL.SetDataSource(vds)
                    If bGeraPDF = True Then
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        Exit Sub
                    End If
                    frmViewRelatorios.rpt = rptL
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                '''''''''''''''''VERSO'''''''''''''''''''''''''''''''''''''''''''''
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ElseIf vNomeRPT = "rptFaturaPritavexGrupoAVerso" Then

                ' The back side needs only the invoice and company data. No items, history or
                ' boleto tables are built, and the "_Boleto" suffix is never added to this
                ' name.
                vds = New DataSet
                entidadetemp2.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp2.SelectOthersTables(entidadetemp2)
                If vTabela.Rows.Count > 0 Then
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    For Each linha As DataRow In vTabela.Rows
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        linha.Item("TIPOGD") = " "

                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        If vDadosGD.Count > 0 Then
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        ' With no item lookup, this loop only fills the company columns and
                        ' TIPOGD.
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If
                ' The back side uses the same table name as the front-side Grupo A reports,
                ' with one table only.
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    rptL = New rptFaturaPritavexGrupoAVerso
                    rptL.SetDataSource(vds)
                    If bGeraPDF = True Then
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        Exit Sub
                    End If
                    frmViewRelatorios.rpt = rptL
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If

                ''''''''''''''''GRUPO B''''''''''''''''''''
            ElseIf vNomeRPT = "rptFaturaPritavexGrupoB" Then

                ' Grupo B reads the other temporary invoice repository; the Grupo A tables are
                ' not used here.
                vds = New DataSet
                ' The Grupo B invoice rows are filtered by the same generator identifier as in
                ' Grupo A, and the same fifteen company and GD columns are added below.
                entidadetemp.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp.SelectOthersTables(entidadetemp)
                If vTabela.Rows.Count > 0 Then
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    For Each linha As DataRow In vTabela.Rows
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        linha.Item("TIPOGD") = " "

                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        If vDadosGD.Count > 0 Then
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                ' Grupo B invoices go under the "_B_A" name, not the Grupo A names.
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_B_A"

                ' entidade_cons has no field set in this method, so the consumption query runs
                ' with a freshly built entity.
                vTabela = repositorio_cons.Select(entidade_cons)
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 2 no meu DataSet
                vds.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_B_B"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' This layout receives two tables, invoices and consumption; no boleto or
                    ' reminder data is built for it.
                    rptL = New rptFaturaPritavexGrupoB
                    rptL.SetDataSource(vds)

                    If bGeraPDF = True Then
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        Exit Sub
                    End If

                    frmViewRelatorios.rpt = rptL
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoB_Boleto" Then

                ' Reminder table, one or more rows per invoice. Its lowercase names are the
                ' ones the reminder report table expects.
                vTabela3 = New DataTable
                vTabela3.Columns.Add("numnf", GetType(Int32))
                ' mesanoref is typed Int32. A MESANOREF value that cannot be converted to an
                ' integer makes Rows.Add throw and aborts the print.
                vTabela3.Columns.Add("mesanoref", GetType(Int32))
                ' reaviso is a string column. An invoice without reminders gets an empty string
                ' here, not DBNull.
                vTabela3.Columns.Add("reaviso", GetType(String))

                vTabela4 = New DataTable
                vTabela4.Columns.Add("NUMNF", GetType(Int32))
                vTabela4.Columns.Add("ACEITE_BANCO", GetType(String))
                vTabela4.Columns.Add("AGENCIA_CODBENEFICIARIO_BANCO", GetType(String))
                vTabela4.Columns.Add("CARTEIRA_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIE_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIES_BANCO", GetType(String))
                vTabela4.Columns.Add("IMAGE_BANCO", GetType(Byte()))
                vTabela4.Columns.Add("NOME_BANCO", GetType(String))
                vTabela4.Columns.Add("NOSSONUMERO_BANCO", GetType(String))
                vTabela4.Columns.Add("NUMERO_BANCO", GetType(String))

                vds = New DataSet
                entidadetemp.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp.SelectOthersTables(entidadetemp)
                If vTabela.Rows.Count > 0 Then
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    ' Besides the company data, each Grupo B invoice gets its boleto rows and
                    ' its reminder rows inside this loop.
                    For Each linha As DataRow In vTabela.Rows
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()

                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        linha.Item("TIPOGD") = " "

                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        If vDadosGD.Count > 0 Then
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        ' Unlike the Grupo A boleto branches, there is no item lookup before this,
                        ' so the boleto lookup is the first query for each invoice after the GD
                        ' query.
                        Dim c1 As Object = linha.Item("NUMNF")
                        ' A blank or null bank becomes "0", as in the Grupo A boleto branches.
                        Dim strBanco As String = If(String.IsNullOrWhiteSpace(Convert.ToString(linha.Item("BANCO_FATUR"))), "0", Convert.ToString(linha.Item("BANCO_FATUR")))
                        ' A blank check digit becomes 0; non-numeric text aborts the print
                        ' through the Catch block.
                        Dim intDv As Integer = CInt(If(String.IsNullOrWhiteSpace(Convert.ToString(linha.Item("DVCODBARRA"))), "0", Convert.ToString(linha.Item("DVCODBARRA"))))
                        vTabela2 = FaturaBanco(c1, linha.Item("CODBARRA"), strBanco, intDv) 'funcao que retorna o registro de banco

                        For Each linha4 As DataRow In vTabela2.Rows
                            vTabela4.Rows.Add(linha4.Item("NUMNF"),
                                              linha4.Item("ACEITE_BANCO"),
                                              linha4.Item("AGENCIA_CODBENEFICIARIO_BANCO"),
                                              linha4.Item("CARTEIRA_BANCO"),
                                              linha4.Item("ESPECIE_BANCO"),
                                              linha4.Item("ESPECIES_BANCO"),
                                              linha4.Item("IMAGE_BANCO"),
                                              linha4.Item("NOME_BANCO"),
                                              linha4.Item("NOSSONUMERO_BANCO"),
                                              linha4.Item("NUMERO_BANCO"))
                        Next

                        ' entidade_bd and repo_bd are not declared in this method. The query
                        ' name is rebuilt for each invoice from its NUMNF and MESANOREF.
                        entidade_bd.QUERY_NAME = QueryReavisos(linha.Item("NUMNF"), linha.Item("MESANOREF"))
                        ' Consultar2 runs once per invoice, after the boleto lookup. An exception
                        ' there ends the whole print in the Catch block.
                        vTabela2 = repo_bd.Consultar2(entidade_bd)

                        ' An invoice with no reminder still gets one row with an empty
                        ' reaviso. This keeps every invoice of table 0 represented in
                        ' REL_FATURA_REAVISO.
                        If vTabela2.Rows.Count = 0 Then
                            vTabela3.Rows.Add(linha.Item("NUMNF"), linha.Item("MESANOREF"), "")
                        Else
                            ' Reminder rows are copied as returned, so one invoice can
                            ' contribute several rows here.
                            For Each linha3 As DataRow In vTabela2.Rows
                                ' These rows are built from the reminder query's own numnf and
                                ' mesanoref, not from the invoice row, so the query alone ties
                                ' each reminder to its invoice.
                                vTabela3.Rows.Add(linha3.Item("numnf"), linha3.Item("mesanoref"), linha3.Item("reaviso"))
                            Next
                        End If

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If

                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_B_A"

                vTabela = repositorio_cons.Select(entidade_cons)
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 2 no meu DataSet
                vds.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_B_B"

                ' Boleto rows go at index 2 here, not at index 3 as in Grupo A, because Grupo
                ' B has no history or item tables.
                vds.Tables.Add(vTabela4)   'aqui, eu coloco a tabela 3 no meu DataSet
                vds.Tables(2).TableName = "REL_FATURA_PRITAVEX_BOLETO"

                ' The reminder table is added last, at index 3.
                vds.Tables.Add(vTabela3)
                vds.Tables(3).TableName = "REL_FATURA_REAVISO"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' Both layouts receive the same four tables; only the company acronym
                    ' picks the class.
                    If gstrEmpresa_Sigla = "PRIBENIA" Then
                        rptL = New rptFaturaPribeniaGrupoB_Boleto
                    Else
                        rptL = New rptFaturaPritavexGrupoB_Boleto
                    End If
                    rptL.SetDataSource(vds)

                    If bGeraPDF = True Then
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        Exit Sub
                    End If

                    frmViewRelatorios.rpt = rptL
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoBBarras" Then   'Grupo B barras do BRB - NAO SELECIONA BOLETO NA IMPRESSAO

                ' Barras layout without boleto. It uses a different table name and no
                ' consumption table, and it is reached only with the boleto box unticked.
                vds = New DataSet
                ' The plain Barras layout adds only company and GD data. It reads no boleto
                ' fields, so the invoice query does not need to return BANCO_FATUR, DVCODBARRA or
                ' CODBARRA for this branch.
                entidadetemp.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp.SelectOthersTables(entidadetemp)
                If vTabela.Rows.Count > 0 Then
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    For Each linha As DataRow In vTabela.Rows
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        linha.Item("TIPOGD") = " "

                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        If vDadosGD.Count > 0 Then
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                ' This name differs from the other Grupo B reports, so only the Barras layouts
                ' bind to it.
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_B_BARRAS"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    rptL = New rptFaturaPritavexGrupoBBarras
                    rptL.SetDataSource(vds)

                    If bGeraPDF = True Then
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        Exit Sub
                    End If

                    frmViewRelatorios.rpt = rptL
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoBBarras_Boleto" Then   'Grupo B com boleto do BRB - SELECIONA BOLETO NA IMPRESSAO

                ' Barras with boleto. It has two tables only: the invoices and the boleto
                ' rows.
                vTabela4 = New DataTable
                vTabela4.Columns.Add("NUMNF", GetType(Int32))
                vTabela4.Columns.Add("ACEITE_BANCO", GetType(String))
                vTabela4.Columns.Add("AGENCIA_CODBENEFICIARIO_BANCO", GetType(String))
                vTabela4.Columns.Add("CARTEIRA_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIE_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIES_BANCO", GetType(String))
                vTabela4.Columns.Add("IMAGE_BANCO", GetType(Byte()))
                vTabela4.Columns.Add("NOME_BANCO", GetType(String))
                vTabela4.Columns.Add("NOSSONUMERO_BANCO", GetType(String))
                vTabela4.Columns.Add("NUMERO_BANCO", GetType(String))

                vds = New DataSet
                entidadetemp.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp.SelectOthersTables(entidadetemp)
                If vTabela.Rows.Count > 0 Then
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    For Each linha As DataRow In vTabela.Rows
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        linha.Item("TIPOGD") = " "

                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        If vDadosGD.Count > 0 Then
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        Dim c1 As Object = linha.Item("NUMNF")

                        ' Empty barcode and bank with check digit 0; only NUMNF drives the
                        ' lookup.
                        vTabela2 = FaturaBanco(c1, "", "", 0)   'funcao que retorna o registro de banco

                        For Each linha4 As DataRow In vTabela2.Rows
                            vTabela4.Rows.Add(linha4.Item("NUMNF"),
                                              linha4.Item("ACEITE_BANCO"),
                                              linha4.Item("AGENCIA_CODBENEFICIARIO_BANCO"),
                                              linha4.Item("CARTEIRA_BANCO"),
                                              linha4.Item("ESPECIE_BANCO"),
                                              linha4.Item("ESPECIES_BANCO"),
                                              linha4.Item("IMAGE_BANCO"),
                                              linha4.Item("NOME_BANCO"),
                                              linha4.Item("NOSSONUMERO_BANCO"),
                                              linha4.Item("NUMERO_BANCO"))
                        Next

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_B_BARRAS"

                ' Boleto rows sit at index 1 in this report, since there is no consumption
                ' table.
                vds.Tables.Add(vTabela4)
                vds.Tables(1).TableName = "REL_FATURA_PRITAVEX_BOLETO"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    rptL = New rptFaturaPritavexGrupoBBarras_Boleto
                    rptL.SetDataSource(vds)

                    If bGeraPDF = True Then
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        Exit Sub
                    End If

                    frmViewRelatorios.rpt = rptL
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoB_Reaviso" Then

                ' The reminder layout is excluded from the "_Boleto" suffix, yet it builds its
                ' own boleto table.
                vTabela4 = New DataTable
                vTabela4.Columns.Add("NUMNF", GetType(Int32))
                vTabela4.Columns.Add("ACEITE_BANCO", GetType(String))
                vTabela4.Columns.Add("AGENCIA_CODBENEFICIARIO_BANCO", GetType(String))
                vTabela4.Columns.Add("CARTEIRA_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIE_BANCO", GetType(String))
                vTabela4.Columns.Add("ESPECIES_BANCO", GetType(String))
                vTabela4.Columns.Add("IMAGE_BANCO", GetType(Byte()))
                vTabela4.Columns.Add("NOME_BANCO", GetType(String))
                vTabela4.Columns.Add("NOSSONUMERO_BANCO", GetType(String))
                vTabela4.Columns.Add("NUMERO_BANCO", GetType(String))

                vds = New DataSet
                entidadetemp.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp.SelectOthersTables(entidadetemp)
                If vTabela.Rows.Count > 0 Then
                    vdc = New DataColumn("IMAGEEMPRESA", GetType(Byte()))
                    vTabela.Columns.Add(vdc)  'adiciono uma coluna do tipo byte
                    vdc = New DataColumn("ENVIAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESANOME", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASIGLA", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACNPJ", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAENDERECO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAUF", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESACEP", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESA0800", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFAX", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAFONE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESAEMAIL", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("EMPRESASITE", GetType(String))
                    vTabela.Columns.Add(vdc)
                    vdc = New DataColumn("TIPOGD", GetType(String))
                    vTabela.Columns.Add(vdc)

                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, vTabela.Rows.Count, "")

                    For Each linha As DataRow In vTabela.Rows
                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                        linha.Item("IMAGEEMPRESA") = vByteImagem 'coloco o ByteImagem na minha tabela no campo imageEmpresa
                        linha.Item("ENVIAEMAIL") = "N"
                        linha.Item("EMPRESANOME") = gstrEmpresa_Nome
                        linha.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        linha.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        linha.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        linha.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        linha.Item("EMPRESAUF") = gstrEmpresa_UF
                        linha.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        linha.Item("EMPRESA0800") = gstrEmpresa_0800
                        linha.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        linha.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        linha.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        linha.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                        linha.Item("TIPOGD") = " "

                        entidade_gd.CONS_ID = linha.Item("CONS_ID")
                        entidade_gd.UNID_ID = linha.Item("UNID_ID")
                        entidade_gd.ZONA = linha.Item("ZONA")
                        entidade_gd.LIVRO = linha.Item("LIVRO")
                        entidade_gd.CONTA = linha.Item("CONTA")
                        Dim vDadosGD As Object = repositorio_gd.Select(entidade_gd)
                        If vDadosGD.Count > 0 Then
                            For Each e As entidadeGDTipo In vDadosGD
                                linha.Item("TIPOGD") = e.TIPO
                            Next
                        End If

                        Dim c1 As Object = linha.Item("NUMNF")
                        ' The invoice's barcode is passed, but the bank is empty and the check
                        ' digit is 0.
                        vTabela2 = FaturaBanco(c1, linha.Item("CODBARRA"), "", 0)   'funcao que retorna o registro de banco

                        For Each linha4 As DataRow In vTabela2.Rows
                            vTabela4.Rows.Add(linha4.Item("NUMNF"),
                                              linha4.Item("ACEITE_BANCO"),
                                              linha4.Item("AGENCIA_CODBENEFICIARIO_BANCO"),
                                              linha4.Item("CARTEIRA_BANCO"),
                                              linha4.Item("ESPECIE_BANCO"),
                                              linha4.Item("ESPECIES_BANCO"),
                                              linha4.Item("IMAGE_BANCO"),
                                              linha4.Item("NOME_BANCO"),
                                              linha4.Item("NOSSONUMERO_BANCO"),
                                              linha4.Item("NUMERO_BANCO"))
                        Next

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        System.GC.Collect()
                        System.GC.WaitForPendingFinalizers()
                    Next
                End If
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_B_A"

                ' The consumption table is loaded with the same unfilled entity as the other
                ' Grupo B branches.
                vTabela = repositorio_cons.Select(entidade_cons)
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 2 no meu DataSet
                vds.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_B_B"

                vds.Tables.Add(vTabela4)   'aqui, eu coloco a tabela 3 no meu DataSet
                ' This layout gets three tables only: invoices, consumption and boleto. Unlike the
                ' Grupo B boleto branch, no REL_FATURA_REAVISO table is built here.
                vds.Tables(2).TableName = "REL_FATURA_PRITAVEX_BOLETO"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    rptL = New rptFaturaPritavexGrupoB_Reaviso
                    rptL.SetDataSource(vds)
                    If bGeraPDF = True Then
                        rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                        Exit Sub
                    End If
                    frmViewRelatorios.rpt = rptL
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                    frmViewRelatorios.ShowDialog()
                End If

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoBVerso" Then

                ' The Grupo B back side binds the query result as is; no company or TIPOGD
                ' columns are added.
                vds = New DataSet
                entidadetemp.NOMEMAQUINA = strUsuarioGeradorFatura
                vTabela = repositoriotemp.SelectOthersTables(entidadetemp)
                vds.Tables.Add(vTabela)   'aqui, eu coloco a tabela 1 no meu DataSet
                vds.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_B_VERSO"

                If vds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Returning here has the same effect as the Else used in the other
                    ' branches.
                    Exit Sub
                End If

                rptL = New rptFaturaPritavexGrupoBVerso
                rptL.SetDataSource(vds)

                If bGeraPDF = True Then
                    rptL.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoPDF & "fatura.pdf")
                    Exit Sub
                End If

                frmViewRelatorios.rpt = rptL
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Relatório de Impressão de Faturas"
                frmViewRelatorios.ShowDialog()

            End If
        Catch ex As Exception
            ' Any exception in any branch lands here, including a failed PDF export or a bad
            ' DVCODBARRA. All temporary invoice rows of this generator are then deleted before
            ' the message is shown, so printing again needs the invoices to be generated
            ' again. On success this method leaves the temporary rows in place.
            AppGerarFaturas.lDeleteTempAll(strUsuarioGeradorFatura)
            ' Err.Description carries the message of the caught exception, so it names the
            ' failing step only as far as that message does.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
