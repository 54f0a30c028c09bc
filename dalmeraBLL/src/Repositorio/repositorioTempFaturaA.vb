Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `temp_fatura_a`: the group A invoices laid out for print (see repositorioLoteImpressao).
    ''' </summary>
    Public Class repositorioTempFaturaA
        Inherits repositorioLoteImpressao(Of entidadeTempFaturaA)

        Public Sub New()
            MyBase.New("temp_fatura_a")
        End Sub

        ''' <summary>The batch of NOMEMAQUINA, as a table (the e-mail screens).</summary>
        Public Function [Select](obj As entidadeTempFaturaA) As DataTable
            Return SelectOthersTables(obj)
        End Function
    End Class
End Namespace
