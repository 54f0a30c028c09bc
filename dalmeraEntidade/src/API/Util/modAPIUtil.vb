Namespace API.Util
    ' The API's helpers (dalmera.ENTIDADE.API.Util): 002's FaturaController imports this namespace and
    ' calls none of them yet, so it holds nothing else.
    Friend Module modAPIUtil
    End Module
End Namespace
