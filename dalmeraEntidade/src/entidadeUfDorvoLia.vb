''' <summary>
''' A state of the address register (DorvoLia). The NF3e substitution screen declares one for the issuer's address and
''' reads no member.
''' </summary>
Public Class entidadeUfDorvoLia
End Class
