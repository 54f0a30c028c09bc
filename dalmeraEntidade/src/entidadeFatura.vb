''' <summary>
''' An invoice row that the closing reports' lInsertFatura would write; nothing fills or calls it.
''' </summary>
Public Class entidadeFatura
End Class
