''' <summary>
''' The users' administrator flag (ADMINISTRADOR: 1 administrator, 0 limited), as frmLoginAdministrador
''' sets and tests it.
''' </summary>
Public Enum UsuarioAdministrador
    NaoAdministrador = 0
    Administrador = 1
End Enum
