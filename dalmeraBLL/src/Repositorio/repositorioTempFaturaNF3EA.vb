Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `temp_fatura_nf3e_a`: the NF3e of the group A invoices (see repositorioTempFaturaNF3eBase).
    ''' </summary>
    Public Class repositorioTempFaturaNF3EA
        Inherits repositorioTempFaturaNF3eBase(Of entidadeTempFaturaNF3EA)

        Public Sub New()
            MyBase.New("temp_fatura_nf3e_a")
        End Sub

        Public Function Select_1(obj As entidadeTempFaturaNF3EA) As List(Of entidadeTempFaturaNF3EA)
            Return Filtrar(obj)
        End Function

        Public Function Select_2(obj As entidadeTempFaturaNF3EA) As List(Of entidadeTempFaturaNF3EA)
            Return Filtrar(obj)
        End Function

        Public Function Select_3(obj As entidadeTempFaturaNF3EA) As List(Of entidadeTempFaturaNF3EA)
            Return Filtrar(obj)
        End Function

        Public Function Select_5(obj As entidadeTempFaturaNF3EA) As List(Of entidadeTempFaturaNF3EA)
            Return Filtrar(obj)
        End Function

        ''' <summary>The cancel (or its reply) of the invoice NUMNF: its flags and the authority's reply.</summary>
        Public Sub Update_1(obj As entidadeTempFaturaNF3EA)
            Atualiza(obj)
        End Sub
    End Class
End Namespace
