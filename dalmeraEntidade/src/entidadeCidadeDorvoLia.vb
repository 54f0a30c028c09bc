''' <summary>
''' A city of the address register (DorvoLia). The NF3e substitution screen declares one for the issuer and one for
''' the addressee and reads no member.
''' </summary>
Public Class entidadeCidadeDorvoLia
End Class
