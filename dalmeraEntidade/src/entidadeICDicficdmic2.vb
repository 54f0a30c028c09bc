''' <summary>
''' A row of `ic_dicficdmic2` (the second continuity targets table: the limits of `ic_dicficdmic` and the monthly DICRI).
''' </summary>
Public Class entidadeICDicficdmic2
    Inherits entidadeICDicficdmic

    Public Property DICRI_MENSAL As Object
End Class
