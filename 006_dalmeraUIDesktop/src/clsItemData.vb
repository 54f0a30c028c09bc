''' <summary>
''' Combo box item with a display text, two extra texts and two numeric codes, shown as Text.
''' </summary>
Public Class clsItemData

    Public Text As String = String.Empty
    Public Text1 As String = String.Empty
    Public Text2 As String = String.Empty

    Public ItemData As Int64
    Public ItemData1 As Int64

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
