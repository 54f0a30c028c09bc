' Builds one invoice PDF from a Crystal Reports layout chosen by name, filling a DataSet whose
' tables the layout reads by name. Invoice header rows come from per-user temporary tables through
' the repository objects, filtered by the login in vUsuario. The rows are then widened in memory
' with a barcode image and company contact fields taken from globals and GetConfig. Group A
' layouts also get a history table and a flattened item table; group B layouts get a consumption
' table, plus a table from FaturaBanco in the boleto variant. Every path that finds header rows
' binds the DataSet to a typed report and exports it over the same file, fatura.pdf, under
' sCaminhoAnexo.
Imports System.ComponentModel
Imports MetroFramework
Imports MetroFramework.Controls
Imports System.Windows.Forms
Imports System.Drawing
Imports Microsoft.VisualBasic.CompilerServices
Imports System.Data
Imports Microsoft.VisualBasic
Imports BarcodeLib
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO


Partial Class frmFaturaporEmail
    Inherits System.Windows.Forms.Form

#Region "IMPRIMIR"
    
    ''' <summary>
    ''' Returns nothing: the caller learns of an empty result or an error only through the message
    ''' boxes shown here. vNomeRPT must equal one of the If/ElseIf strings exactly. A name that
    ''' matches no branch, including a boleto-suffixed name other than the group B one, writes no
    ''' file and shows no message. In that case any earlier fatura.pdf stays on disk, so a caller
    ''' cannot tell it apart from success by looking at the file.
    ''' </summary>
    Private Sub lPrint(ByVal vNomeRPT As String)
        ' Starts as Nothing. Each branch sets it to the typed report class for its layout before
        ' SetDataSource, so the data set is bound to that layout's tables.
        Dim ReportDocument As ReportDocument = Nothing
        ' Used only by the group B branches, which read header rows with SelectOthersTables on
        ' this pair instead of Select on the FaturaA pair.
        Dim lobjEFATURA As New dalmera.ENTIDADE.entidadeTempFatura
        ' The group B branches query through this repository object; the group A branches never
        ' touch it.
        Dim lobjRFATURA As New dalmera.BLL.Repositorio.repositorioTempFatura

        ' Shared by every group A branch. Its NOMEMAQUINA is set to the login just before each
        ' Select, so the header query always runs with the current user's login as its filter
        ' value.
        Dim lobjEFATURAA As New dalmera.ENTIDADE.entidadeTempFaturaA
        ' Returns the header rows for group A layouts. One row becomes one invoice in the report,
        ' and each row drives its own barcode and item lookup.
        Dim lobjRFATURAA As New dalmera.BLL.Repositorio.repositorioTempFaturaA

        ' Gives the second table of the group A data sets. The Verso branch does not load it, so
        ' that layout reads only the header table.
        Dim lobjEHISTFATURAA As New dalmera.ENTIDADE.entidadeTempHistFaturaA
        ' Its Select result is added to the DataSet unchanged, with no extra columns and no
        ' per-row processing.
        Dim lobjRHISTFATURAA As New dalmera.BLL.Repositorio.repositorioTempHistFaturaA

        ' One entity object is reused for every item query. Its NUMNF is overwritten for each
        ' header row before Select, so a query only ever sees the invoice number of the row being
        ' processed.
        Dim lobjEITEMFATURA As New dalmera.ENTIDADE.entidadeTempItemFatura
        ' Called once per header row, so a run with N invoices makes N item queries on top of the
        ' header and history queries.
        Dim lobjRITEMFATURA As New dalmera.BLL.Repositorio.repositorioTempItemFatura

        ' No field of this entity is set anywhere in the method, so the consumption query runs
        ' with the object exactly as constructed.
        Dim lobjECONSUMOS As New dalmera.ENTIDADE.entidadeConsumos
        ' Read only by the rptFaturaPritavexGrupoB and rptFaturaPritavexGrupoB_Boleto branches,
        ' which add its result as their second table.
        Dim lobjRCONSUMOS As New dalmera.BLL.Repositorio.repositorioConsumos

        ' A failure anywhere inside lands in the single Catch below: a query, the barcode encoder,
        ' a column conversion, a Substring or the export. Catch shows a message and does not
        ' rethrow. Finally then closes whatever report was created, and no new PDF is written by
        ' that call.
        Try
            ' Ticking the boleto option changes which branch runs by renaming the layout. The only
            ' suffixed name handled below is rptFaturaPritavexGrupoB_Boleto, so any other layout
            ' that gains the suffix needs its own branch to produce a PDF.
            If chkImprimirFaturaBoleto.Checked Then
                ' Example with the box ticked: rptFaturaPritavexGrupoB becomes
                ' rptFaturaPritavexGrupoB_Boleto and gets the branch that adds the bank-slip
                ' table. rptFaturaPritavexGrupoAC becomes rptFaturaPritavexGrupoAC_Boleto and
                ' matches no branch. The two Verso names are left as they are and run their usual
                ' branches.
                If vNomeRPT <> "rptFaturaPritavexGrupoBVerso" And vNomeRPT <> "rptFaturaPritavexGrupoAVerso" Then
                    ' The suffix is appended to the parameter's local copy only, since vNomeRPT is
                    ' ByVal, so the caller's string is unchanged.
                    vNomeRPT = vNomeRPT & "_Boleto"
                End If
            End If

            ' Six group A branches share the same three-table build: this one and AC, AS, AH, APP
            ' and Complementar. They differ only in the report class they create and, for AH, in
            ' how items with a null description are handled. A change to the shared steps has to
            ' be repeated in each of them.
            If vNomeRPT = "rptFaturaPritavexGrupoAHNovo" Then

                ' One encoder is shared by every invoice row in this branch; each row gets its own stream.
                Dim myBarcode As New BarcodeLib.Barcode()

                'CRIAR ESTRUTURA DA BASE
                Dim dtbItensFatura As New DataTable
                ' Rows.Add below assigns values by position, so the order of these nine columns
                ' must match its argument order. COD and NUMNF are Integer and VALOR_ITEM is
                ' Double, so Rows.Add converts the source values and throws if one cannot be
                ' converted. A DBNull value is accepted, since new columns allow nulls.
                dtbItensFatura.Columns.Add("COD", GetType(Integer))
                dtbItensFatura.Columns.Add("NUMNF", GetType(Integer))
                dtbItensFatura.Columns.Add("DESCR", GetType(String))
                dtbItensFatura.Columns.Add("VALOR_ITEM", GetType(Double))
                dtbItensFatura.Columns.Add("CODITEM", GetType(String))
                dtbItensFatura.Columns.Add("TA", GetType(String))
                dtbItensFatura.Columns.Add("REF", GetType(String))
                ' Typed as String because the value stored here is the reformatted month/year
                ' text, not the raw value from the item query.
                dtbItensFatura.Columns.Add("MESANO", GetType(String))
                dtbItensFatura.Columns.Add("CLASSE", GetType(String))

                ' Tables are renamed by index after each Add. Tables(0), (1) and (2) refer to the
                ' header, history and item tables only because the Add calls run in that order, so
                ' reordering them would swap the names.
                Dim lDsPritaVex As New DataSet
                ' The blank bitmap is only a starting value. Each header row replaces lImgComando
                ' with the image returned by Encode, so this size and the white fill never reach a
                ' row's barcode bytes.
                Dim lImgComando As New Bitmap(1030, 400)      'Tamanho física do cabeçalho
                ' Declared As Object, so Clear is resolved by late binding at run time. The Using
                ' block still disposes the Graphics before the bitmap is replaced.
                Using lObjG As Object = Graphics.FromImage(lImgComando)
                    'desenha o cabeçalho
                    lObjG.Clear(Color.White)
                End Using

                'Cria a tabela para os valores da empresa
                lobjEFATURAA.NOMEMAQUINA = vUsuario.LOGIN
                ' The filter value passed to the temporary header table is vUsuario.LOGIN. The
                ' result is the table that later becomes Tables(0) and decides whether a report is
                ' produced at all.
                Dim lDviFATURAEMPRESA As DataTable = lobjRFATURAA.Select(lobjEFATURAA)

                ' A single variable is reused for each new column, since Columns.Add keeps its own
                ' reference to every column added.
                Dim newColumn As DataColumn
                ' Extra columns are added only when rows came back. With zero rows the table keeps
                ' its query schema, but the check further down returns before SetDataSource, so
                ' the narrower table never reaches a layout.
                If lDviFATURAEMPRESA.Rows.Count > 0 Then
                    ' Byte-array column that receives the BMP bytes of each row's barcode. The
                    ' layout reads the image from here rather than from a file.
                    newColumn = New DataColumn("IMAGE_BARCODE", GetType(Byte()))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    ' Each of the twelve EMPRESA columns is filled with the same value on every
                    ' row, so every invoice row carries its own copy of the company header for the
                    ' layout to print.
                    newColumn = New DataColumn("EMPRESANOME", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASIGLA", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACNPJ", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAENDERECO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAUF", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACEP", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESA0800", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFAX", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFONE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAEMAIL", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASITE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    ' Rows are widened in place while the loop runs. Each row also drives a
                    ' separate item query, so the item table ends up holding the items of every
                    ' invoice in header-row order.
                    For Each ldrFATURAEMPRESA As DataRow In lDviFATURAEMPRESA.Rows
                        ' Kept as Object and turned into text with CStr for Encode. Interleaved 2
                        ' of 5 packs digits in pairs, so the code needs an even number of digits;
                        ' BarcodeLib rejects other input with an exception, which ends the whole
                        ' call in Catch.
                        Dim vCodBarra = ldrFATURAEMPRESA.Item("CODBARRA")
                        'GRAVAR IMAGEM DO CODIGO DE BARRA NO DATATABLE
                        If (String.IsNullOrEmpty(ldrFATURAEMPRESA.Item("AGENC"))) Then
                            ' Every arm of this If/ElseIf chain makes the same Encode call with
                            ' black on white at 300 by 150, so AGENC and SEGVIA never change the
                            ' image. AGENC is still read on every row, and SEGVIA is read whenever
                            ' AGENC is neither empty, 0000 nor 009.
                            lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                        Else
                            ' The column value is compared with the text 0000, then 009, in that
                            ' order. Either match leads to the same Encode call as the other arms.
                            If ldrFATURAEMPRESA.Item("AGENC") = "0000" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("AGENC") = "009" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("SEGVIA") = 1 Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            Else
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            End If
                        End If

                        ' A fresh stream is used per row so that one row's image bytes never mix
                        ' with another's.
                        Dim stream As New System.IO.MemoryStream()
                        ' Saved as BMP, so the bytes stored per row are an uncompressed bitmap of
                        ' the 300 by 150 barcode.
                        lImgComando.Save(stream, System.Drawing.Imaging.ImageFormat.Bmp)
                        ' GetBuffer returns the stream's own backing array rather than a copy.
                        ' Disposing the stream afterwards does not clear that array, so the bytes
                        ' stored in the row stay usable by the report.
                        ldrFATURAEMPRESA.Item("IMAGE_BARCODE") = stream.GetBuffer()
                        stream.Dispose()

                        ' The g-prefixed globals are read on every row as they stand at that
                        ' moment. The whole report therefore shows whatever company values were
                        ' loaded before this method ran.
                        ldrFATURAEMPRESA.Item("EMPRESANOME") = gstrEmpresa_Nome
                        ldrFATURAEMPRESA.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        ldrFATURAEMPRESA.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        ldrFATURAEMPRESA.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        ldrFATURAEMPRESA.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        ldrFATURAEMPRESA.Item("EMPRESAUF") = gstrEmpresa_UF
                        ' CEP, fax, phone, e-mail and site come from GetConfig by key, with the
                        ' same three trailing arguments each time. That makes five lookups per
                        ' header row, repeated for every invoice.
                        ldrFATURAEMPRESA.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESA0800") = gstrEmpresa_0800
                        ldrFATURAEMPRESA.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")

                        'CARREGAR A BASE DE ITENS DE FATURA
                        Dim vNumNF = ldrFATURAEMPRESA.Item("NUMNF")
                        ' The header row's NUMNF links the two tables. It is copied onto the
                        ' shared item entity so that the item query just below runs for this
                        ' invoice only.
                        lobjEITEMFATURA.NUMNF = vNumNF
                        ' A fresh result table for each invoice. Its rows are copied one by one
                        ' into dtbItensFatura, so the per-invoice tables are never added to the
                        ' DataSet themselves.
                        Dim lDviITEMFATURA As DataTable = lobjRITEMFATURA.Select(lobjEITEMFATURA)

                        ' Copies every item of the current invoice in the order the query returned
                        ' them, with no filtering in this branch.
                        For Each ldrITEMFAT As DataRow In lDviITEMFATURA.Rows
                            ' MESANO goes from year-month text such as 202403 to 03/2024:
                            ' Substring(4, 2) takes the two characters after the first four, and
                            ' Substring(0, 4) takes the first four. A value shorter than six
                            ' characters makes Substring throw. A null MESANO gives an empty
                            ' string from ToString and throws as well.
                            dtbItensFatura.Rows.Add(
                                ldrITEMFAT.Item("COD"),
                                ldrITEMFAT.Item("NUMNF"),
                                ldrITEMFAT.Item("DESCR"),
                                ldrITEMFAT.Item("VALOR_ITEM"),
                                ldrITEMFAT.Item("CODITEM"),
                                ldrITEMFAT.Item("TA"),
                                ldrITEMFAT.Item("REF"),
                                ldrITEMFAT.Item("MESANO").ToString().Substring(4, 2) & "/" &
                                ldrITEMFAT.Item("MESANO").ToString().Substring(0, 4),
                                ldrITEMFAT.Item("CLASSE")
                            )
                        Next
                    Next
                End If

                ' The header table is added even when empty so that Tables(0) exists for the
                ' row-count check below.
                lDsPritaVex.Tables.Add(lDviFATURAEMPRESA)
                ' SetDataSource finds this table in the layout by this name. All seven group A
                ' branches use this _A name for their header table, so each of their layouts
                ' expects it.
                lDsPritaVex.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                'Cria a tabela para os valores da pritaVex
                lobjEHISTFATURAA.NOMEMAQUINA = vUsuario.LOGIN
                ' History rows for the same login. This query runs even when the header table
                ' turned out empty, because the emptiness check comes only after all three tables
                ' are in the DataSet.
                Dim lDviFATURAEFLUL As DataTable = lobjRHISTFATURAA.Select(lobjEHISTFATURAA)
                lDsPritaVex.Tables.Add(lDviFATURAEFLUL)
                ' The second table name shared by the six three-table group A layouts.
                lDsPritaVex.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                'Cria a tabela para os valores de itens de fatura
                lDsPritaVex.Tables.Add(dtbItensFatura)
                ' The flattened items of every invoice, under the third name the group A layouts
                ' share.
                lDsPritaVex.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"

                ' Only the header table is tested. An invoice set with no items or no history
                ' still produces a PDF.
                If lDsPritaVex.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Returning from inside Try still runs Finally. ReportDocument is Nothing at
                    ' this point, so nothing is closed.
                    Return
                End If

                ' A new typed report instance for each call. Finally closes and disposes it
                ' whether the export succeeds or throws.
                ReportDocument = New rptFaturaPritavexGrupoAHNovo
                ' The DataSet is bound before the export, so the PDF is rendered from the tables
                ' built above.
                ReportDocument.SetDataSource(lDsPritaVex)

                ' The file name is fixed, so each call overwrites the previous fatura.pdf.
                ' sCaminhoAnexo is joined by plain concatenation, so it has to end with a path
                ' separator for the file to land inside that folder.
                ReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoAnexo & "fatura.pdf")

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoAC" Then

                ' Same build as the rptFaturaPritavexGrupoAHNovo branch, including the three table
                ' names and the unfiltered item copy. Only the report class differs:
                ' rptFaturaPritavexGrupoAC.
                Dim myBarcode As New BarcodeLib.Barcode()

                'CRIAR ESTRUTURA DA BASE
                Dim dtbItensFatura As New DataTable
                dtbItensFatura.Columns.Add("COD", GetType(Integer))
                dtbItensFatura.Columns.Add("NUMNF", GetType(Integer))
                dtbItensFatura.Columns.Add("DESCR", GetType(String))
                dtbItensFatura.Columns.Add("VALOR_ITEM", GetType(Double))
                dtbItensFatura.Columns.Add("CODITEM", GetType(String))
                dtbItensFatura.Columns.Add("TA", GetType(String))
                dtbItensFatura.Columns.Add("REF", GetType(String))
                dtbItensFatura.Columns.Add("MESANO", GetType(String))
                dtbItensFatura.Columns.Add("CLASSE", GetType(String))

                Dim lDsPritaVex As New DataSet
                Dim lImgComando As New Bitmap(1030, 400)      'Tamanho física do cabeçalho
                Using lObjG As Object = Graphics.FromImage(lImgComando)
                    'desenha o cabeçalho
                    lObjG.Clear(Color.White)
                End Using

                'Cria a tabela para os valores da empresa
                lobjEFATURAA.NOMEMAQUINA = vUsuario.LOGIN
                ' Same entity object and filter as the first branch. Only one branch runs per
                ' call, so no value set in another branch can carry over into this query.
                Dim lDviFATURAEMPRESA As DataTable = lobjRFATURAA.Select(lobjEFATURAA)

                Dim newColumn As DataColumn
                If lDviFATURAEMPRESA.Rows.Count > 0 Then
                    newColumn = New DataColumn("IMAGE_BARCODE", GetType(Byte()))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESANOME", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASIGLA", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACNPJ", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAENDERECO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAUF", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACEP", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESA0800", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFAX", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFONE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAEMAIL", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASITE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    For Each ldrFATURAEMPRESA As DataRow In lDviFATURAEMPRESA.Rows
                        Dim vCodBarra = ldrFATURAEMPRESA.Item("CODBARRA")
                        'GRAVAR IMAGEM DO CODIGO DE BARRA NO DATATABLE
                        If (String.IsNullOrEmpty(ldrFATURAEMPRESA.Item("AGENC"))) Then
                            lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                        Else
                            If ldrFATURAEMPRESA.Item("AGENC") = "0000" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("AGENC") = "009" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("SEGVIA") = 1 Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            Else
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            End If
                        End If

                        Dim stream As New System.IO.MemoryStream()
                        lImgComando.Save(stream, System.Drawing.Imaging.ImageFormat.Bmp)
                        ldrFATURAEMPRESA.Item("IMAGE_BARCODE") = stream.GetBuffer()
                        stream.Dispose()

                        ldrFATURAEMPRESA.Item("EMPRESANOME") = gstrEmpresa_Nome
                        ldrFATURAEMPRESA.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        ldrFATURAEMPRESA.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        ldrFATURAEMPRESA.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        ldrFATURAEMPRESA.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        ldrFATURAEMPRESA.Item("EMPRESAUF") = gstrEmpresa_UF
                        ldrFATURAEMPRESA.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESA0800") = gstrEmpresa_0800
                        ldrFATURAEMPRESA.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")

                        'CARREGAR A BASE DE ITENS DE FATURA
                        Dim vNumNF = ldrFATURAEMPRESA.Item("NUMNF")
                        lobjEITEMFATURA.NUMNF = vNumNF
                        ' One query per header row, as in the first branch. A large invoice set
                        ' multiplies the round trips in this loop.
                        Dim lDviITEMFATURA As DataTable = lobjRITEMFATURA.Select(lobjEITEMFATURA)

                        For Each ldrITEMFAT As DataRow In lDviITEMFATURA.Rows
                            dtbItensFatura.Rows.Add(
                                ldrITEMFAT.Item("COD"),
                                ldrITEMFAT.Item("NUMNF"),
                                ldrITEMFAT.Item("DESCR"),
                                ldrITEMFAT.Item("VALOR_ITEM"),
                                ldrITEMFAT.Item("CODITEM"),
                                ldrITEMFAT.Item("TA"),
                                ldrITEMFAT.Item("REF"),
                                ldrITEMFAT.Item("MESANO").ToString().Substring(4, 2) & "/" &
                                ldrITEMFAT.Item("MESANO").ToString().Substring(0, 4),
                                ldrITEMFAT.Item("CLASSE")
                            )
                        Next
                    Next
                End If

                lDsPritaVex.Tables.Add(lDviFATURAEMPRESA)
                ' The same _A_H_NOVO_ names as the first branch, so the AC layout has to expose
                ' tables with exactly these names for SetDataSource to fill it.
                lDsPritaVex.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                'Cria a tabela para os valores da pritaVex
                lobjEHISTFATURAA.NOMEMAQUINA = vUsuario.LOGIN
                Dim lDviFATURAEFLUL As DataTable = lobjRHISTFATURAA.Select(lobjEHISTFATURAA)
                lDsPritaVex.Tables.Add(lDviFATURAEFLUL)
                lDsPritaVex.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                'Cria a tabela para os valores de itens de fatura
                lDsPritaVex.Tables.Add(dtbItensFatura)
                lDsPritaVex.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"


                ' The same header-only emptiness test. Missing items or history alone never stop
                ' the export.
                If lDsPritaVex.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' The only line that makes this branch differ from the other three-table group A
                ' branches in what it produces.
                ReportDocument = New rptFaturaPritavexGrupoAC
                ReportDocument.SetDataSource(lDsPritaVex)

                ReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoAnexo & "fatura.pdf")

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoAS" Then

                ' A copy of the AC build bound to rptFaturaPritavexGrupoAS. Its barcode,
                ' company-field and item steps match the first branch one for one.
                Dim myBarcode As New BarcodeLib.Barcode()

                'CRIAR ESTRUTURA DA BASE
                Dim dtbItensFatura As New DataTable
                dtbItensFatura.Columns.Add("COD", GetType(Integer))
                dtbItensFatura.Columns.Add("NUMNF", GetType(Integer))
                dtbItensFatura.Columns.Add("DESCR", GetType(String))
                dtbItensFatura.Columns.Add("VALOR_ITEM", GetType(Double))
                dtbItensFatura.Columns.Add("CODITEM", GetType(String))
                dtbItensFatura.Columns.Add("TA", GetType(String))
                dtbItensFatura.Columns.Add("REF", GetType(String))
                dtbItensFatura.Columns.Add("MESANO", GetType(String))
                dtbItensFatura.Columns.Add("CLASSE", GetType(String))

                Dim lDsPritaVex As New DataSet
                Dim lImgComando As New Bitmap(1030, 400)      'Tamanho física do cabeçalho
                Using lObjG As Object = Graphics.FromImage(lImgComando)
                    'desenha o cabeçalho
                    lObjG.Clear(Color.White)
                End Using

                'Cria a tabela para os valores da empresa
                lobjEFATURAA.NOMEMAQUINA = vUsuario.LOGIN
                ' Runs with NOMEMAQUINA set to the current login, as in every group A branch.
                Dim lDviFATURAEMPRESA As DataTable = lobjRFATURAA.Select(lobjEFATURAA)

                Dim newColumn As DataColumn
                If lDviFATURAEMPRESA.Rows.Count > 0 Then
                    newColumn = New DataColumn("IMAGE_BARCODE", GetType(Byte()))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESANOME", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASIGLA", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACNPJ", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAENDERECO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAUF", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACEP", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESA0800", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFAX", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFONE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAEMAIL", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASITE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    ' Widens each header row with a barcode and the company fields, then gathers
                    ' its items, in the same order as the first branch.
                    For Each ldrFATURAEMPRESA As DataRow In lDviFATURAEMPRESA.Rows
                        Dim vCodBarra = ldrFATURAEMPRESA.Item("CODBARRA")
                        'GRAVAR IMAGEM DO CODIGO DE BARRA NO DATATABLE
                        If (String.IsNullOrEmpty(ldrFATURAEMPRESA.Item("AGENC"))) Then
                            lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                        Else
                            If ldrFATURAEMPRESA.Item("AGENC") = "0000" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("AGENC") = "009" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("SEGVIA") = 1 Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            Else
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            End If
                        End If

                        Dim stream As New System.IO.MemoryStream()
                        lImgComando.Save(stream, System.Drawing.Imaging.ImageFormat.Bmp)
                        ldrFATURAEMPRESA.Item("IMAGE_BARCODE") = stream.GetBuffer()
                        stream.Dispose()

                        ldrFATURAEMPRESA.Item("EMPRESANOME") = gstrEmpresa_Nome
                        ldrFATURAEMPRESA.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        ldrFATURAEMPRESA.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        ldrFATURAEMPRESA.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        ldrFATURAEMPRESA.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        ldrFATURAEMPRESA.Item("EMPRESAUF") = gstrEmpresa_UF
                        ldrFATURAEMPRESA.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESA0800") = gstrEmpresa_0800
                        ldrFATURAEMPRESA.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")

                        'CARREGAR A BASE DE ITENS DE FATURA
                        Dim vNumNF = ldrFATURAEMPRESA.Item("NUMNF")
                        lobjEITEMFATURA.NUMNF = vNumNF
                        ' The item entity's NUMNF still holds the value from the previous row
                        ' until the assignment just above replaces it, so that assignment has to
                        ' stay before this Select.
                        Dim lDviITEMFATURA As DataTable = lobjRITEMFATURA.Select(lobjEITEMFATURA)

                        For Each ldrITEMFAT As DataRow In lDviITEMFATURA.Rows
                            dtbItensFatura.Rows.Add(
                                ldrITEMFAT.Item("COD"),
                                ldrITEMFAT.Item("NUMNF"),
                                ldrITEMFAT.Item("DESCR"),
                                ldrITEMFAT.Item("VALOR_ITEM"),
                                ldrITEMFAT.Item("CODITEM"),
                                ldrITEMFAT.Item("TA"),
                                ldrITEMFAT.Item("REF"),
                                ldrITEMFAT.Item("MESANO").ToString().Substring(4, 2) & "/" &
                                ldrITEMFAT.Item("MESANO").ToString().Substring(0, 4),
                                ldrITEMFAT.Item("CLASSE")
                            )
                        Next
                    Next
                End If

                ' Added before the emptiness check so that Tables(0) exists even when no header
                ' rows came back.
                lDsPritaVex.Tables.Add(lDviFATURAEMPRESA)
                lDsPritaVex.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                'Cria a tabela para os valores da pritaVex
                lobjEHISTFATURAA.NOMEMAQUINA = vUsuario.LOGIN
                Dim lDviFATURAEFLUL As DataTable = lobjRHISTFATURAA.Select(lobjEHISTFATURAA)
                lDsPritaVex.Tables.Add(lDviFATURAEFLUL)
                lDsPritaVex.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                'Cria a tabela para os valores de itens de fatura
                lDsPritaVex.Tables.Add(dtbItensFatura)
                lDsPritaVex.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"


                If lDsPritaVex.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' Bound to the same three table names as the other group A layouts.
                ReportDocument = New rptFaturaPritavexGrupoAS
                ReportDocument.SetDataSource(lDsPritaVex)

                ReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoAnexo & "fatura.pdf")

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoAH" Then

                ' Differs from the other three-table group A branches only in the inner item loop
                ' below, which stops at a null description.
                Dim myBarcode As New BarcodeLib.Barcode()

                'CRIAR ESTRUTURA DA BASE
                Dim dtbItensFatura As New DataTable
                dtbItensFatura.Columns.Add("COD", GetType(Integer))
                dtbItensFatura.Columns.Add("NUMNF", GetType(Integer))
                dtbItensFatura.Columns.Add("DESCR", GetType(String))
                dtbItensFatura.Columns.Add("VALOR_ITEM", GetType(Double))
                dtbItensFatura.Columns.Add("CODITEM", GetType(String))
                dtbItensFatura.Columns.Add("TA", GetType(String))
                dtbItensFatura.Columns.Add("REF", GetType(String))
                dtbItensFatura.Columns.Add("MESANO", GetType(String))
                dtbItensFatura.Columns.Add("CLASSE", GetType(String))

                Dim lDsPritaVex As New DataSet
                Dim lImgComando As New Bitmap(1030, 400)      'Tamanho física do cabeçalho
                Using lObjG As Object = Graphics.FromImage(lImgComando)
                    'desenha o cabeçalho
                    lObjG.Clear(Color.White)
                End Using

                'Cria a tabela para os valores da empresa
                lobjEFATURAA.NOMEMAQUINA = vUsuario.LOGIN
                ' Header rows for the current login, as in the other group A branches.
                Dim lDviFATURAEMPRESA As DataTable = lobjRFATURAA.Select(lobjEFATURAA)

                Dim newColumn As DataColumn
                If lDviFATURAEMPRESA.Rows.Count > 0 Then
                    newColumn = New DataColumn("IMAGE_BARCODE", GetType(Byte()))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESANOME", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASIGLA", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACNPJ", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAENDERECO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAUF", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACEP", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESA0800", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFAX", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFONE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAEMAIL", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASITE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    ' The same per-row widening as the first branch. Only the item copy below
                    ' behaves differently.
                    For Each ldrFATURAEMPRESA As DataRow In lDviFATURAEMPRESA.Rows
                        Dim vCodBarra = ldrFATURAEMPRESA.Item("CODBARRA")
                        'GRAVAR IMAGEM DO CODIGO DE BARRA NO DATATABLE
                        If (String.IsNullOrEmpty(ldrFATURAEMPRESA.Item("AGENC"))) Then
                            lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                        Else
                            If ldrFATURAEMPRESA.Item("AGENC") = "0000" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("AGENC") = "009" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("SEGVIA") = 1 Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            Else
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            End If
                        End If

                        Dim stream As New System.IO.MemoryStream()
                        lImgComando.Save(stream, System.Drawing.Imaging.ImageFormat.Bmp)
                        ldrFATURAEMPRESA.Item("IMAGE_BARCODE") = stream.GetBuffer()
                        stream.Dispose()

                        ldrFATURAEMPRESA.Item("EMPRESANOME") = gstrEmpresa_Nome
                        ldrFATURAEMPRESA.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        ldrFATURAEMPRESA.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        ldrFATURAEMPRESA.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        ldrFATURAEMPRESA.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        ldrFATURAEMPRESA.Item("EMPRESAUF") = gstrEmpresa_UF
                        ldrFATURAEMPRESA.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESA0800") = gstrEmpresa_0800
                        ldrFATURAEMPRESA.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")

                        'CARREGAR A BASE DE ITENS DE FATURA
                        Dim vNumNF = ldrFATURAEMPRESA.Item("NUMNF")
                        lobjEITEMFATURA.NUMNF = vNumNF
                        Dim lDviITEMFATURA As DataTable = lobjRITEMFATURA.Select(lobjEITEMFATURA)

                        ' Items are copied only up to the first one whose DESCR is null. Exit For
                        ' leaves just this inner loop, so the rest of that invoice's items are
                        ' dropped while the outer loop moves on to the next invoice. Example:
                        ' items with descriptions A, null, C give only A for that invoice.
                        For Each ldrITEMFAT As DataRow In lDviITEMFATURA.Rows
                            ' IsDBNull tests the database null marker only. An empty-string
                            ' description is still copied.
                            If Not IsDBNull(ldrITEMFAT.Item("DESCR")) Then
                                dtbItensFatura.Rows.Add(
                                ldrITEMFAT.Item("COD"),
                                ldrITEMFAT.Item("NUMNF"),
                                ldrITEMFAT.Item("DESCR"),
                                ldrITEMFAT.Item("VALOR_ITEM"),
                                ldrITEMFAT.Item("CODITEM"),
                                ldrITEMFAT.Item("TA"),
                                ldrITEMFAT.Item("REF"),
                                ldrITEMFAT.Item("MESANO").ToString().Substring(4, 2) & "/" &
                                ldrITEMFAT.Item("MESANO").ToString().Substring(0, 4),
                                ldrITEMFAT.Item("CLASSE")
                            )
                            Else
                                ' Ends only the item loop of the current invoice, not the header
                                ' loop around it.
                                Exit For
                            End If
                        Next
                    Next
                End If

                lDsPritaVex.Tables.Add(lDviFATURAEMPRESA)
                lDsPritaVex.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                'Cria a tabela para os valores da pritaVex
                lobjEHISTFATURAA.NOMEMAQUINA = vUsuario.LOGIN
                Dim lDviFATURAEFLUL As DataTable = lobjRHISTFATURAA.Select(lobjEHISTFATURAA)
                lDsPritaVex.Tables.Add(lDviFATURAEFLUL)
                lDsPritaVex.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                'Cria a tabela para os valores de itens de fatura
                lDsPritaVex.Tables.Add(dtbItensFatura)
                ' The item table here may hold fewer rows than the item queries returned, because
                ' of the early exit above.
                lDsPritaVex.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"

                If lDsPritaVex.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' The typed class for the AH layout, bound to the same three table names.
                ReportDocument = New rptFaturaPritavexGrupoAH
                ReportDocument.SetDataSource(lDsPritaVex)

                ReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoAnexo & "fatura.pdf")

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoAPP" Then

                ' A copy of the first branch bound to rptFaturaPritavexGrupoAPP, with every item
                ' copied.
                Dim myBarcode As New BarcodeLib.Barcode()

                'CRIAR ESTRUTURA DA BASE
                Dim dtbItensFatura As New DataTable
                dtbItensFatura.Columns.Add("COD", GetType(Integer))
                dtbItensFatura.Columns.Add("NUMNF", GetType(Integer))
                dtbItensFatura.Columns.Add("DESCR", GetType(String))
                dtbItensFatura.Columns.Add("VALOR_ITEM", GetType(Double))
                dtbItensFatura.Columns.Add("CODITEM", GetType(String))
                dtbItensFatura.Columns.Add("TA", GetType(String))
                dtbItensFatura.Columns.Add("REF", GetType(String))
                dtbItensFatura.Columns.Add("MESANO", GetType(String))
                dtbItensFatura.Columns.Add("CLASSE", GetType(String))

                Dim lDsPritaVex As New DataSet
                Dim lImgComando As New Bitmap(1030, 400)      'Tamanho física do cabeçalho
                Using lObjG As Object = Graphics.FromImage(lImgComando)
                    'desenha o cabeçalho
                    lObjG.Clear(Color.White)
                End Using

                'Cria a tabela para os valores da empresa
                lobjEFATURAA.NOMEMAQUINA = vUsuario.LOGIN
                ' Same header query and login filter as the other group A branches.
                Dim lDviFATURAEMPRESA As DataTable = lobjRFATURAA.Select(lobjEFATURAA)

                Dim newColumn As DataColumn
                If lDviFATURAEMPRESA.Rows.Count > 0 Then
                    newColumn = New DataColumn("IMAGE_BARCODE", GetType(Byte()))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESANOME", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASIGLA", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACNPJ", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAENDERECO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAUF", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACEP", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESA0800", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFAX", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFONE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAEMAIL", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASITE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    For Each ldrFATURAEMPRESA As DataRow In lDviFATURAEMPRESA.Rows
                        Dim vCodBarra = ldrFATURAEMPRESA.Item("CODBARRA")
                        'GRAVAR IMAGEM DO CODIGO DE BARRA NO DATATABLE
                        If (String.IsNullOrEmpty(ldrFATURAEMPRESA.Item("AGENC"))) Then
                            lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                        Else
                            If ldrFATURAEMPRESA.Item("AGENC") = "0000" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("AGENC") = "009" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("SEGVIA") = 1 Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            Else
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            End If
                        End If

                        Dim stream As New System.IO.MemoryStream()
                        lImgComando.Save(stream, System.Drawing.Imaging.ImageFormat.Bmp)
                        ldrFATURAEMPRESA.Item("IMAGE_BARCODE") = stream.GetBuffer()
                        stream.Dispose()

                        ldrFATURAEMPRESA.Item("EMPRESANOME") = gstrEmpresa_Nome
                        ldrFATURAEMPRESA.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        ldrFATURAEMPRESA.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        ldrFATURAEMPRESA.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        ldrFATURAEMPRESA.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        ldrFATURAEMPRESA.Item("EMPRESAUF") = gstrEmpresa_UF
                        ldrFATURAEMPRESA.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESA0800") = gstrEmpresa_0800
                        ldrFATURAEMPRESA.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")

                        'CARREGAR A BASE DE ITENS DE FATURA
                        Dim vNumNF = ldrFATURAEMPRESA.Item("NUMNF")
                        lobjEITEMFATURA.NUMNF = vNumNF
                        Dim lDviITEMFATURA As DataTable = lobjRITEMFATURA.Select(lobjEITEMFATURA)

                        ' All items are copied, with no null-description stop, and MESANO is
                        ' reformatted as in the first branch.
                        For Each ldrITEMFAT As DataRow In lDviITEMFATURA.Rows
                            dtbItensFatura.Rows.Add(
                                ldrITEMFAT.Item("COD"),
                                ldrITEMFAT.Item("NUMNF"),
                                ldrITEMFAT.Item("DESCR"),
                                ldrITEMFAT.Item("VALOR_ITEM"),
                                ldrITEMFAT.Item("CODITEM"),
                                ldrITEMFAT.Item("TA"),
                                ldrITEMFAT.Item("REF"),
                                ldrITEMFAT.Item("MESANO").ToString().Substring(4, 2) & "/" &
                                ldrITEMFAT.Item("MESANO").ToString().Substring(0, 4),
                                ldrITEMFAT.Item("CLASSE")
                            )
                        Next
                    Next
                End If

                lDsPritaVex.Tables.Add(lDviFATURAEMPRESA)
                lDsPritaVex.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                'Cria a tabela para os valores da pritaVex
                lobjEHISTFATURAA.NOMEMAQUINA = vUsuario.LOGIN
                Dim lDviFATURAEFLUL As DataTable = lobjRHISTFATURAA.Select(lobjEHISTFATURAA)
                lDsPritaVex.Tables.Add(lDviFATURAEFLUL)
                lDsPritaVex.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                'Cria a tabela para os valores de itens de fatura
                lDsPritaVex.Tables.Add(dtbItensFatura)
                lDsPritaVex.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"


                If lDsPritaVex.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' The APP layout is filled from the same three named tables.
                ReportDocument = New rptFaturaPritavexGrupoAPP
                ReportDocument.SetDataSource(lDsPritaVex)

                ReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoAnexo & "fatura.pdf")

            ElseIf vNomeRPT = "rptFaturaPritavexGrupo_Complementar" Then

                ' A copy of the first branch bound to rptFaturaPritavexGrupo_Complementar. The
                ' boleto suffix never produces a name this branch or any other group A branch
                ' matches.
                Dim myBarcode As New BarcodeLib.Barcode()

                'CRIAR ESTRUTURA DA BASE
                Dim dtbItensFatura As New DataTable
                dtbItensFatura.Columns.Add("COD", GetType(Integer))
                dtbItensFatura.Columns.Add("NUMNF", GetType(Integer))
                dtbItensFatura.Columns.Add("DESCR", GetType(String))
                dtbItensFatura.Columns.Add("VALOR_ITEM", GetType(Double))
                dtbItensFatura.Columns.Add("CODITEM", GetType(String))
                dtbItensFatura.Columns.Add("TA", GetType(String))
                dtbItensFatura.Columns.Add("REF", GetType(String))
                dtbItensFatura.Columns.Add("MESANO", GetType(String))
                dtbItensFatura.Columns.Add("CLASSE", GetType(String))

                Dim lDsPritaVex As New DataSet
                Dim lImgComando As New Bitmap(1030, 400)      'Tamanho física do cabeçalho
                Using lObjG As Object = Graphics.FromImage(lImgComando)
                    'desenha o cabeçalho
                    lObjG.Clear(Color.White)
                End Using

                'Cria a tabela para os valores da empresa
                lobjEFATURAA.NOMEMAQUINA = vUsuario.LOGIN
                ' Same header query and login filter as the other group A branches.
                Dim lDviFATURAEMPRESA As DataTable = lobjRFATURAA.Select(lobjEFATURAA)

                Dim newColumn As DataColumn
                If lDviFATURAEMPRESA.Rows.Count > 0 Then
                    newColumn = New DataColumn("IMAGE_BARCODE", GetType(Byte()))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESANOME", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASIGLA", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACNPJ", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAENDERECO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAUF", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACEP", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESA0800", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFAX", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFONE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAEMAIL", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASITE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    For Each ldrFATURAEMPRESA As DataRow In lDviFATURAEMPRESA.Rows
                        Dim vCodBarra = ldrFATURAEMPRESA.Item("CODBARRA")
                        'GRAVAR IMAGEM DO CODIGO DE BARRA NO DATATABLE
                        If (String.IsNullOrEmpty(ldrFATURAEMPRESA.Item("AGENC"))) Then
                            lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                        Else
                            If ldrFATURAEMPRESA.Item("AGENC") = "0000" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("AGENC") = "009" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("SEGVIA") = 1 Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            Else
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            End If
                        End If

                        Dim stream As New System.IO.MemoryStream()
                        lImgComando.Save(stream, System.Drawing.Imaging.ImageFormat.Bmp)
                        ldrFATURAEMPRESA.Item("IMAGE_BARCODE") = stream.GetBuffer()
                        stream.Dispose()

                        ldrFATURAEMPRESA.Item("EMPRESANOME") = gstrEmpresa_Nome
                        ldrFATURAEMPRESA.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        ldrFATURAEMPRESA.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        ldrFATURAEMPRESA.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        ldrFATURAEMPRESA.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        ldrFATURAEMPRESA.Item("EMPRESAUF") = gstrEmpresa_UF
                        ldrFATURAEMPRESA.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESA0800") = gstrEmpresa_0800
                        ldrFATURAEMPRESA.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")

                        'CARREGAR A BASE DE ITENS DE FATURA
                        Dim vNumNF = ldrFATURAEMPRESA.Item("NUMNF")
                        lobjEITEMFATURA.NUMNF = vNumNF
                        ' The item query for the current invoice, one per header row.
                        Dim lDviITEMFATURA As DataTable = lobjRITEMFATURA.Select(lobjEITEMFATURA)

                        For Each ldrITEMFAT As DataRow In lDviITEMFATURA.Rows
                            dtbItensFatura.Rows.Add(
                                ldrITEMFAT.Item("COD"),
                                ldrITEMFAT.Item("NUMNF"),
                                ldrITEMFAT.Item("DESCR"),
                                ldrITEMFAT.Item("VALOR_ITEM"),
                                ldrITEMFAT.Item("CODITEM"),
                                ldrITEMFAT.Item("TA"),
                                ldrITEMFAT.Item("REF"),
                                ldrITEMFAT.Item("MESANO").ToString().Substring(4, 2) & "/" &
                                ldrITEMFAT.Item("MESANO").ToString().Substring(0, 4),
                                ldrITEMFAT.Item("CLASSE")
                            )
                        Next
                    Next
                End If

                lDsPritaVex.Tables.Add(lDviFATURAEMPRESA)
                lDsPritaVex.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                'Cria a tabela para os valores da pritaVex
                lobjEHISTFATURAA.NOMEMAQUINA = vUsuario.LOGIN
                Dim lDviFATURAEFLUL As DataTable = lobjRHISTFATURAA.Select(lobjEHISTFATURAA)
                lDsPritaVex.Tables.Add(lDviFATURAEFLUL)
                lDsPritaVex.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_B"

                'Cria a tabela para os valores de itens de fatura
                lDsPritaVex.Tables.Add(dtbItensFatura)
                lDsPritaVex.Tables(2).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_C"


                If lDsPritaVex.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' The Complementar layout reads the same three table names as the other group A
                ' layouts.
                ReportDocument = New rptFaturaPritavexGrupo_Complementar
                ReportDocument.SetDataSource(lDsPritaVex)

                ReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoAnexo & "fatura.pdf")

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoAVerso" Then

                ' The Verso branch loads no items and no history. Its DataSet holds only the
                ' widened header table, named _A like the other group A header tables. Its encoder
                ' goes through the same per-row barcode steps as the first branch.
                Dim myBarcode As New BarcodeLib.Barcode()

                Dim lDsPritaVex As New DataSet
                Dim lImgComando As New Bitmap(1030, 400)      'Tamanho física do cabeçalho
                Using lObjG As Object = Graphics.FromImage(lImgComando)
                    'desenha o cabeçalho
                    lObjG.Clear(Color.White)
                End Using

                'Cria a tabela para os valores da empresa
                lobjEFATURAA.NOMEMAQUINA = vUsuario.LOGIN
                ' The same header query as the other group A branches. This is the only table this
                ' layout receives.
                Dim lDviFATURAEMPRESA As DataTable = lobjRFATURAA.Select(lobjEFATURAA)

                Dim newColumn As DataColumn
                If lDviFATURAEMPRESA.Rows.Count > 0 Then
                    newColumn = New DataColumn("IMAGE_BARCODE", GetType(Byte()))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESANOME", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASIGLA", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACNPJ", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAENDERECO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAUF", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACEP", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESA0800", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFAX", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFONE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAEMAIL", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASITE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    ' Barcode and company fields are added per row, but no item query is made in
                    ' this branch.
                    For Each ldrFATURAEMPRESA As DataRow In lDviFATURAEMPRESA.Rows
                        Dim vCodBarra = ldrFATURAEMPRESA.Item("CODBARRA")
                        'GRAVAR IMAGEM DO CODIGO DE BARRA NO DATATABLE
                        If (String.IsNullOrEmpty(ldrFATURAEMPRESA.Item("AGENC"))) Then
                            lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                        Else
                            If ldrFATURAEMPRESA.Item("AGENC") = "0000" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("AGENC") = "009" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("SEGVIA") = 1 Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            Else
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            End If
                        End If

                        Dim stream As New System.IO.MemoryStream()
                        lImgComando.Save(stream, System.Drawing.Imaging.ImageFormat.Bmp)
                        ldrFATURAEMPRESA.Item("IMAGE_BARCODE") = stream.GetBuffer()
                        stream.Dispose()

                        ldrFATURAEMPRESA.Item("EMPRESANOME") = gstrEmpresa_Nome
                        ldrFATURAEMPRESA.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        ldrFATURAEMPRESA.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        ldrFATURAEMPRESA.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        ldrFATURAEMPRESA.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        ldrFATURAEMPRESA.Item("EMPRESAUF") = gstrEmpresa_UF
                        ldrFATURAEMPRESA.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESA0800") = gstrEmpresa_0800
                        ldrFATURAEMPRESA.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                    Next
                End If

                lDsPritaVex.Tables.Add(lDviFATURAEMPRESA)
                lDsPritaVex.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_A_H_NOVO_A"

                ' With a single table, this check covers all the data the layout receives.
                If lDsPritaVex.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' The only group A layout the boleto option never renames, since it is excluded in
                ' the suffix step at the top.
                ReportDocument = New rptFaturaPritavexGrupoAVerso
                ReportDocument.SetDataSource(lDsPritaVex)

                ReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoAnexo & "fatura.pdf")

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoB" Then

                ' Group B reads header rows through repositorioTempFatura.SelectOthersTables
                ' rather than the FaturaA repository, and names its tables _GRUPO_B_A and
                ' _GRUPO_B_B instead of the group A names.
                Dim myBarcode As New BarcodeLib.Barcode()

                Dim lDsPritaVex As New DataSet
                Dim lImgComando As New Bitmap(1030, 400)      'Tamanho física do cabeçalho
                Using lObjG As Object = Graphics.FromImage(lImgComando)
                    'desenha o cabeçalho
                    lObjG.Clear(Color.White)
                End Using

                'Cria a tabela para os valores da empresa
                lobjEFATURA.NOMEMAQUINA = vUsuario.LOGIN
                ' Filtered by the same login, set on the group B entity just above.
                Dim lDviFATURAEMPRESA As DataTable = lobjRFATURA.SelectOthersTables(lobjEFATURA)

                Dim newColumn As DataColumn
                If lDviFATURAEMPRESA.Rows.Count > 0 Then
                    newColumn = New DataColumn("IMAGE_BARCODE", GetType(Byte()))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESANOME", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASIGLA", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACNPJ", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAENDERECO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAUF", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACEP", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESA0800", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFAX", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFONE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAEMAIL", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASITE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    ' Widens each row with a barcode and the company fields as in group A. No item
                    ' query runs, since this layout takes consumption data instead.
                    For Each ldrFATURAEMPRESA As DataRow In lDviFATURAEMPRESA.Rows
                        Dim vCodBarra = ldrFATURAEMPRESA.Item("CODBARRA")
                        'GRAVAR IMAGEM DO CODIGO DE BARRA NO DATATABLE
                        If (String.IsNullOrEmpty(ldrFATURAEMPRESA.Item("AGENC"))) Then
                            lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                        Else
                            If ldrFATURAEMPRESA.Item("AGENC") = "0000" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("AGENC") = "009" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("SEGVIA") = 1 Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            Else
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            End If
                        End If

                        Dim stream As New System.IO.MemoryStream()
                        lImgComando.Save(stream, System.Drawing.Imaging.ImageFormat.Bmp)
                        ldrFATURAEMPRESA.Item("IMAGE_BARCODE") = stream.GetBuffer()
                        stream.Dispose()

                        ldrFATURAEMPRESA.Item("EMPRESANOME") = gstrEmpresa_Nome
                        ldrFATURAEMPRESA.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        ldrFATURAEMPRESA.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        ldrFATURAEMPRESA.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        ldrFATURAEMPRESA.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        ldrFATURAEMPRESA.Item("EMPRESAUF") = gstrEmpresa_UF
                        ldrFATURAEMPRESA.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESA0800") = gstrEmpresa_0800
                        ldrFATURAEMPRESA.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")
                    Next
                End If

                lDsPritaVex.Tables.Add(lDviFATURAEMPRESA)
                ' The group B layouts expect this name, not the group A header name.
                lDsPritaVex.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_B_A"

                'Cria a tabela para os valores da PRITAVEX
                Dim lDviFATURAEFLUL As DataTable = lobjRCONSUMOS.Select(lobjECONSUMOS)
                ' The consumption table is added as returned, and it is read even when the header
                ' table is empty, because the emptiness check comes after it.
                lDsPritaVex.Tables.Add(lDviFATURAEFLUL)
                lDsPritaVex.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_B_B"

                ' Only the header table decides whether a PDF is produced. An empty consumption
                ' table does not stop the export.
                If lDsPritaVex.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' When the boleto option is ticked, this name gets the suffix and the B_Boleto
                ' branch runs instead of this one.
                ReportDocument = New rptFaturaPritavexGrupoB
                ReportDocument.SetDataSource(lDsPritaVex)

                ReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoAnexo & "fatura.pdf")

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoBBarras" Then

                ' The Barras layout receives only header rows with their barcode image. It gets no
                ' company fields and no second table.
                Dim myBarcode As New BarcodeLib.Barcode()

                Dim lDsPritaVex As New DataSet
                Dim lImgComando As New Bitmap(1030, 400)      'Tamanho física do cabeçalho
                Using lObjG As Object = Graphics.FromImage(lImgComando)
                    'desenha o cabeçalho
                    lObjG.Clear(Color.White)
                End Using

                'Cria a tabela para os valores da empresa
                lobjEFATURA.NOMEMAQUINA = vUsuario.LOGIN
                ' The same group B header query, filtered by the current login.
                Dim lDviFATURAEMPRESA As DataTable = lobjRFATURA.SelectOthersTables(lobjEFATURA)

                Dim newColumn As DataColumn
                If lDviFATURAEMPRESA.Rows.Count > 0 Then
                    ' The only column added in this branch. The layout must not expect any EMPRESA
                    ' column.
                    newColumn = New DataColumn("IMAGE_BARCODE", GetType(Byte()))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    ' Only the barcode image is set per row. The rows keep every other value
                    ' exactly as the query returned it.
                    For Each ldrFATURAEMPRESA As DataRow In lDviFATURAEMPRESA.Rows
                        Dim vCodBarra = ldrFATURAEMPRESA.Item("CODBARRA")
                        'GRAVAR IMAGEM DO CODIGO DE BARRA NO DATATABLE
                        If (String.IsNullOrEmpty(ldrFATURAEMPRESA.Item("AGENC"))) Then
                            lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                        Else
                            If ldrFATURAEMPRESA.Item("AGENC") = "0000" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("AGENC") = "009" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("SEGVIA") = 1 Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            Else
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            End If
                        End If

                        Dim stream As New System.IO.MemoryStream()
                        lImgComando.Save(stream, System.Drawing.Imaging.ImageFormat.Bmp)
                        ldrFATURAEMPRESA.Item("IMAGE_BARCODE") = stream.GetBuffer()
                        stream.Dispose()
                    Next
                End If

                lDsPritaVex.Tables.Add(lDviFATURAEMPRESA)
                ' A name used only by this layout, distinct from the other group B table names.
                lDsPritaVex.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_B_BARRAS"

                If lDsPritaVex.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' Bound to a single table, so only the header rows and their barcode images reach
                ' the PDF.
                ReportDocument = New rptFaturaPritavexGrupoBBarras
                ReportDocument.SetDataSource(lDsPritaVex)

                ReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoAnexo & "fatura.pdf")

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoBVerso" Then

                ' The B Verso layout gets the group B header rows exactly as queried: no barcode
                ' and no added columns.
                Dim lDsPritaVex As New DataSet
                lobjEFATURA.NOMEMAQUINA = vUsuario.LOGIN
                ' The same SelectOthersTables query as the other group B branches. Its columns
                ' reach the layout unchanged.
                Dim lDviFATURAEMPRESA As DataTable = lobjRFATURA.SelectOthersTables(lobjEFATURA)
                lDsPritaVex.Tables.Add(lDviFATURAEMPRESA)
                ' The only table name this layout receives.
                lDsPritaVex.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_B_VERSO"

                If lDsPritaVex.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' The boleto option never renames this layout, since it is excluded in the suffix
                ' step at the top.
                ReportDocument = New rptFaturaPritavexGrupoBVerso
                ReportDocument.SetDataSource(lDsPritaVex)

                ReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoAnexo & "fatura.pdf")

            ElseIf vNomeRPT = "rptFaturaPritavexGrupoB_Boleto" Then

                ' This branch runs only when the boleto option turned rptFaturaPritavexGrupoB into
                ' this name. It adds a third table for the bank slip.
                Dim myBarcode As New BarcodeLib.Barcode()

                ' Same group B build as rptFaturaPritavexGrupoB, plus a third table filled from
                ' FaturaBanco.
                Dim lDsPritaVex As New DataSet
                ' This stays an empty table until the loop below sets it. It is filled only when invoice
                ' rows exist.
                Dim lDviBOLETOEFLUL As DataTable = New DataTable
                Dim lImgComando As New Bitmap(1030, 400)      'Tamanho física do cabeçalho
                Using lObjG As Object = Graphics.FromImage(lImgComando)
                    'desenha o cabeçalho
                    lObjG.Clear(Color.White)
                End Using

                'Cria a tabela para os valores da empresa
                lobjEFATURA.NOMEMAQUINA = vUsuario.LOGIN
                ' The same group B header query, filtered by the current login.
                Dim lDviFATURAEMPRESA As DataTable = lobjRFATURA.SelectOthersTables(lobjEFATURA)

                Dim newColumn As DataColumn
                If lDviFATURAEMPRESA.Rows.Count > 0 Then
                    newColumn = New DataColumn("IMAGE_BARCODE", GetType(Byte()))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESANOME", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASIGLA", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACNPJ", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAENDERECO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAMUNICIPIO", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAUF", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESACEP", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESA0800", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFAX", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAFONE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESAEMAIL", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    newColumn = New DataColumn("EMPRESASITE", GetType(String))
                    lDviFATURAEMPRESA.Columns.Add(newColumn)

                    ' Each header row gets its barcode and company fields as in the plain group B
                    ' branch, then a FaturaBanco call with that row's invoice number and bar code.
                    For Each ldrFATURAEMPRESA As DataRow In lDviFATURAEMPRESA.Rows
                        Dim vCodBarra = ldrFATURAEMPRESA.Item("CODBARRA")
                        'GRAVAR IMAGEM DO CODIGO DE BARRA NO DATATABLE
                        If (String.IsNullOrEmpty(ldrFATURAEMPRESA.Item("AGENC"))) Then
                            lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                        Else
                            If ldrFATURAEMPRESA.Item("AGENC") = "0000" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("AGENC") = "009" Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            ElseIf ldrFATURAEMPRESA.Item("SEGVIA") = 1 Then
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            Else
                                lImgComando = myBarcode.Encode(TYPE.I25, CStr(vCodBarra), Color.Black, Color.White, 300, 150)
                            End If
                        End If

                        Dim stream As New System.IO.MemoryStream()
                        lImgComando.Save(stream, System.Drawing.Imaging.ImageFormat.Bmp)
                        ldrFATURAEMPRESA.Item("IMAGE_BARCODE") = stream.GetBuffer()
                        stream.Dispose()

                        ldrFATURAEMPRESA.Item("EMPRESANOME") = gstrEmpresa_Nome
                        ldrFATURAEMPRESA.Item("EMPRESASIGLA") = gstrEmpresa_Sigla
                        ldrFATURAEMPRESA.Item("EMPRESACNPJ") = gstrEmpresa_CNPJ
                        ldrFATURAEMPRESA.Item("EMPRESAENDERECO") = gstrEmpresa_Endereco
                        ldrFATURAEMPRESA.Item("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                        ldrFATURAEMPRESA.Item("EMPRESAUF") = gstrEmpresa_UF
                        ldrFATURAEMPRESA.Item("EMPRESACEP") = GetConfig("empresa.cep", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESA0800") = gstrEmpresa_0800
                        ldrFATURAEMPRESA.Item("EMPRESAFAX") = GetConfig("empresa.fax", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAFONE") = GetConfig("empresa.fone", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESAEMAIL") = GetConfig("empresa.email", Nothing, Nothing, "")
                        ldrFATURAEMPRESA.Item("EMPRESASITE") = GetConfig("empresa.site", Nothing, Nothing, "")

                        ' FaturaBanco receives the NUMNF and the CODBARRA value of the same row,
                        ' before CStr was applied.
                        Dim vNumNFPritavex = ldrFATURAEMPRESA.Item("NUMNF")
                        ' Each call replaces lDviBOLETOEFLUL, so after the loop the third table
                        ' holds the result for the last header row only. With one invoice row it
                        ' is that invoice's table.
                        lDviBOLETOEFLUL = FaturaBanco(vNumNFPritavex, vCodBarra)
                    Next
                End If

                lDsPritaVex.Tables.Add(lDviFATURAEMPRESA)
                ' Same header table name as the plain group B branch.
                lDsPritaVex.Tables(0).TableName = "REL_FATURA_PRITAVEX_GRUPO_B_A"

                'Cria a tabela para os valores da PRITAVEX
                Dim lDviFATURAEFLUL As DataTable = lobjRCONSUMOS.Select(lobjECONSUMOS)
                lDsPritaVex.Tables.Add(lDviFATURAEFLUL)
                ' The consumption table is added in the same position as in the plain group B
                ' branch.
                lDsPritaVex.Tables(1).TableName = "REL_FATURA_PRITAVEX_GRUPO_B_B"

                'Cria a tabela para os valores
                lDsPritaVex.Tables.Add(lDviBOLETOEFLUL)
                ' Added before the emptiness check, so Tables(2) exists even when it is still the
                ' empty table created at the start of this branch.
                lDsPritaVex.Tables(2).TableName = "REL_FATURA_PRITAVEX_BOLETO"

                If lDsPritaVex.Tables(0).Rows.Count = 0 Then
                    ' Only the header table is tested. An empty bank-slip table does not stop the
                    ' export.
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If

                ' The only suffixed layout with a branch here, bound to three tables: header,
                ' consumption and bank slip.
                ReportDocument = New rptFaturaPritavexGrupoB_Boleto
                ReportDocument.SetDataSource(lDsPritaVex)

                ReportDocument.ExportToDisk(ExportFormatType.PortableDocFormat, sCaminhoAnexo & "fatura.pdf")

            End If

        Catch ex As Exception
            ' Err.Description holds the message of the exception just caught, and the text names
            ' the routine lprint. The exception is not rethrown, so the caller continues as if the
            ' method had returned normally.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lprint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs after normal completion, after each early Return and after a caught error. The
            ' null check covers the paths that end before a report was created: no header rows, an
            ' unmatched name, or an exception while building tables.
            If ReportDocument IsNot Nothing Then
                ' By this point any export has already finished, so closing and disposing the
                ' report does not affect the written PDF.
                ReportDocument.Close()
                ReportDocument.Dispose()
            End If
        End Try
    End Sub

#End Region

End Class
