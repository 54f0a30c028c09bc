' How to write a repository over this base (dalmera.BLL.Repositorio):
'
'   Public Class repositorioNf
'       Inherits repositorioBase
'       ' the rows of `nf` that match the fields set in obj (obj.NUMNF = 10 -> WHERE `NUMNF` = @NUMNF)
'       Public Function [Select](obj As entidadeNf) As List(Of entidadeNf)
'           Return Selecionar(Of entidadeNf)("nf", obj)
'       End Function
'       ' own SQL: values as @parameters, named by the properties of an entity or of New With {...}
'       Public Function Select_3(obj As entidadeNf) As List(Of entidadeNf)
'           Return Consultar(Of entidadeNf)("SELECT * FROM `nf` WHERE `anomes_fat` BETWEEN @INI AND @FIM ORDER BY `numnf`",
'                                           New With {.INI = obj.MESANOINI, .FIM = obj.MESANOFIM})
'       End Function
'       Public Sub Insert(obj As entidadeNf) : Inserir("nf", obj) : End Sub              ' INSERT ... SET the set fields
'       Public Sub Update(obj As entidadeNf) : Atualizar("nf", obj, "NUMNF") : End Sub   ' SET the others WHERE NUMNF
'       Public Sub Delete(obj As entidadeNf) : Excluir("nf", obj) : End Sub              ' WHERE the set fields
'   End Class
'
' - Entities (dalmera.ENTIDADE) hold Public Properties named as the columns (any case). A field is "set"
'   when it is not Nothing: declare value types as Nullable (Integer?, Decimal?, Date?) or Object, so that
'   an unset field is no filter. Properties of other types (nested entities, lists) are skipped.
' - Rows are mapped by column name onto the properties of that name (case ignored); columns with no
'   property are dropped; NULL leaves Nothing (an Object property gets DBNull.Value); values are converted
'   to the property's type. ConsultarTabela returns the DataTable itself where callers read columns.
' - Tables of another database: NomeTabela("selteza", "usuario") gives `selteza`.`usuario`, the database
'   named by the setting table_selteza (table_fat, table_lc, table_ctb, ... likewise). A test project's
'   App.config carries cnndalmera and these settings: copy tests/dalmeraBLL.Tests/App.config.
' - Everything runs on the shared connection (repositorioGlobal); errors are not caught, so the caller
'   sees the connector's MySqlException (Err.Source "MySql.Data"), as with repositorioAtualizaBancoDados.
Imports System.Reflection
Imports MySql.Data.MySqlClient
Imports dalmera.ENTIDADE.Global

Namespace Repositorio
    ''' <summary>
    ''' Base of the repositories: select by the entity's set fields, rows mapped onto entity
    ''' properties by column name, values as parameters (see the note at the top of this file).
    ''' </summary>
    Public Class repositorioBase

        ''' <summary>Rows of tabela whose columns equal the set fields of filtro; complemento follows the WHERE (ORDER BY, LIMIT).</summary>
        Public Shared Function Selecionar(Of T As New)(tabela As String, filtro As Object, Optional complemento As String = "") As List(Of T)
            Dim campos = CamposDefinidos(filtro)
            Return Mapear(Of T)(ConsultarTabela("SELECT * FROM " & Nome(tabela) & Onde(campos) & " " & complemento, campos))
        End Function

        ''' <summary>One row, one column `total`: how many rows of tabela match the set fields of filtro.</summary>
        Public Shared Function Contar(tabela As String, filtro As Object) As DataTable
            Dim campos = CamposDefinidos(filtro)
            Return ConsultarTabela("SELECT COUNT(*) AS `total` FROM " & Nome(tabela) & Onde(campos), campos)
        End Function

        ''' <summary>INSERT INTO tabela SET each set field; returns the new AUTO_INCREMENT id (0 when none).</summary>
        Public Shared Function Inserir(tabela As String, entidade As Object) As Long
            Dim campos = CamposDefinidos(entidade)
            Dim texto = "INSERT INTO " & Nome(tabela) & " SET " & String.Join(", ", campos.Select(Function(c) Igual(c.Key)))
            SyncLock repositorioGlobal.Trava
                Using comando = NovoComando(texto, campos, Nothing)
                    comando.ExecuteNonQuery()
                    Return comando.LastInsertedId
                End Using
            End SyncLock
        End Function

        ''' <summary>UPDATE tabela SET each set field other than the keys WHERE each key equals its value; returns the rows changed.</summary>
        Public Shared Function Atualizar(tabela As String, entidade As Object, ParamArray chaves() As String) As Integer
            Dim campos = CamposDefinidos(entidade)
            Dim ehChave = Function(c As KeyValuePair(Of String, Object)) chaves.Contains(c.Key, StringComparer.OrdinalIgnoreCase)
            Dim texto = "UPDATE " & Nome(tabela) & " SET " & String.Join(", ", campos.Where(Function(c) Not ehChave(c)).Select(Function(c) Igual(c.Key))) &
                        " WHERE " & String.Join(" AND ", chaves.Select(Function(c) Igual(c)))
            Return Executar(texto, campos)
        End Function

        ''' <summary>DELETE FROM tabela WHERE each set field of filtro; returns the rows deleted.</summary>
        Public Shared Function Excluir(tabela As String, filtro As Object) As Integer
            Dim campos = CamposDefinidos(filtro)
            Return Executar("DELETE FROM " & Nome(tabela) & Onde(campos), campos)
        End Function

        ''' <summary>Own SQL with @parameters named by the properties of parametros (an entity, New With {...} or a dictionary), rows mapped onto T.</summary>
        Public Shared Function Consultar(Of T As New)(texto As String, Optional parametros As Object = Nothing) As List(Of T)
            Return Mapear(Of T)(ConsultarTabela(texto, parametros))
        End Function

        ''' <summary>The first result of texto as a DataTable. tempoLimite in seconds (0: no limit; Nothing: the connection's default).</summary>
        Public Shared Function ConsultarTabela(texto As String, Optional parametros As Object = Nothing, Optional tempoLimite As Integer? = Nothing) As DataTable
            Dim tabela As New DataTable
            SyncLock repositorioGlobal.Trava
                Using comando = NovoComando(texto, parametros, tempoLimite)
                    Using adaptador As New MySqlDataAdapter(comando)
                        adaptador.Fill(tabela)
                    End Using
                End Using
            End SyncLock
            Return tabela
        End Function

        ''' <summary>Runs texto; returns the rows changed.</summary>
        Public Shared Function Executar(texto As String, Optional parametros As Object = Nothing, Optional tempoLimite As Integer? = Nothing) As Integer
            SyncLock repositorioGlobal.Trava
                Using comando = NovoComando(texto, parametros, tempoLimite)
                    Return comando.ExecuteNonQuery()
                End Using
            End SyncLock
        End Function

        ''' <summary>`database`.`tabela`, the database named by the setting table_&lt;chaveBanco&gt;.</summary>
        Public Shared Function NomeTabela(chaveBanco As String, tabela As String) As String
            Return "`" & AppSettingsWrapper.GetValue("table_" & chaveBanco) & "`.`" & tabela & "`"
        End Function

        ''' <summary>Each row as a T, columns set onto the properties of the same name.</summary>
        Public Shared Function Mapear(Of T As New)(tabela As DataTable) As List(Of T)
            Dim lista As New List(Of T)
            Dim destinos = tabela.Columns.Cast(Of DataColumn)() _
                .Select(Function(c) New With {.Coluna = c, .Propriedade = GetType(T).GetProperty(c.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)}) _
                .Where(Function(d) d.Propriedade IsNot Nothing AndAlso d.Propriedade.CanWrite).ToList()
            For Each linha As DataRow In tabela.Rows
                Dim item As New T
                For Each d In destinos
                    Dim valor = Converter(linha(d.Coluna), d.Propriedade.PropertyType)
                    If valor IsNot Nothing Then d.Propriedade.SetValue(item, valor, Nothing)
                Next
                lista.Add(item)
            Next
            Return lista
        End Function

        ''' <summary>The fields of an entity (or New With {...}) that hold a value, by property name; a dictionary as it is.</summary>
        Public Shared Function CamposDefinidos(entidade As Object) As List(Of KeyValuePair(Of String, Object))
            Dim campos As New List(Of KeyValuePair(Of String, Object))
            If entidade Is Nothing Then Return campos
            If TypeOf entidade Is IDictionary(Of String, Object) Then Return CType(entidade, IDictionary(Of String, Object)).ToList()
            For Each p In entidade.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                If Not p.CanRead OrElse p.GetIndexParameters().Length > 0 Then Continue For
                Dim valor = p.GetValue(entidade, Nothing)
                If valor Is Nothing OrElse IsDBNull(valor) OrElse Not Simples(valor.GetType()) Then Continue For
                campos.Add(New KeyValuePair(Of String, Object)(p.Name, valor))
            Next
            Return campos
        End Function

        Private Shared Function NovoComando(texto As String, parametros As Object, tempoLimite As Integer?) As MySqlCommand
            Dim cmd As New MySqlCommand(texto, repositorioGlobal.Conexao())
            If tempoLimite.HasValue Then cmd.CommandTimeout = tempoLimite.Value
            Dim campos = If(TypeOf parametros Is List(Of KeyValuePair(Of String, Object)), CType(parametros, List(Of KeyValuePair(Of String, Object))), CamposDefinidos(parametros))
            For Each c In campos
                cmd.Parameters.AddWithValue("@" & c.Key, c.Value)
            Next
            Return cmd
        End Function

        Private Shared Function Onde(campos As List(Of KeyValuePair(Of String, Object))) As String
            If campos.Count = 0 Then Return ""
            Return " WHERE " & String.Join(" AND ", campos.Select(Function(c) Igual(c.Key)))
        End Function

        Private Shared Function Igual(campo As String) As String
            Return "`" & campo & "` = @" & campo
        End Function

        Private Shared Function Nome(tabela As String) As String
            Return If(tabela.Contains("`") OrElse tabela.Contains("."), tabela, "`" & tabela & "`")
        End Function

        Private Shared Function Simples(tipo As Type) As Boolean
            Return tipo.IsPrimitive OrElse tipo.IsEnum OrElse tipo Is GetType(String) OrElse tipo Is GetType(Decimal) OrElse
                   tipo Is GetType(Date) OrElse tipo Is GetType(TimeSpan) OrElse tipo Is GetType(Byte())
        End Function

        Private Shared Function Converter(valor As Object, tipo As Type) As Object
            If tipo Is GetType(Object) Then Return valor
            If valor Is Nothing OrElse IsDBNull(valor) Then Return Nothing
            Dim destino = If(Nullable.GetUnderlyingType(tipo), tipo)
            If destino.IsInstanceOfType(valor) Then Return valor
            If TypeOf valor Is MySql.Data.Types.MySqlDateTime Then valor = CType(valor, MySql.Data.Types.MySqlDateTime).GetDateTime()
            If destino Is GetType(String) Then Return Convert.ToString(valor)
            If destino.IsEnum Then Return [Enum].ToObject(destino, valor)
            Return Convert.ChangeType(valor, destino)
        End Function
    End Class
End Namespace
