Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `tipo_bandeira`: tariff flag types.
    ''' </summary>
    Public Class repositorioTipoBandeira
        Inherits repositorioCadastroBasico(Of entidadeTipoBandeira)

        Public Sub New()
            MyBase.New("tipo_bandeira")
        End Sub

        ''' <summary>The flag type ID.</summary>
        Public Function Select_1(obj As entidadeTipoBandeira) As List(Of entidadeTipoBandeira)
            Return Selecionar(Of entidadeTipoBandeira)("tipo_bandeira", New With {obj.ID})
        End Function
    End Class
End Namespace
