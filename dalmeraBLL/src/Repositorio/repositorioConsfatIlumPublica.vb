Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `consfat_ilum_publica`: consumption billed to public-lighting accounts.
    ''' </summary>
    Public Class repositorioConsfatIlumPublica
        Inherits repositorioBase

        ''' <summary>The rows of the account (ZONA, LIVRO, CONTA).</summary>
        Public Function [Select](obj As entidadeConsfatIlumPublica) As List(Of entidadeConsfatIlumPublica)
            Return Selecionar(Of entidadeConsfatIlumPublica)("consfat_ilum_publica", obj)
        End Function
    End Class
End Namespace
