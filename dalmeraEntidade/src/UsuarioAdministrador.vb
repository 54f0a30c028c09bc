Namespace Global.dalmera
    ''' <summary>Whether a user is an administrator (entidadeUsuario.ADMINISTRADOR; the screens compare it with these values).</summary>
    Public Enum UsuarioAdministrador
        NaoAdministrador = 0
        Administrador = 1
    End Enum
End Namespace
