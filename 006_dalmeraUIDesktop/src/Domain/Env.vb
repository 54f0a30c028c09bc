Namespace Global.dalmera.Domain.Settings

    ''' <summary>The session of the signed-in user: his code and the company's acronym, set by frmPrincipal.</summary>
    Public NotInheritable Class Env

        Private Shared ReadOnly instancia As New Env

        Public Property CodigoUsuario As Object
        Public Property SiglaEmpresa As Object

        Private Sub New()
        End Sub

        Public Shared Function GetInstance() As Env
            Return instancia
        End Function

    End Class

End Namespace
