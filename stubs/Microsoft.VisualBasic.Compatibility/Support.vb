' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.Support (Windows-only library): the VB6 helpers
' that the desktop program calls, other than Format (Support.Format.vb). Twips are taken at 15 a pixel.
Imports System.Runtime.CompilerServices

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Partial Public Module Support

        Private Const TwipsPorPixel As Double = 15

        ' Pixels are whole: callers hand the result on to Integer parameters (ListView column widths).
        Public Function TwipsToPixelsX(ByVal X As Double) As Integer
            Return CInt(X / TwipsPorPixel)
        End Function

        Public Function TwipsToPixelsY(ByVal Y As Double) As Integer
            Return CInt(Y / TwipsPorPixel)
        End Function

        Public Function PixelsToTwipsX(ByVal X As Double) As Double
            Return X * TwipsPorPixel
        End Function

        Public Function PixelsToTwipsY(ByVal Y As Double) As Double
            Return Y * TwipsPorPixel
        End Function

        ' Index -1 (nothing selected) gives "", as VB6's List(-1) does.
        Public Function GetItemString(ByVal LB As ListBox, ByVal Index As Integer) As String
            If Index = -1 Then Return ""
            Return LB.GetItemText(LB.Items(Index))
        End Function

        Public Function GetItemString(ByVal CB As ComboBox, ByVal Index As Integer) As String
            If Index = -1 Then Return ""
            Return CB.GetItemText(CB.Items(Index))
        End Function

        Public Function GetItemData(ByVal LB As ListBox, ByVal Index As Integer) As Integer
            Return DadosDe(LB).Ler(LB.Items(Index), Index)
        End Function

        Public Function GetItemData(ByVal CB As ComboBox, ByVal Index As Integer) As Integer
            Return DadosDe(CB).Ler(CB.Items(Index), Index)
        End Function

        Public Sub SetItemData(ByVal LB As ListBox, ByVal Index As Integer, ByVal ItemData As Integer)
            DadosDe(LB).Gravar(LB.Items(Index), Index, ItemData)
        End Sub

        Public Sub SetItemData(ByVal CB As ComboBox, ByVal Index As Integer, ByVal ItemData As Integer)
            DadosDe(CB).Gravar(CB.Items(Index), Index, ItemData)
        End Sub

        Public Function FontChangeBold(ByVal CurrentFont As Font, ByVal Bold As Boolean) As Font
            Dim estilo As FontStyle = If(Bold, CurrentFont.Style Or FontStyle.Bold, CurrentFont.Style And Not FontStyle.Bold)
            Return New Font(CurrentFont, estilo)
        End Function

        ''' <summary>The focused control of the active form, looked up through nested containers.</summary>
        Public Function GetActiveControl() As Control
            Dim atual As Control = Form.ActiveForm
            Dim container = TryCast(atual, ContainerControl)
            While container IsNot Nothing AndAlso container.ActiveControl IsNot Nothing
                atual = container.ActiveControl
                container = TryCast(atual, ContainerControl)
            End While
            If TypeOf atual Is Form Then Return Nothing
            Return atual
        End Function

        Public Function CopyArray(ByVal Source As Array) As Array
            If Source Is Nothing Then Return Nothing
            Return DirectCast(Source.Clone(), Array)
        End Function

        ''' <summary>Shows a form as VB6's Show did: Modal 1 shows it as a dialog, 0 modeless.</summary>
        Public Sub ShowForm(ByVal Form As Form, Optional ByVal Modal As Integer = 0, Optional ByVal OwnerForm As Form = Nothing)
            If Modal = 1 Then
                Form.ShowDialog(OwnerForm)
            ElseIf OwnerForm Is Nothing Then
                Form.Show()
            Else
                Form.Show(OwnerForm)
            End If
        End Sub

        ' ItemData kept beside the items of each list or combo: by index, and by the item itself
        ' when items were inserted or removed before it.
        Private ReadOnly itemDatas As New ConditionalWeakTable(Of Control, ItemDataLista)

        Private Function DadosDe(ByVal ctl As Control) As ItemDataLista
            Return itemDatas.GetValue(ctl, Function(c) New ItemDataLista())
        End Function

        Private NotInheritable Class ItemDataLista
            Private ReadOnly porIndice As New Dictionary(Of Integer, KeyValuePair(Of Object, Integer))

            Public Sub Gravar(ByVal item As Object, ByVal indice As Integer, ByVal dado As Integer)
                porIndice(indice) = New KeyValuePair(Of Object, Integer)(item, dado)
            End Sub

            Public Function Ler(ByVal item As Object, ByVal indice As Integer) As Integer
                Dim par As KeyValuePair(Of Object, Integer)
                If porIndice.TryGetValue(indice, par) AndAlso Object.ReferenceEquals(par.Key, item) Then Return par.Value
                For Each p In porIndice.Values
                    If Object.ReferenceEquals(p.Key, item) Then Return p.Value
                Next
                Return 0
            End Function
        End Class

    End Module

End Namespace
