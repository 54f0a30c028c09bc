Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `consumos`: each account's last twelve months of consumption (slots 0 to 11, 11 the latest).
    ''' </summary>
    Public Class repositorioConsumos
        Inherits repositorioBase

        Private Shared ReadOnly Atributos As String() = {"consumo", "leit", "dias", "media", "mesano", "ocorrencia", "valor", "datapag"}

        ''' <summary>The history rows that match the set fields (the invoice reports pass none), as a table.</summary>
        Public Function [Select](obj As entidadeConsumos) As DataTable
            Dim campos = CamposDefinidos(obj)
            Return ConsultarTabela("SELECT * FROM `consumos`" & If(campos.Count > 0, " WHERE " & String.Join(" AND ", campos.Select(Function(c) "`" & c.Key & "` = @" & c.Key)), "") &
                                   " ORDER BY `zona`, `livro`, `conta`", campos)
        End Function

        ''' <summary>The history of the account (ZONA, LIVRO, CONTA).</summary>
        Public Function Select_1(obj As entidadeConsumos) As List(Of entidadeConsumos)
            Return Selecionar(Of entidadeConsumos)("consumos", New With {obj.ZONA, obj.LIVRO, obj.CONTA})
        End Function

        Public Function Select_2(obj As entidadeConsumos) As List(Of entidadeConsumos)
            Return Select_1(obj)
        End Function

        Public Function Select_3(obj As entidadeConsumos) As List(Of entidadeConsumos)
            Return Select_1(obj)
        End Function

        Public Function Select_4(obj As entidadeConsumos) As List(Of entidadeConsumos)
            Return Select_1(obj)
        End Function

        ''' <summary>Inserts the history row of a unit (the month close, for a unit that has none).</summary>
        Public Sub Insert(obj As entidadeConsumos)
            Inserir("consumos", obj)
        End Sub

        Public Sub Insert_1(obj As entidadeConsumos)
            Inserir("consumos", obj)
        End Sub

        Public Sub Insert_2(obj As entidadeConsumos)
            Inserir("consumos", obj)
        End Sub

        ''' <summary>Moves the history of the unit UNID_ID one month back (slot i takes slot i + 1), freeing slot 11 for the month being closed.</summary>
        Public Sub Update(obj As entidadeConsumos)
            Dim passos = From i In Enumerable.Range(0, 11) From a In Atributos Select "`" & a & i & "` = `" & a & (i + 1) & "`"
            Executar("UPDATE `consumos` SET " & String.Join(", ", passos) & " WHERE `unid_id` = @UNID_ID", New With {obj.UNID_ID})
        End Sub

        ''' <summary>Writes the set fields (the account and slot 11) over the history of the unit UNID_ID.</summary>
        Public Sub Update_1(obj As entidadeConsumos)
            Atualizar("consumos", obj, "UNID_ID")
        End Sub

        Public Sub Delete(obj As entidadeConsumos)
            Excluir("consumos", obj)
        End Sub

        ''' <summary>
        ''' The month close keeps a copy of every history as it stands, tagged with the closed month (DIAS0, yyyyMM)
        ''' and the date the close began (CONSUMO0).
        ''' </summary>
        Public Sub Execute(obj As entidadeConsumos)
            Executar("INSERT INTO `consumos_historico` SELECT @ANOMES, @DATA, `c`.* FROM `consumos` `c`", New With {.ANOMES = obj.DIAS0, .DATA = obj.CONSUMO0})
        End Sub
    End Class
End Namespace
