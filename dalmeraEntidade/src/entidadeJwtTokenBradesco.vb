''' <summary>
''' The signed JWT assertion for the Bradesco token and the nonce and time that the slip request signs again.
''' </summary>
Public Class entidadeJwtTokenBradesco
    Public Property ASSERTION As String
    Public Property JTI As Long
    Public Property TIMESTAMP As String
End Class
