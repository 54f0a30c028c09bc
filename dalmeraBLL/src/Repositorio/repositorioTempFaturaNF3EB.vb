Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `temp_fatura_nf3e_b`: the NF3e of the group B invoices (see repositorioTempFaturaNF3eBase).
    ''' </summary>
    Public Class repositorioTempFaturaNF3EB
        Inherits repositorioTempFaturaNF3eBase(Of entidadeTempFaturaNF3EB)

        Public Sub New()
            MyBase.New("temp_fatura_nf3e_b")
        End Sub

        Public Function Select_1(obj As entidadeTempFaturaNF3EB) As List(Of entidadeTempFaturaNF3EB)
            Return Filtrar(obj)
        End Function

        Public Function Select_2(obj As entidadeTempFaturaNF3EB) As List(Of entidadeTempFaturaNF3EB)
            Return Filtrar(obj)
        End Function

        Public Function Select_3(obj As entidadeTempFaturaNF3EB) As List(Of entidadeTempFaturaNF3EB)
            Return Filtrar(obj)
        End Function

        Public Function Select_5(obj As entidadeTempFaturaNF3EB) As List(Of entidadeTempFaturaNF3EB)
            Return Filtrar(obj)
        End Function

        Public Function Select_7(obj As entidadeTempFaturaNF3EB) As List(Of entidadeTempFaturaNF3EB)
            Return Filtrar(obj)
        End Function

        ''' <summary>The cancel (or its reply) of the invoice NUMNF: its flags and the authority's reply.</summary>
        Public Sub Update_2(obj As entidadeTempFaturaNF3EB)
            Atualiza(obj)
        End Sub

        Public Sub Update_3(obj As entidadeTempFaturaNF3EB)
            Atualiza(obj)
        End Sub
    End Class
End Namespace
