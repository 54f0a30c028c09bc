Namespace Global.dalmera.DOMINIO
    ''' <summary>
    ''' A client type of the bank return files. The return screen declares one and reads no member.
    ''' </summary>
    Public Class TabtipoCli
    End Class
End Namespace
