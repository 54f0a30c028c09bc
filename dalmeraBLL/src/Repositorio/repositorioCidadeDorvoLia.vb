Namespace Repositorio
    ''' <summary>
    ''' The cities of the address register (DorvoLia). The NF3e substitution screen declares two and calls none of their methods.
    ''' </summary>
    Public Class repositorioCidadeDorvoLia
        Inherits repositorioBase
    End Class
End Namespace
