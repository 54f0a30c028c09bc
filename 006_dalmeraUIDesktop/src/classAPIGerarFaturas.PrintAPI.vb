' Prepares the data that the printing API needs for group B and group A bills, and clears a user's
' temporary billing rows when generation fails. Each print method reads the temporary bill rows
' matching one user and month, adds 21 string columns to the resulting DataTable and fills them on
' every row. The values come from company globals and config, from bank slip fields derived from
' the barcode, and from PIX text. The table is then turned into an API entity through its
' repository. lDeleteTempAll deletes from five temporary tables keyed by the same user name.
' lUpdate, lInsert and lDelete call it with istrUsuarioGeradorFatura on failure, show a message
' box and return False.
Imports GemBox.Spreadsheet
Imports ZXing
Imports ZXing.Aztec
Imports ZXing.Common
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.Util
Imports System.Math
Imports System.Data.SqlClient
Imports dalmera.BLL.Repositorio
Partial Public Class classAPIGerarFaturas
#Region "lPrintAPI"
#Region "Grupo B"
    ''' <summary>
    ''' Fills the temporary group B bill rows of one user and month with company data, bank slip
    ''' fields and the PIX text. It then converts the table to the API entity. If no rows match, a
    ''' new empty entity is returned. Any exception is passed on to the caller.
    ''' </summary>
    Public Function lPrintAPIGrupoB(ByVal strUsuarioAPI As String, ByVal strMesAno As String) As entidadeTempFaturaAPIB
        Dim objPIX As New BLL.RegraNegocio.regraNegocioPIX
        Dim objQRCODE As New BLL.RegraNegocio.regraNegocioQRCODE
        ' Stays the empty instance unless rows are found. It is also where each consumption record
        ' is parked during the row loop, before being swapped for a converted entity.
        Dim objEntidade As New entidadeTempFaturaAPIB
        Dim objRepositorio As New BLL.Repositorio.repositorioTempFaturaAPIB
        Dim objTemp As New entidadeTempFatura
        Dim objRepositorioTemp As New BLL.Repositorio.repositorioTempFatura
        Dim objConsumos As New entidadeConsumos
        Dim objRepositorioConsumos As New BLL.Repositorio.repositorioConsumos
        Dim objImagePixBarras As New entidadeTempFaturaBImagePixBarras
        Dim objImagePixBarrasRepositorio As New repositorioTempFaturaBImagePixBarras

        Dim collecaoConsumos As Object, objConsumo As entidadeConsumos

        Try
            Dim zona As String
            Dim livro As String
            Dim conta As String
            Dim codbarra As Object
            Dim codigoBanco As Long

            ' The user name is stored in NOMEMAQUINA. Together with MESANO it is the filter that
            ' SelectOthersTables_1 receives.
            objTemp.NOMEMAQUINA = strUsuarioAPI
            objTemp.MESANO = strMesAno
            Dim mytable = objRepositorioTemp.SelectOthersTables_1(objTemp)

            ' All the enrichment and conversion happens inside this branch. An empty result skips
            ' it entirely, so no columns are added and no consumption lookup runs.
            If mytable.Rows.Count > 0 Then

                ' The columns must exist before the loop, because assigning a DataRow by an
                ' unknown column name throws. Every added column is typed String, including
                ' NOSSONUMERO_BANCO, which later receives a Long.
                Dim objDataColumn As New System.Data.DataColumn("LEITURA_PIX", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESANOME", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESASIGLA", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESACNPJ", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESAENDERECO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESAMUNICIPIO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESAUF", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESACEP", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESA0800", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESAFAX", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESAFONE", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESAEMAIL", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESASITE", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("ACEITE_BANCO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("AGENCIA_CODBENEFICIARIO_BANCO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("CARTEIRA_BANCO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("ESPECIE_BANCO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("ESPECIES_BANCO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("NOME_BANCO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("NOSSONUMERO_BANCO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("NUMERO_BANCO", GetType(String))
                mytable.Columns.Add(objDataColumn)

                For Each row As System.Data.DataRow In mytable.Rows

                    ' Kept as Object because it is compared both with "" and with "0" below, and
                    ' then sliced with Mid.
                    codbarra = row("CODIGO_BARCODE")
                    zona = row("ZONA")
                    livro = row("LIVRO")
                    conta = row("CONTA")
                    ' Group B copies an already stored PIX text from CODIGO_PIX. Group A instead
                    ' generates it per row from the total.
                    row("LEITURA_PIX") = row("CODIGO_PIX")
                    row("EMPRESANOME") = gstrEmpresa_Nome
                    row("EMPRESASIGLA") = gstrEmpresa_Sigla
                    row("EMPRESACNPJ") = gstrEmpresa_CNPJ
                    row("EMPRESAENDERECO") = gstrEmpresa_Endereco
                    row("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                    row("EMPRESAUF") = gstrEmpresa_UF
                    ' Some company fields come from global variables and others are read from
                    ' config on every row. A change to either source shows up in the next call.
                    row("EMPRESACEP") = GetConfig("empresa.cep")
                    row("EMPRESA0800") = gstrEmpresa_0800
                    row("EMPRESAFAX") = GetConfig("empresa.fax")
                    row("EMPRESAFONE") = GetConfig("empresa.fone")
                    row("EMPRESAEMAIL") = GetConfig("empresa.email")
                    row("EMPRESASITE") = GetConfig("empresa.site")

                    ' And does not short-circuit, so both comparisons are always evaluated. The
                    ' slip number is taken from the barcode only when the barcode is neither empty
                    ' nor "0". Otherwise the configured fixed "nosso número" value is used.
                    If codbarra <> "" And codbarra <> "0" Then

                        ' The configured bank number decides where the slip number sits in the
                        ' barcode. Any value other than "104" uses the 35th to 41st characters.
                        If GetConfig("numero.banco.faturas.boleto") <> "104" Then
                            ' Mid is 1-based, so this takes characters 35 through 41 of the
                            ' barcode string. A barcode shorter than 41 characters yields a
                            ' shorter slice. A slice with non-digits makes CLng throw, and the
                            ' exception then ends the whole method.
                            codigoBanco = CLng(Mid(codbarra, 35, 7))
                        Else
                            ' For "104" the slice starts one character later, at characters 36 to
                            ' 42. CLng drops leading zeros, so a slice of "0012345" becomes 12345
                            ' before it is passed on.
                            codigoBanco = CLng(Mid(codbarra, 36, 7))
                            ' The value returned by PreparaCampo is prefixed with "14" and
                            ' converted back to a Long. If the combined text does not parse as a
                            ' Long, CLng throws and the whole method ends.
                            codigoBanco = CLng("14" & PreparaCampo(codigoBanco, 0, 15, "0"))
                        End If

                        ' These bank fields match the else branch exactly. Only NOSSONUMERO_BANCO
                        ' differs between the two branches.
                        row("ACEITE_BANCO") = GetConfig("aceite.banco.faturas.boleto")
                        row("AGENCIA_CODBENEFICIARIO_BANCO") = GetConfig("agencia.codbeneficiario.banco.faturas.boleto")
                        row("CARTEIRA_BANCO") = GetConfig("carteira.banco.faturas.boleto")
                        row("ESPECIE_BANCO") = GetConfig("especie.banco.faturas.boleto")
                        row("ESPECIES_BANCO") = GetConfig("especies.banco.faturas.boleto")
                        row("NOME_BANCO") = GetConfig("nome.banco.faturas.boleto")
                        row("NOSSONUMERO_BANCO") = codigoBanco
                        row("NUMERO_BANCO") = GetConfig("numero.banco.faturas.boleto")

                    Else

                        row("ACEITE_BANCO") = GetConfig("aceite.banco.faturas.boleto")
                        row("AGENCIA_CODBENEFICIARIO_BANCO") = GetConfig("agencia.codbeneficiario.banco.faturas.boleto")
                        row("CARTEIRA_BANCO") = GetConfig("carteira.banco.faturas.boleto")
                        row("ESPECIE_BANCO") = GetConfig("especie.banco.faturas.boleto")
                        row("ESPECIES_BANCO") = GetConfig("especies.banco.faturas.boleto")
                        row("NOME_BANCO") = GetConfig("nome.banco.faturas.boleto")
                        ' Without a usable barcode, every row receives the same configured number
                        ' rather than a per-bill one.
                        row("NOSSONUMERO_BANCO") = GetConfig("nosso.numero.banco.faturas.boleto")
                        row("NUMERO_BANCO") = GetConfig("numero.banco.faturas.boleto")

                    End If

                    ' A single objConsumos is reused for every row. Only ZONA, LIVRO and CONTA are
                    ' overwritten before each lookup.
                    objConsumos.ZONA = zona
                    objConsumos.LIVRO = livro
                    objConsumos.CONTA = conta

                    ' Looks up consumption records for the current row's zone, book and account.
                    collecaoConsumos = objRepositorioConsumos.Select_4(objConsumos)

                    ' Each assignment overwrites the previous one, so only the last record of this
                    ' lookup is kept. A row whose lookup returns nothing leaves the record from an
                    ' earlier row in place. With three rows where only the first has records, the
                    ' first row's last record survives.
                    If collecaoConsumos.Count <> 0 Then
                        For Each objConsumo In collecaoConsumos
                            objEntidade.entidadeConsumos = objConsumo
                        Next objConsumo
                    End If

                Next

                Dim collecao As Object, objEntidadeCollecao As entidadeTempFaturaAPIB

                ' The whole enriched table is converted at once. The result is treated as a
                ' collection, because group B returns a single entity chosen from it.
                collecao = objRepositorio.ConvertDataTableToEntity(mytable)

                If collecao.Count <> 0 Then
                    ' Saved first because the loop below replaces objEntidade itself, which would
                    ' otherwise lose the linked consumption record.
                    Dim objConsumoLigado = objEntidade.entidadeConsumos
                    ' The loop leaves objEntidade on the last converted element. With rows for
                    ' bills 1, 2 and 3, the returned entity is the one built from row 3.
                    For Each objEntidadeCollecao In collecao
                        objEntidade = objEntidadeCollecao
                    Next objEntidadeCollecao
                    ' Reattaches the saved consumption record to the entity that will be returned.
                    objEntidade.entidadeConsumos = objConsumoLigado
                End If

            End If

        Catch ex As Exception
            ' A bare Throw passes the original exception on with its stack trace unchanged.
            Throw
        End Try

        ' If no rows were found, this is still the new instance created at the top.
        Return objEntidade

    End Function

#End Region
#Region "Grupo A"
    ''' <summary>
    ''' Group A counterpart of lPrintAPIGrupoB. It reads the group A temporary table and generates
    ''' each PIX code from the row total instead of reading a stored one. It does not link
    ''' consumption records. Exceptions are passed on in the same way.
    ''' </summary>
    Public Function lPrintAPIGrupoA(ByVal strUsuarioAPI As String, ByVal strMesAno As String) As entidadeTempFaturaAPIA
        Dim objPIX As New BLL.RegraNegocio.regraNegocioPIX
        Dim objQRCODE As New BLL.RegraNegocio.regraNegocioQRCODE
        ' Used only as the select filter. The value actually returned is objEntidadeAPI.
        Dim objEntidade As New entidadeTempFaturaA
        Dim objRepositorio As New BLL.Repositorio.repositorioTempFaturaA
        Dim objEntidadeAPI As New entidadeTempFaturaAPIA
        Dim objRepositorioAPI As New BLL.Repositorio.repositorioTempFaturaAPIA

        Try
            Dim codbarra As Object
            Dim zona As String
            Dim livro As String
            Dim conta As String
            Dim codigoBanco As Long

            objEntidade.NOMEMAQUINA = strUsuarioAPI
            objEntidade.MESANO = strMesAno
            ' Reads the group A temporary table with the same user and month filter that group B
            ' uses.
            Dim mytable = objRepositorio.Select(objEntidade)

            If mytable.Rows.Count > 0 Then

                ' Adds the same 21 String columns as group B, so both groups feed the same field
                ' names to their converters.
                Dim objDataColumn As New System.Data.DataColumn("LEITURA_PIX", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESANOME", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESASIGLA", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESACNPJ", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESAENDERECO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESAMUNICIPIO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESAUF", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESACEP", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESA0800", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESAFAX", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESAFONE", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESAEMAIL", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("EMPRESASITE", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("ACEITE_BANCO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("AGENCIA_CODBENEFICIARIO_BANCO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("CARTEIRA_BANCO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("ESPECIE_BANCO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("ESPECIES_BANCO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("NOME_BANCO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("NOSSONUMERO_BANCO", GetType(String))
                mytable.Columns.Add(objDataColumn)
                objDataColumn = New System.Data.DataColumn("NUMERO_BANCO", GetType(String))
                mytable.Columns.Add(objDataColumn)


                For Each row As System.Data.DataRow In mytable.Rows

                    ' Group A keeps the barcode in CODBARRA, whereas group B uses CODIGO_BARCODE.
                    ' The slicing below is the same for both.
                    codbarra = row("CODBARRA")
                    zona = row("ZONA")
                    livro = row("LIVRO")
                    conta = row("CONTA")
                    ' The PIX text is generated from the config key, company name and city, plus
                    ' the row total. Commas in the total are replaced by dots. Under a
                    ' comma-decimal culture, a total of 1234.5 becomes "1234,5" and is then sent
                    ' as "1234.5". The last argument is passed literally as "***".
                    row("LEITURA_PIX") = objPIX.GerarPix(Convert.ToString(GetConfig("pix.chave")), Convert.ToString(GetConfig("pix.nome.empresa")), Convert.ToString(GetConfig("pix.cidade.empresa")), Convert.ToString(row("VALORTOT")).Replace(",", "."), "***")
                    row("EMPRESANOME") = gstrEmpresa_Nome
                    row("EMPRESASIGLA") = gstrEmpresa_Sigla
                    row("EMPRESACNPJ") = gstrEmpresa_CNPJ
                    row("EMPRESAENDERECO") = gstrEmpresa_Endereco
                    row("EMPRESAMUNICIPIO") = gstrEmpresa_Cidade
                    row("EMPRESAUF") = gstrEmpresa_UF
                    row("EMPRESACEP") = GetConfig("empresa.cep")
                    row("EMPRESA0800") = gstrEmpresa_0800
                    row("EMPRESAFAX") = GetConfig("empresa.fax")
                    row("EMPRESAFONE") = GetConfig("empresa.fone")
                    row("EMPRESAEMAIL") = GetConfig("empresa.email")
                    row("EMPRESASITE") = GetConfig("empresa.site")

                    If codbarra <> "" And codbarra <> "0" Then

                        ' Same bank rule as group B. Numbers other than "104" take characters 35
                        ' to 41, and "104" takes characters 36 to 42 and then applies the "14"
                        ' prefix step.
                        If GetConfig("numero.banco.faturas.boleto") <> "104" Then
                            codigoBanco = CLng(Mid(codbarra, 35, 7))
                        Else
                            codigoBanco = CLng(Mid(codbarra, 36, 7))
                            codigoBanco = CLng("14" & PreparaCampo(codigoBanco, 0, 15, "0"))
                        End If

                        row("ACEITE_BANCO") = GetConfig("aceite.banco.faturas.boleto")
                        row("AGENCIA_CODBENEFICIARIO_BANCO") = GetConfig("agencia.codbeneficiario.banco.faturas.boleto")
                        row("CARTEIRA_BANCO") = GetConfig("carteira.banco.faturas.boleto")
                        row("ESPECIE_BANCO") = GetConfig("especie.banco.faturas.boleto")
                        row("ESPECIES_BANCO") = GetConfig("especies.banco.faturas.boleto")
                        row("NOME_BANCO") = GetConfig("nome.banco.faturas.boleto")
                        row("NOSSONUMERO_BANCO") = codigoBanco
                        row("NUMERO_BANCO") = GetConfig("numero.banco.faturas.boleto")

                    Else

                        ' The fallback for an empty or "0" barcode uses the configured fixed
                        ' "nosso número", as group B does.
                        row("ACEITE_BANCO") = GetConfig("aceite.banco.faturas.boleto")
                        row("AGENCIA_CODBENEFICIARIO_BANCO") = GetConfig("agencia.codbeneficiario.banco.faturas.boleto")
                        row("CARTEIRA_BANCO") = GetConfig("carteira.banco.faturas.boleto")
                        row("ESPECIE_BANCO") = GetConfig("especie.banco.faturas.boleto")
                        row("ESPECIES_BANCO") = GetConfig("especies.banco.faturas.boleto")
                        row("NOME_BANCO") = GetConfig("nome.banco.faturas.boleto")
                        row("NOSSONUMERO_BANCO") = GetConfig("nosso.numero.banco.faturas.boleto")
                        row("NUMERO_BANCO") = GetConfig("numero.banco.faturas.boleto")

                    End If


                Next

                ' Here the repository returns the API entity directly, so there is no collection
                ' walk and no consumption record is linked.
                objEntidadeAPI = objRepositorioAPI.ConvertDataTableToEntity(mytable)


            End If

        Catch ex As Exception
            ' Rethrows unchanged, so the caller decides how to report the failure.
            Throw
        End Try

        ' On no rows this is the empty instance created at the top.
        Return objEntidadeAPI

    End Function

#End Region
#End Region
    ''' <summary>
    ''' Errors here are shown in a message box and never passed on, so callers continue as if the
    ''' cleanup had finished. A blank or whitespace name skips every delete.
    ''' </summary>
    Public Function lDeleteTempAll(ByVal strUsuarioGeradorFatura As String)
        Try
            'PARA ELIMINAR REGISTROS DA TEMPORÁRIA, SE OCORRER
            'ERRO POR RECALCULAR ENTAO TEM QUE RECALCULAR TUDO DE NOVO
            If Not String.IsNullOrWhiteSpace(strUsuarioGeradorFatura) Then
                ' One entity per temporary table. Each is used only to carry the user name into
                ' the matching lDelete call.
                Dim objTemp As New entidadeTempFatura
                Dim objRepositorioTemp As New BLL.Repositorio.repositorioTempFatura
                Dim objTempA As New entidadeTempFaturaA
                Dim objRepositorioTempA As New BLL.Repositorio.repositorioTempFaturaA
                Dim objTempHistA As New entidadeTempHistFaturaA
                Dim objRepositorioTempHistA As New BLL.Repositorio.repositorioTempHistFaturaA

                Dim objTempFaturaAImagePixBarras As New entidadeTempFaturaAImagePixBarras
                Dim objRepositorioTempFaturaAImagePixBarras As New repositorioTempFaturaAImagePixBarras
                Dim objTempFaturaBImagePixBarras As New entidadeTempFaturaBImagePixBarras
                Dim objRepositorioTempFaturaBImagePixBarras As New repositorioTempFaturaBImagePixBarras

                ' Only NOMEMAQUINA is set on each entity before its delete. Group A rows and their
                ' history go first, then group B rows, then the group B and group A image rows.
                objTempA.NOMEMAQUINA = strUsuarioGeradorFatura
                lDelete(objTempA)
                objTempHistA.NOMEMAQUINA = strUsuarioGeradorFatura
                lDelete(objTempHistA)
                objTemp.NOMEMAQUINA = strUsuarioGeradorFatura
                lDelete(objTemp)

                ' The image and PIX tables are cleared with the same user key, so a retry starts
                ' without leftover images from the failed run.
                objTempFaturaBImagePixBarras.NOMEMAQUINA = strUsuarioGeradorFatura
                lDelete(objTempFaturaBImagePixBarras)
                objTempFaturaAImagePixBarras.NOMEMAQUINA = strUsuarioGeradorFatura
                lDelete(objTempFaturaAImagePixBarras)


            End If
        Catch ex As Exception
            ' Inside a Catch, Err.Description carries the message of the caught exception. The
            ' routine name is added to the text so the failing cleanup can be identified.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: lDeleteTempAll" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the repository update completes. On any exception it clears the temporary
    ''' rows, shows the error and returns False, so callers must check the result.
    ''' </summary>
    Private Function lUpdate(ByRef objConcorte As dalmera.ENTIDADE.entidadeConcorte) As Boolean
        Dim objRepositorio As New repositorioConcorte
        Try
            objRepositorio.Update(objConcorte)
            Return True
        Catch ex As Exception
            ' Cleanup runs before the message box, so the temporary rows are already gone while
            ' the user reads the error.
            lDeleteTempAll(istrUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: lUpdate - Concorte" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same pattern as lUpdate, but inserts a consumption record through Insert_1.
    ''' </summary>
    Private Function lInsert(ByRef objConsumos As dalmera.ENTIDADE.entidadeConsumos) As Boolean
        Dim objRepositorio As New repositorioConsumos
        Try
            objRepositorio.Insert_1(objConsumos)
            Return True
        Catch ex As Exception
            ' A failed insert discards the current user's whole temporary run, because a partial
            ' recalculation cannot be kept.
            lDeleteTempAll(istrUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: lInsert  - Consumos" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes a consumption record. It follows the same pattern as lInsert: True on success,
    ''' otherwise cleanup, a message box and False.
    ''' </summary>
    Private Function lDelete(ByRef objConsumos As dalmera.ENTIDADE.entidadeConsumos) As Boolean
        Dim objRepositorio As New repositorioConsumos
        Try
            objRepositorio.Delete(objConsumos)
            Return True
        Catch ex As Exception
            ' Uses the class-level generator user name, not any field of objConsumos, to decide
            ' which temporary rows to remove.
            lDeleteTempAll(istrUsuarioGeradorFatura)
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: lDelete - Consumos" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class
