''' <summary>
''' Declares the form class frmProcessoMon, with no members in this declaration.
''' </summary>
Friend Class frmProcessoMon

End Class
