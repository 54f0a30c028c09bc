' Builds an NF3e document for one invoice from database rows, writes it to an XML file and sends
' it for emission. Each schema section (ide, emit, dest, acessante, lists and totals) comes from a
' BuscaDadosNF3e query, and PreencherObjeto or PreencherLista copies its columns onto properties
' with the same names. The JSON reply decides success, and the outcome is written back to the
' TEMP_FATURA_NF3E table. On success the procNF3e file is read, the first XML file is deleted and
' a PDF is generated. The two form fields keep the last reply message and a count of rejections
' across calls.
Imports System.IO
Imports System.Data
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Xml
Imports System.Text
Imports System.Globalization
Imports Newtonsoft.Json
Imports System.Xml.Serialization
Imports System.Reflection

Partial Public Class frmExportaNF3E
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Last emission message, set on both branches of ExportaXMLNF3eNader; as a form field it keeps
    ''' its value after each call.
    ''' </summary>
    Dim istrMensagemRetornoNF3e As String

    ''' <summary>
    ''' Count of rejected emissions; it is only incremented here, and nothing in this code resets
    ''' it.
    ''' </summary>
    Dim lngArquivoComErro As Long

    Private Sub btn_Fechar_Click(sender As Object, e As EventArgs) Handles btn_Fechar.Click
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdFechar_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a text line with the IBS and CBS base, rate and value for one invoice. Base and rate
    ''' are read in SQL from the itensserv column, while the two values come from the caller. If no
    ''' row matches it returns an empty string, a DBNull result becomes a single space, and if
    ''' several rows match the last one wins.
    ''' </summary>
    Private Function GerarIBSCBS(dblNumNf As Double, intANomesFat As String, valorIBS As Decimal, valorCBS As Decimal) As String
        GerarIBSCBS = String.Empty

        Dim strQuery As String = String.Empty
        Dim dtsDetNota As New DataTable
        Dim ent_Exporta As New ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorio_Exporta As New BLL.Repositorio.repositorioAtualizaBancoDados

        strQuery = ""
        ' The three nested REPLACEs turn MySQL's FORMAT output into Brazilian style:
        ' FORMAT(1234.5,2) gives "1,234.50", then "," becomes ",,", "." becomes "," and ",,"
        ' becomes ".", which gives "1.234,50".
        strQuery += " SELECT CONCAT('BASE IBS: R$ ', REPLACE(REPLACE(REPLACE(FORMAT(BUSCAVALORITEM(itensserv, '0802020036'), 2), ',', ',,'), '.', ','), ',,', '.'), " & vbCrLf
        strQuery += "            ' - ALIQ.IBS: ', REPLACE(REPLACE(REPLACE(FORMAT(BUSCAVALORITEM(itensserv, '0802020035'), 2), ',', ',,'), '.', ','), ',,', '.'), '%', " & vbCrLf
        ' The value is embedded with invariant culture so its decimal point is "."; for example
        ' 12.5 becomes 12.5 in the SQL text, which FORMAT reads as a number, while a comma would
        ' split it into two arguments.
        strQuery += String.Format("            ' - VALOR IBS: R$ ', REPLACE(REPLACE(REPLACE(FORMAT({0}, 2), ',', ',,'), '.', ','), ',,', '.'), ", valorIBS.ToString(CultureInfo.InvariantCulture)) & vbCrLf
        ' The VB text "\\r\\n" reaches MySQL as an escaped literal, so the result holds the four
        ' characters backslash-r-backslash-n rather than a real line break. That marker is later
        ' replaced with vbCrLf.
        strQuery += "            LOWER('\\r\\n'), " & vbCrLf
        strQuery += "               'BASE CBS: R$ ', REPLACE(REPLACE(REPLACE(FORMAT(BUSCAVALORITEM(itensserv, '0802020039'), 2), ',', ',,'), '.', ','), ',,', '.'), " & vbCrLf
        strQuery += "            ' - ALIQ.CBS: ', REPLACE(REPLACE(REPLACE(FORMAT(BUSCAVALORITEM(itensserv, '0802020038'), 2), ',', ',,'), '.', ','), ',,', '.'), '%', " & vbCrLf
        strQuery += String.Format("            ' - VALOR CBS: R$ ', REPLACE(REPLACE(REPLACE(FORMAT({0}, 2), ',', ',,'), '.', ','), ',,', '.') ", valorCBS.ToString(CultureInfo.InvariantCulture)) & vbCrLf
        strQuery += " ) AS descricao " & vbCrLf
        strQuery += " FROM nf " & vbCrLf
        strQuery += " WHERE 1 = 1 " & vbCrLf
        ' A Double such as 1234 becomes "1234" here. In the month text, backslashes and single
        ' quotes are doubled so the value stays inside its quoted literal.
        strQuery += "  AND numnf = '" & dblNumNf.ToString.Trim & "' " & vbCrLf
        strQuery += "  AND anomes_fat = '" & Replace(Replace(intANomesFat, "\", "\\"), "'", "''") & "' " & vbCrLf

        ent_Exporta.QUERY_NAME = strQuery

        dtsDetNota = repositorio_Exporta.Consultar(ent_Exporta)

        If dtsDetNota.Rows.Count > 0 Then
            For Each drwDetNota As DataRow In dtsDetNota.Rows
                GerarIBSCBS = If(IsDBNull(drwDetNota("descricao")), " ", drwDetNota("descricao").ToString)
                ' Turns the literal \r\n marker produced by the query into a real CRLF between the
                ' IBS line and the CBS line.
                GerarIBSCBS = GerarIBSCBS.Replace("\r\n", vbCrLf)
            Next
        End If
    End Function

    ''' <summary>
    ''' Runs one invoice end to end: it fills the schema, serializes the file to caminho, emits it,
    ''' parses the reply, updates the temp table and, on success, makes the PDF. Errors inside the
    ''' outer Try appear in a message box and are not passed to the caller.
    ''' </summary>
    Friend Sub ExportaXMLNF3eNader(ByRef caminho As String, ByRef nomeArquivoXML As String, numnf As String, anomes_fat As String)
        Dim blRetorno As Boolean = False

        Dim strXmlProcNFSe As String = Nothing
        Dim retornoSefazOK As Integer
        Dim strMensagemRetornoNF3e As String
        Dim strJsonDadosSefaz As String
        Dim strQuery As String

        Dim ent_exporta3e As New ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorio_exporta3e As New BLL.Repositorio.repositorioAtualizaBancoDados

        Dim tipoRegistro As String

        Dim objRetNF3e As EmitirSincronoRetNF3e = Nothing

        ' The checkbox picks which record set BuscaDadosNF3e reads from: "nftransicao" or "nf".
        tipoRegistro = If(chkNfTrans.Checked = True, "nftransicao", "nf")

        Try
            Dim xmlNf3e = New NF3e.Schema.TNF3e()
            xmlNf3e.infNF3e = New NF3e.Schema.TNF3einfNF3e()
            xmlNf3e.infNF3e.versao = "1.00"

            xmlNf3e.infNF3e.ide = New NF3e.Schema.TNF3einfNF3eide()
            ' Each single-row section uses Rows(0), so an empty query result throws there and ends
            ' up in the outer message box.
            xmlNf3e.infNF3e.ide = PreencherObjeto(Of NF3e.Schema.TNF3einfNF3eide)(BuscaDadosNF3e("ide", numnf, anomes_fat, tipoRegistro, xmlNf3e.infNF3e.Id).Rows(0))

            xmlNf3e.infNF3e.emit = New NF3e.Schema.TNF3einfNF3eemit()
            ' Both emit and enderEmit are filled from the same "emit" query; each object takes
            ' only the columns that match its own property names. The dest and enderDest pair
            ' works the same way.
            xmlNf3e.infNF3e.emit = PreencherObjeto(Of NF3e.Schema.TNF3einfNF3eemit)(BuscaDadosNF3e("emit", numnf, anomes_fat, tipoRegistro, "").Rows(0))

            xmlNf3e.infNF3e.emit.enderEmit = New NF3e.Schema.TEndeEmi()
            xmlNf3e.infNF3e.emit.enderEmit = PreencherObjeto(Of NF3e.Schema.TEndeEmi)(BuscaDadosNF3e("emit", numnf, anomes_fat, tipoRegistro, "").Rows(0))

            xmlNf3e.infNF3e.dest = New NF3e.Schema.TNF3einfNF3edest()
            xmlNf3e.infNF3e.dest = PreencherObjeto(Of NF3e.Schema.TNF3einfNF3edest)(BuscaDadosNF3e("dest", numnf, anomes_fat, tipoRegistro, "").Rows(0))

            xmlNf3e.infNF3e.dest.enderDest = New NF3e.Schema.TEndeEmi()
            xmlNf3e.infNF3e.dest.enderDest = PreencherObjeto(Of NF3e.Schema.TEndeEmi)(BuscaDadosNF3e("dest", numnf, anomes_fat, tipoRegistro, "").Rows(0))

            xmlNf3e.infNF3e.acessante = New NF3e.Schema.TNF3einfNF3eacessante()
            xmlNf3e.infNF3e.acessante = PreencherObjeto(Of NF3e.Schema.TNF3einfNF3eacessante)(BuscaDadosNF3e("acessante", numnf, anomes_fat, tipoRegistro, "").Rows(0))

            ' This test only works because ide is already filled. When finNF3e is Item2, an empty
            ' gSub is created with a blank key and no gNF; otherwise gSub is left out.
            If xmlNf3e.infNF3e.ide.finNF3e = NF3e.Schema.TFinNF3e.Item2 Then
                xmlNf3e.infNF3e.gSub = New NF3e.Schema.TNF3einfNF3egSub()
                xmlNf3e.infNF3e.gSub.chNF3e = ""
                xmlNf3e.infNF3e.gSub.gNF = Nothing
            Else
                xmlNf3e.infNF3e.gSub = Nothing
            End If

            xmlNf3e.infNF3e.gJudic = Nothing
            xmlNf3e.infNF3e.gGrContrat = New List(Of NF3e.Schema.TNF3einfNF3egGrContrat)
            ' PreencherLista gives one element per row, so an empty result gives an empty list,
            ' not Nothing.
            xmlNf3e.infNF3e.gGrContrat = PreencherLista(Of NF3e.Schema.TNF3einfNF3egGrContrat)(BuscaDadosNF3e("contratos", numnf, anomes_fat, tipoRegistro, ""))
            xmlNf3e.infNF3e.gMed = New List(Of NF3e.Schema.TNF3einfNF3egMed)
            xmlNf3e.infNF3e.gMed = PreencherLista(Of NF3e.Schema.TNF3einfNF3egMed)(BuscaDadosNF3e("medidores", numnf, anomes_fat, tipoRegistro, ""))
            xmlNf3e.infNF3e.gSCEE = Nothing
            xmlNf3e.infNF3e.NFdet = PreencherNFdet(numnf, anomes_fat, tipoRegistro)
            xmlNf3e.infNF3e.total = PreencherTotalNF3e(numnf, anomes_fat, tipoRegistro)
            xmlNf3e.infNF3e.gFat = PreencherFaturaNF3e(numnf, anomes_fat, tipoRegistro)
            xmlNf3e.infNF3e.gANEEL = PreencherANEEL(numnf, anomes_fat, tipoRegistro)
            xmlNf3e.infNF3e.infAdic = Nothing

            xmlNf3e.infNF3e.gRespTec = New NF3e.Schema.TRespTec()
            xmlNf3e.infNF3e.gRespTec.CNPJ = "11222333000181"
            xmlNf3e.infNF3e.gRespTec.xContato = "Fornecedor Exemplo"
            xmlNf3e.infNF3e.gRespTec.email = "contato@fornecedor.example"
            xmlNf3e.infNF3e.gRespTec.fone = "11900000000"

            'Serializando Arquivo NFSe
            Dim xmlnfe As XmlSerializer
            xmlnfe = New XmlSerializer(GetType(NF3e.Schema.TNF3e))

            Dim xmlfilesfat As FileStream
            ' FileMode.CreateNew throws if the file already exists, so a repeat run with the same
            ' name stops before anything is sent. The Finally closes the stream even when
            ' serialization fails.
            xmlfilesfat = New FileStream(caminho & "\" & nomeArquivoXML, FileMode.CreateNew)
            Try
                xmlnfe.Serialize(xmlfilesfat, xmlNf3e)
            Finally
                xmlfilesfat.Close()
                xmlfilesfat.Dispose()
            End Try

            ' The XML sent comes from ToXMLString on the object, not from the file just written.
            ' The environment comes from the "nf3e.tipo.ambiente" setting, and caminho is passed
            ' as the working folder.
            Dim strRetNFSe As String =
                NSSuite.emitirNF3eSincrono(xmlNf3e.ToXMLString(), "xml", Convert.ToString(gstrEmpresa_CNPJ), "X",
                                           Convert.ToString(GetConfig("nf3e.tipo.ambiente", Nothing, Nothing, "")), caminho, False)

            Try
                ' A reply that deserializes to Nothing is turned into an exception; the inner
                ' Catch rethrows it to the outer message box.
                objRetNF3e = JsonConvert.DeserializeObject(Of EmitirSincronoRetNF3e)(strRetNFSe)
                If objRetNF3e Is Nothing Then
                    Throw New Exception("Não foi possível interpretar o retorno da emissão da NF3e.")
                End If

                ' Only cStat "100" or "150" counts as success; any other status, including an
                ' empty one, goes to the rejection branch.
                blRetorno = (objRetNF3e.cStat = "100" OrElse objRetNF3e.cStat = "150") 'aqui trata erro

                If blRetorno Then
                    retornoSefazOK = 1

                    istrMensagemRetornoNF3e = objRetNF3e.motivo

                    ' The processed XML is looked for in caminho as "<key>-procNF3e.xml". If it is
                    ' absent, strXmlProcNFSe stays Nothing, and the PDF step below is skipped.
                    Dim caminhoProc =
                            Path.Combine(caminho, $"{objRetNF3e.chNF3e}-procNF3e.xml")

                    If File.Exists(caminhoProc) Then
                        strXmlProcNFSe = File.ReadAllText(caminhoProc, System.Text.Encoding.UTF8)
                    End If
                Else
                    retornoSefazOK = 0
                    istrMensagemRetornoNF3e = objRetNF3e.motivo

                    ' When motivo is blank, the whole raw reply is kept as the message so the
                    ' rejection still has text.
                    If String.IsNullOrWhiteSpace(istrMensagemRetornoNF3e) Then
                        istrMensagemRetornoNF3e = strRetNFSe
                    End If

                    ' The * wildcards make Like match the phrase anywhere in the message, which is
                    ' then replaced with a fixed rejection text.
                    If istrMensagemRetornoNF3e Like "*incorrect address or SOAP action*" Then
                        istrMensagemRetornoNF3e = "Status: Rejeitada. Erro de retorno do Sefaz."
                    End If

                    lngArquivoComErro += 1
                End If

                If retornoSefazOK = 0 Then
                    ' A rejection message is passed through MensagemRetorno together with the
                    ' recipient's name; an authorized motivo is used as it is.
                    strMensagemRetornoNF3e = MensagemRetorno(istrMensagemRetornoNF3e, "", xmlNf3e.infNF3e.dest.xNome)
                Else
                    strMensagemRetornoNF3e = istrMensagemRetornoNF3e
                End If
                strJsonDadosSefaz = strRetNFSe
                strQuery = ""

                ' The radio button picks the table: TEMP_FATURA_NF3E_A or TEMP_FATURA_NF3E_B.
                strQuery += " UPDATE `TEMP_FATURA_NF3E_" & If(opbGrupoA.Checked, "A", "B") & "` " & vbCrLf
                strQuery += String.Format(" SET `ENVIADONF3E` = {0} ", If(blRetorno, "1", "0")) & vbCrLf
                ' An authorized NF3e keeps the whole reply (its key and protocol), which the consult,
                ' cancel and substitute screens read from JSONDADOSSEFAZ; a rejection keeps its message.
                strQuery += String.Format("   , `JSONDADOSSEFAZ` = '{0}' ", SetStringMySql(If(blRetorno, strJsonDadosSefaz, strMensagemRetornoNF3e), False)) & vbCrLf
                ' The raw reply is always stored here, whatever the outcome.
                strQuery += String.Format("   , `JSONDADOSSEFAZ_ORI` = '{0}' ", SetStringMySql(strJsonDadosSefaz, False)) & vbCrLf
                ' The key and the processed XML are written only on success, so a rejection leaves
                ' any earlier values in those columns as they were.
                If blRetorno Then
                    strQuery += String.Format("   , `chaveNf3e` = '{0}' ", SetStringMySql(objRetNF3e.chNF3e, False)) & vbCrLf
                    strQuery += String.Format("   , `XML_PROC_NF3E` = '{0}' ", SetStringMySql(strXmlProcNFSe, False)) & vbCrLf
                End If
                ' Both filter values have backslashes and quotes doubled, in the same way as in
                ' GerarIBSCBS.
                strQuery += String.Format(" WHERE `NUMNF` = '{0}' ", Replace(Replace(numnf, "\", "\\"), "'", "''")) & vbCrLf
                strQuery += String.Format("   AND `ANOMES_FAT` = '{0}' ", Replace(Replace(anomes_fat, "\", "\\"), "'", "''")) & vbCrLf

                ent_exporta3e.QUERY_NAME = strQuery
                repositorio_exporta3e.Execute(ent_exporta3e)

                ' The database update has already run at this point. The first XML is deleted and
                ' the PDF is built from the procNF3e file, and any error here is swallowed, so a
                ' PDF failure does not undo the recorded success.
                If blRetorno AndAlso Not String.IsNullOrWhiteSpace(strXmlProcNFSe) Then
                    Try
                        If File.Exists(caminho & "\" & nomeArquivoXML) Then
                            File.Delete(caminho & "\" & nomeArquivoXML)
                        End If

                        GerarPDFNF3e(numnf, anomes_fat,
                                     Path.Combine(caminho, $"{objRetNF3e.chNF3e}-procNF3e.xml"))
                    Catch ex As Exception
                    End Try
                End If
            Catch ex As Exception
                ' Throw without an argument keeps the original stack trace for the outer handler.
                Throw
            End Try
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ExportarXMLNF3eGrupoA" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a SELECT template with one "NULL AS `Prop`" line for each writable, simple-typed
    ''' property. For a type with CNPJ and xNome the result is "SELECT / NULL AS `CNPJ`, / NULL AS
    ''' `xNome` / FROM `tabela`", whose aliases match the column names PreencherObjeto looks up.
    ''' </summary>
    Function GerarSelectNF3e(tipo As Type, tabela As String) As String
        Dim colunas As New List(Of String)

        For Each prop In tipo.GetProperties()
            If Not prop.CanWrite Then Continue For
            ' Properties ending in "Specified" are the XmlSerializer switches for optional values,
            ' not data columns, so they are left out.
            If prop.Name.EndsWith("Specified") Then Continue For
            If Not TipoSimples(prop.PropertyType) Then Continue For

            ' Usa a propriedade como nome da coluna simulada
            colunas.Add($"    NULL AS `{prop.Name}`")
        Next

        Dim sql As String = "SELECT" & Environment.NewLine & String.Join("," & Environment.NewLine, colunas) & Environment.NewLine & String.Format("FROM `{0}`", tabela)
        Return sql
    End Function

    ''' <summary>
    ''' Unwraps Nullable so that Integer? counts like Integer; primitives, enums, String, Decimal
    ''' and DateTime count as simple, while classes and lists do not.
    ''' </summary>
    Private Function TipoSimples(tipo As Type) As Boolean
        Dim tipoReal = Nullable.GetUnderlyingType(tipo)
        If tipoReal Is Nothing Then tipoReal = tipo

        Return (tipoReal.IsPrimitive OrElse tipoReal.IsEnum OrElse tipoReal Is GetType(String) OrElse tipoReal Is GetType(Decimal)) OrElse tipoReal Is GetType(DateTime)
    End Function

    ''' <summary>
    ''' Creates T and sets each writable property from the column prefixo &amp; property name. A
    ''' missing column or DBNull leaves the property at its default.
    ''' </summary>
    Public Function PreencherObjeto(Of T As New)(row As DataRow, Optional prefixo As String = "") As T
        Dim obj As New T()

        For Each prop In GetType(T).GetProperties()
            If Not prop.CanWrite Then Continue For

            Dim nomeColuna = prefixo & prop.Name
            If Not row.Table.Columns.Contains(nomeColuna) Then Continue For

            Dim val = row(nomeColuna)
            If val Is DBNull.Value Then Continue For

            Try
                Dim tipoReal = Nullable.GetUnderlyingType(prop.PropertyType)
                If tipoReal Is Nothing Then tipoReal = prop.PropertyType

                Dim convertedValue As Object
                If tipoReal.IsEnum Then
                    ' Parsing ignores case and accepts either a member name or a numeric string.
                    convertedValue = [Enum].Parse(tipoReal, val.ToString(), True)
                ElseIf tipoReal Is GetType(String) Then
                    ' Numbers going into String properties use invariant culture, so Decimal 10.5
                    ' becomes "10.5" whatever the machine's culture is.
                    If TypeOf val Is Decimal Then
                        convertedValue = CType(val, Decimal).ToString(CultureInfo.InvariantCulture)
                    ElseIf TypeOf val Is Double Then
                        convertedValue = CType(val, Double).ToString(CultureInfo.InvariantCulture)
                    ElseIf TypeOf val Is Single Then
                        convertedValue = CType(val, Single).ToString(CultureInfo.InvariantCulture)
                    Else
                        convertedValue = val.ToString()
                    End If
                    ' Every string value has its single quotes replaced with spaces; for example
                    ' "D'Avila" becomes "D Avila".
                    convertedValue = convertedValue.Replace("'", " ")
                Else
                    ' Conversão robusta para números, datas, etc.
                    convertedValue = Convert.ChangeType(val, tipoReal, CultureInfo.InvariantCulture)
                End If


                prop.SetValue(obj, convertedValue)

            Catch ex As Exception
                ' The new message names the type, property, column and value, and keeps the
                ' original exception as its inner exception.
                Throw New Exception($"Erro em {GetType(T).Name}.{prop.Name}. " & $"Coluna: {nomeColuna}. Valor: '{val}'.", ex)
            End Try
        Next

        Return obj
    End Function


    ''' <summary>
    ''' Makes one T for each row with the same prefix, in row order; an empty table gives an empty
    ''' list.
    ''' </summary>
    Public Function PreencherLista(Of T As New)(dt As DataTable, Optional prefixo As String = "") As List(Of T)
        Dim lista As New List(Of T)

        For Each row As DataRow In dt.Rows
            Dim objeto = PreencherObjeto(Of T)(row, prefixo)
            lista.Add(objeto)
        Next

        Return lista
    End Function

    ''' <summary>
    ''' Returns Nothing for a missing column, DBNull or text that is only spaces; otherwise it
    ''' returns the trimmed text.
    ''' </summary>
    Private Function GetString(row As DataRow, coluna As String) As String
        If Not row.Table.Columns.Contains(coluna) OrElse IsDBNull(row(coluna)) Then Return Nothing
        Dim val = row(coluna).ToString().Trim()
        Return If(val = "", Nothing, val)
    End Function

    ''' <summary>
    ''' Return Nothing in an Integer function gives 0, so a missing or null column cannot be told
    ''' apart from a stored 0.
    ''' </summary>
    Private Function GetInteger(row As DataRow, coluna As String) As Integer
        If Not row.Table.Columns.Contains(coluna) OrElse IsDBNull(row(coluna)) Then Return Nothing
        Return Convert.ToInt32(row(coluna))
    End Function

    ''' <summary>
    ''' Formats with invariant culture, so 1234.5 becomes "1234.5"; a missing or null column gives
    ''' Nothing.
    ''' </summary>
    Private Function GetDecimalNF3e(row As DataRow, coluna As String) As String
        If Not row.Table.Columns.Contains(coluna) OrElse IsDBNull(row(coluna)) Then Return Nothing
        Return Convert.ToDecimal(row(coluna)).ToString(CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' With the defaults the mask is "0.00########": 5 becomes "5.00", 0.1 becomes "0.10" and
    ''' 1.23456 becomes "1.23456". With (2,4), 1.23456 rounds to "1.2346". If casasMaximas is less
    ''' than casasMinimas, the negative count makes New String throw.
    ''' </summary>
    Private Function DecimalNF3e(valor As Decimal, ByVal Optional casasMinimas As Integer = 2, ByVal Optional casasMaximas As Integer = 10) As String
        Dim mascara As String = "0." & New String("0", casasMinimas) & New String("#", casasMaximas - casasMinimas)
        Return valor.ToString(mascara, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Returns False for a missing column, DBNull or text that is only spaces.
    ''' </summary>
    Private Function TemValor(row As DataRow, coluna As String) As Boolean
        If Not row.Table.Columns.Contains(coluna) Then Return False
        If IsDBNull(row(coluna)) Then Return False
        Return Not String.IsNullOrWhiteSpace(row(coluna).ToString())
    End Function
End Class
