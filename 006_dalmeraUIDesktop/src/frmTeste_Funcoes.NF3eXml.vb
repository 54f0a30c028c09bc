Imports dalmera.ENTIDADE
Imports dalmera.UI.Desktop.nots

Imports System.DirectoryServices
Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Security.Cryptography.Pkcs
Imports System.Xml.Serialization

Partial Public Class frmTeste_Funcoes
    Inherits Form

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' The record holds fields separated by ";". After the split, index 0 is the file name, 1
        ' the version text and 2 the date and time.
        Dim Bd1 As Object = "zxing.dll;0.16.11.0;30/07/2026 13:34:51"
        Dim Bd1_ver As Object = Bd1.Split(";")


        Dim objVersao0 As Object = FileVersionInfo.GetVersionInfo("C:\\WELDAVIK\\Sistemas WELDAVIK\\Faturamento\\zxing.dll")
        Dim VerInst As Object = objVersao0.FileMajorPart & "." & objVersao0.FileMinorPart & "." & objVersao0.FileBuildPart & "." & objVersao0.FilePrivatePart
        Dim versaoInstalada As New Version(VerInst)
        Dim versaoDisponivel As New Version(Bd1_ver(1))

        If versaoDisponivel > versaoInstalada Then
            Dim teste As Object = ""
        Else
            Dim teste As Object = ""
        End If


    End Sub


    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim tabelaVersaoBd As String = ""

        Dim CodEmpresa As String = "239017"
        Dim periodo As String = "202608"


        'ide                    tabela: notas_fatura_ide        Ok
        'emit                   tabela: notas_fatura_emit       Ok
        'emit/enderEmit         tabela: notas_fatura_emit       Ok
        'dest                   tabela: notas_fatura_dest       Ok
        'dest/enderDest         tabela: notas_fatura_dest       Ok
        'acessante              tabela: notas_fatura_acessante  Ok
        'gSub
        'gFat                   tabela: notas_fatura_gFat       Ok 
        'gSCEE
        'gJudic
        'gANEEL                 tabela: notas_fatura_gANEEL     Ok
        'gGrContrat(List)       tabela: notas_fatura_gGrContrat Ok


        'gMed(List)             tabela: notas_fatura_gMed       Ok
        'infAdic
        'NFdet(List)            tabela: notas_fatura_ITEM       Ok
        'total                  tabela: notas_fatura_total      Ok
        'modo fatura            tabela: notas_fatura_destxml    Ok
        'gRespTec               campos fixos


        Dim nf As New NF3e.Schema.TNF3e
        nf.infNF3e = New NF3e.Schema.TNF3einfNF3e


        '___ ide ___ (identificação da nota)
        nf.infNF3e.ide = New NF3e.Schema.TNF3einfNF3eide
        ' Only the first row is used, and an empty result throws here. An empty prefix means
        ' column names must equal the property names.
        nf.infNF3e.ide = PreencherObjeto(Of NF3e.Schema.TNF3einfNF3eide)(BuscaDados("ide", CodEmpresa, periodo, nf.infNF3e.Id).Rows(0), "")



        '___ emit ___ (emitente)
        '-- Informações de identificação do emitente do DF-e
        nf.infNF3e.emit = New NF3e.Schema.TNF3einfNF3eemit
        nf.infNF3e.emit = PreencherObjeto(Of NF3e.Schema.TNF3einfNF3eemit)(BuscaDados("emit", CodEmpresa, periodo, "").Rows(0), "")

        '-- Endereço do emitente
        nf.infNF3e.emit.enderEmit = New NF3e.Schema.TEndeEmi
        ' The same emit row is read again, this time filling only the columns whose names match
        ' the address properties.
        nf.infNF3e.emit.enderEmit = PreencherObjeto(Of NF3e.Schema.TEndeEmi)(BuscaDados("emit", CodEmpresa, periodo, "").Rows(0), "")


        '___ destinatário ___ (Destinatário da energia elétrica fornecida )
        '-- Informações de identificação do destinatário da energia elétrica fornecida
        nf.infNF3e.dest = New NF3e.Schema.TNF3einfNF3edest
        nf.infNF3e.dest = PreencherObjeto(Of NF3e.Schema.TNF3einfNF3edest)(BuscaDados("dest", CodEmpresa, periodo, "").Rows(0), "")

        '-- Endereço do destinatário
        nf.infNF3e.dest.enderDest = New NF3e.Schema.TEndeEmi
        nf.infNF3e.dest.enderDest = PreencherObjeto(Of NF3e.Schema.TEndeEmi)(BuscaDados("dest", CodEmpresa, periodo, "").Rows(0), "")


        '___ acessante ___ (Dados do medidor)
        '-- Grupo de informações fornecidas para identificação do medidor, Data de leitura, Valores de consumo e montantes, etc...
        nf.infNF3e.acessante = New NF3e.Schema.TNF3einfNF3eacessante
        nf.infNF3e.acessante = PreencherObjeto(Of NF3e.Schema.TNF3einfNF3eacessante)(BuscaDados("acessante", CodEmpresa, periodo, "").Rows(0), "")


        '___ gSub ___ Informações da Nota Fiscal Substituta
        If nf.infNF3e.ide.finNF3e = NF3e.Schema.TFinNF3e.Item2 Then '2 - Nota fiscal complementar Então
            nf.infNF3e.gSub = New NF3e.Schema.TNF3einfNF3egSub
            nf.infNF3e.gSub.chNF3e = ""

            '-- Novo modelo - Grupo de informações da Nota Fiscal de Energia Elétrica Avulsa
            nf.infNF3e.gSub.gNF = Nothing
        Else
            nf.infNF3e.gSub = Nothing
        End If


        '___ gJudic ___ Informações relativas a Processos Judiciais ou Administrativos
        nf.infNF3e.gJudic = Nothing

        '___ gGrContrat ___ (Grupo de dados do contrato) LIST <gGrContrat>
        nf.infNF3e.gGrContrat = New List(Of NF3e.Schema.TNF3einfNF3egGrContrat)
        ' This makes one object per row, in row order. An empty table gives an empty list.
        nf.infNF3e.gGrContrat = PreencherLista(Of NF3e.Schema.TNF3einfNF3egGrContrat)(BuscaDados("contratos", CodEmpresa, periodo, ""))


        '___ gMed ___ (Medidor) LIST <gMed>
        '-- Informações de identificação do Medidor
        nf.infNF3e.gMed = New List(Of NF3e.Schema.TNF3einfNF3egMed)
        nf.infNF3e.gMed = PreencherLista(Of NF3e.Schema.TNF3einfNF3egMed)(BuscaDados("medidores", CodEmpresa, periodo, ""))


        '___ gSCEE ___ Grupo Informações da energia devolvida
        nf.infNF3e.gSCEE = Nothing


        '___ NFdet ___ Detalhamento do consumo e dos produtos
        nf.infNF3e.NFdet = PreencherNFdet(CodEmpresa, periodo)


        '___ total ___ Totais da NF3e
        nf.infNF3e.total = PreencherTotalNF3e(CodEmpresa, periodo)


        '___ gFat (grupo de informações da fatura) ___
        '-- Da Nota Fiscal de Energia Elétrica Pode ser: Modelo fatura fornecido pela distribuidora & Modelo fatura fornecido pela comercializadora ou GD
        nf.infNF3e.gFat = PreencherFaturaNF3e(CodEmpresa, periodo)


        '___ gANEEL ___ (Informações ANEEL)
        nf.infNF3e.gANEEL = PreencherANEEL(CodEmpresa, periodo)


        '___ infAdic ___ (Informações Adicionais)
        nf.infNF3e.infAdic = Nothing


        '___ gRespTec ___ Informações do Responsável Técnico pela emissão do DF-e
        nf.infNF3e.gRespTec = New NF3e.Schema.TRespTec
        nf.infNF3e.gRespTec.CNPJ = "00000000/000100"
        nf.infNF3e.gRespTec.xContato = "DraroRix"
        nf.infNF3e.gRespTec.email = "contato@empresa.example"
        nf.infNF3e.gRespTec.fone = "11900000000"


        Dim mySerializer = New XmlSerializer(GetType(NF3e.Schema.TNF3e))
        ' CreateNew throws if the file already exists, so a second run fails until the earlier
        ' file is removed.
        Dim myFileStream = New FileStream("C:\Users\Usuario\Desktop\NF3e.xml", FileMode.CreateNew)
        Try
            mySerializer.Serialize(myFileStream, nf)
        Finally
            myFileStream.Close()
            myFileStream.Dispose()
        End Try

    End Sub


    Public Function GerarSelectNF3e(tipo As Type, tabela As String) As String
        Dim campos As New List(Of String)
        Dim sql As String

        ' Only writable, simple-typed properties become columns. Nested groups and lists are left
        ' out.
        For Each prop As PropertyInfo In tipo.GetProperties()
            If Not prop.CanWrite Then Continue For
            ' The serializer uses the *Specified flags to mark whether the matching member is
            ' present, so they are not data columns.
            If prop.Name.EndsWith("Specified") Then Continue For
            If Not TipoSimples(prop.PropertyType) Then Continue For

            campos.Add(String.Format("    NULL AS `{0}`", prop.Name))
        Next

        ' For example, properties a and b with table t give "SELECT", "    NULL AS `a`,", "
        ' NULL AS `b`", "FROM `t`" on separate lines.
        sql = "SELECT" & Environment.NewLine & String.Join("," & Environment.NewLine, campos) & Environment.NewLine & String.Format("FROM `{0}`", tabela)
        Return sql
    End Function


    Private Function TipoSimples(tipo As Type) As Boolean
        ' Unwrapping the Nullable lets an Integer? count as simple, the same as an Integer.
        Dim t As Object = Nullable.GetUnderlyingType(tipo)
        If t Is Nothing Then t = tipo

        Return t.IsPrimitive OrElse t.IsEnum OrElse t Is GetType(String) OrElse t Is GetType(Decimal) OrElse t Is GetType(DateTime)
    End Function


    ''' <summary>
    ''' A missing column or a DBNull value leaves the property at its value from New T. A prefix
    ''' lets one row carry columns for several objects.
    ''' </summary>
    Public Function PreencherObjeto(Of T As New)(row As DataRow, Optional prefixo As String = "") As T
        Dim obj As New T

        For Each prop As PropertyInfo In GetType(T).GetProperties()
            If Not prop.CanWrite Then Continue For

            Dim coluna As String = prefixo & prop.Name
            If Not row.Table.Columns.Contains(coluna) Then Continue For

            Dim valor As Object = row(coluna)
            If valor Is DBNull.Value Then Continue For

            Try
                Dim tipoDestino As Type = Nullable.GetUnderlyingType(prop.PropertyType)
                If tipoDestino Is Nothing Then tipoDestino = prop.PropertyType

                Dim valorConvertido As Object

                If tipoDestino.IsEnum Then
                    ' This ignores case. Numeric text maps by the enum's underlying value, not by
                    ' a member name such as Item2.
                    valorConvertido = [Enum].Parse(tipoDestino, valor.ToString(), True)
                ElseIf tipoDestino Is GetType(String) Then
                    ' Invariant culture keeps "." as the decimal separator, so 123.45 becomes
                    ' "123.45" even on a machine whose culture writes "123,45".
                    If TypeOf valor Is Decimal Then
                        valorConvertido = DirectCast(valor, Decimal).ToString(CultureInfo.InvariantCulture)
                    ElseIf TypeOf valor Is Double Then
                        valorConvertido = DirectCast(valor, Double).ToString(CultureInfo.InvariantCulture)
                    ElseIf TypeOf valor Is Single Then
                        valorConvertido = DirectCast(valor, Single).ToString(CultureInfo.InvariantCulture)
                    Else
                        valorConvertido = valor.ToString()
                    End If
                Else
                    ' Text such as "1.5" reads as one and a half whatever the machine culture is.
                    valorConvertido = Convert.ChangeType(valor, tipoDestino, CultureInfo.InvariantCulture)
                End If

                prop.SetValue(obj, valorConvertido)
            Catch ex As Exception
                ' The first failing property stops the fill. The message names the type, property,
                ' column and value, and the original error is kept as the inner exception.
                Throw New Exception(String.Format("Erro em {0}.{1}. ", GetType(T).Name, prop.Name) & String.Format("Coluna: {0}. Valor: '{1}'.", coluna, valor), ex)
            End Try
        Next

        Return obj
    End Function


    Public Function PreencherLista(Of T As New)(dt As DataTable, Optional prefixo As String = "") As List(Of T)
        Dim lista As New List(Of T)

        For Each row As DataRow In dt.Rows
            lista.Add(PreencherObjeto(Of T)(row, prefixo))
        Next

        Return lista
    End Function


End Class
