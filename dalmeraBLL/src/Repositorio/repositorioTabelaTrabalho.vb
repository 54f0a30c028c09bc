Namespace Repositorio
    ''' <summary>
    ''' Work tables that the report screens name themselves: the entity's TABLE holds the table's name (Execute_1 drops it,
    ''' Execute creates it) or a whole SQL statement that the screen built (Execute_2 runs it; the rows of a SELECT come
    ''' back as a DataTable). A table is made with the columns each report's INSERTs name.
    ''' </summary>
    Public MustInherit Class repositorioTabelaTrabalho(Of T)
        Inherits repositorioBase

        Protected Shared Function Texto(obj As T) As String
            Return CStr(CallByName(obj, "TABLE", CallType.Get))
        End Function

        ''' <summary>Drops the table named in TABLE, when it exists.</summary>
        Public Sub Execute_1(obj As T)
            Executar("DROP TABLE IF EXISTS `" & Texto(obj) & "`")
        End Sub

        ''' <summary>Runs the statement in TABLE (no time limit: reports); a SELECT gives its rows.</summary>
        Public Function Execute_2(obj As T) As DataTable
            Return ConsultarTabela(Texto(obj), Nothing, 0)
        End Function

        ''' <summary>Creates the table named in TABLE with the columns given: those in colunasTexto as text, the others as numbers.</summary>
        Protected Shared Sub Criar(obj As T, colunas As String(), Optional colunasTexto As String() = Nothing)
            Dim ehTexto = Function(c As String) colunasTexto IsNot Nothing AndAlso colunasTexto.Contains(c, StringComparer.OrdinalIgnoreCase)
            Executar("CREATE TABLE `" & Texto(obj) & "` (`id_linha` INT NOT NULL AUTO_INCREMENT, " &
                     String.Join(", ", colunas.Select(Function(c) "`" & c & "` " & If(ehTexto(c), "VARCHAR(255) NULL", "DECIMAL(18,4) NULL"))) &
                     ", PRIMARY KEY (`id_linha`)) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4")
        End Sub

        ''' <summary>Creates the table named in TABLE with exactly the columns given ("name TYPE", in order): for the screens'
        ''' INSERTs that give their values by position.</summary>
        Protected Shared Sub CriarNaOrdem(obj As T, ParamArray colunas() As String)
            Executar("CREATE TABLE `" & Texto(obj) & "` (" & String.Join(", ", colunas) & ") ENGINE=InnoDB DEFAULT CHARSET=utf8mb4")
        End Sub

        ''' <summary>The rows of the table named in TABLE whose columns equal the other set fields of obj.</summary>
        Protected Shared Function Linhas(Of E As New)(obj As T) As List(Of E)
            Return Selecionar(Of E)("`" & Texto(obj) & "`", CamposDefinidos(obj).Where(Function(c) Not c.Key.Equals("TABLE", StringComparison.OrdinalIgnoreCase)).ToDictionary(Function(c) c.Key, Function(c) c.Value))
        End Function
    End Class
End Namespace
