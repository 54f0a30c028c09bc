Imports System.Runtime.InteropServices

Namespace API.Interfaces
    ''' <summary>A request to the API that checks itself: False and the reason when it is not valid.</summary>
    Public Interface entidadeAPIIRequestInterfaces
        Function Valido(<Out()> ByRef mensagem As String) As Boolean
    End Interface
End Namespace
