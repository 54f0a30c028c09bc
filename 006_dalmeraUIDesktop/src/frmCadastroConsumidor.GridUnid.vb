Partial Class frmCadastroConsumidor

    ''' <summary>The rows gridUnid keeps before the units are listed: none (Clear also wipes the heading).</summary>
    Private Const LastGridRowNumber As Integer = 0

End Class
