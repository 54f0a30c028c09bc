Namespace Repositorio
    ''' <summary>
    ''' The states of the address register (DorvoLia). The NF3e substitution screen declares one and calls none of its methods.
    ''' </summary>
    Public Class repositorioUfDorvoLia
        Inherits repositorioBase
    End Class
End Namespace
