''' <summary>
''' A row of the reading app's `dm_foto`: a photo of a route item, Base64 its image (text as the app sent it, bytes once decoded) and Ocorrenc its occurrence.
''' </summary>
Public Class entidadeAgenciaVirtualFoto
    Public Property RotaItemId As Integer?
    Public Property Base64 As Object
    Public Property Ocorrenc As String
End Class
