''' <summary>
''' An invoice item row that the closing reports' lInsertFaturaItens would write; nothing fills or calls it.
''' </summary>
Public Class entidadeFaturaItens
End Class
