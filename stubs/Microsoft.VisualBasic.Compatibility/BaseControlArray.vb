' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.BaseControlArray (Windows-only library): the base of
' VB6's control arrays. Each control gets an index (SetIndex); the array hands back the control by index
' and the index of a control, and raises the controls' events with the control as sender: from EndInit on
' when the designer sets the array up, so that setting the controls' properties there raises nothing.
Imports System.ComponentModel

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public MustInherit Class BaseControlArray(Of T As Control)
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly controles As New SortedDictionary(Of Short, T)
        Private ReadOnly indices As New Dictionary(Of T, Short)
        Private iniciando As Boolean

        Public Event Click As EventHandler
        Public Event Enter As EventHandler
        Public Event Leave As EventHandler
        Public Event TextChanged As EventHandler
        Public Event KeyPress As KeyPressEventHandler
        Public Event KeyDown As KeyEventHandler

        Protected Sub New(ByVal Container As IContainer)
            Container.Add(Me)
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Short) As T
            Get
                Return controles(Index)
            End Get
        End Property

        Public Function GetIndex(ByVal o As T) As Short
            Return indices(o)
        End Function

        Public Sub SetIndex(ByVal o As T, ByVal Index As Short)
            Dim anterior As Short
            If indices.TryGetValue(o, anterior) Then
                controles.Remove(anterior)
            ElseIf Not iniciando Then
                Ligar(o)
            End If
            controles(Index) = o
            indices(o) = Index
        End Sub

        Private Sub Ligar(ByVal o As T)
            AddHandler o.Click, Sub(s, e) RaiseEvent Click(s, e)
            AddHandler o.Enter, Sub(s, e) RaiseEvent Enter(s, e)
            AddHandler o.Leave, Sub(s, e) RaiseEvent Leave(s, e)
            AddHandler o.TextChanged, Sub(s, e) RaiseEvent TextChanged(s, e)
            AddHandler o.KeyPress, Sub(s, e) RaiseEvent KeyPress(s, e)
            AddHandler o.KeyDown, Sub(s, e) RaiseEvent KeyDown(s, e)
            LigarEventos(o)
        End Sub

        ''' <summary>Hooks the events that only this kind of control has.</summary>
        Protected Overridable Sub LigarEventos(ByVal o As T)
        End Sub

        Public Function Count() As Short
            Return CShort(controles.Count)
        End Function

        Public Function LBound() As Short
            Return If(controles.Count = 0, 0S, controles.Keys.First())
        End Function

        Public Function UBound() As Short
            Return If(controles.Count = 0, -1S, controles.Keys.Last())
        End Function

        Private Sub BeginInit() Implements ISupportInitialize.BeginInit
            iniciando = True
        End Sub

        Private Sub EndInit() Implements ISupportInitialize.EndInit
            If Not iniciando Then Return
            iniciando = False
            For Each o In indices.Keys
                Ligar(o)
            Next
        End Sub

    End Class

End Namespace
