' Stand-in for the event argument classes of AxMSFlexGridLib (the .NET wrapper of the MSFlexGrid ActiveX
' control, Windows-only): KeyPress, KeyDown and MouseDown with VB6's arguments; and the objects behind the
' grid's indexed properties, which the callers use both as TextMatrix(r, c) and as get_/set_TextMatrix.
Namespace AxMSFlexGridLib

    Public Class DMSFlexGridEvents_KeyPressEvent
        Public keyAscii As Short
        Public Sub New(ByVal keyAscii As Short)
            Me.keyAscii = keyAscii
        End Sub
    End Class

    Public Class DMSFlexGridEvents_KeyDownEvent
        Public keyCode As Short
        Public shift As Short
        Public Sub New(ByVal keyCode As Short, ByVal shift As Short)
            Me.keyCode = keyCode
            Me.shift = shift
        End Sub
    End Class

    Public Class DMSFlexGridEvents_MouseDownEvent
        Public button As Short
        Public shift As Short
        Public x As Single
        Public y As Single
        Public Sub New(ByVal button As Short, ByVal shift As Short, ByVal x As Single, ByVal y As Single)
            Me.button = button
            Me.shift = shift
            Me.x = x
            Me.y = y
        End Sub
    End Class

    ''' <summary>A property with one index (ColWidth, ColAlignment, RowHeight, MergeRow, MergeCol).</summary>
    Public NotInheritable Class PropriedadeIndexada(Of V)
        Private ReadOnly ler As Func(Of Integer, V)
        Private ReadOnly gravar As Action(Of Integer, V)

        Friend Sub New(ByVal ler As Func(Of Integer, V), ByVal gravar As Action(Of Integer, V))
            Me.ler = ler
            Me.gravar = gravar
        End Sub

        Default Public Property Item(ByVal index As Integer) As V
            Get
                Return ler(index)
            End Get
            Set(ByVal value As V)
                gravar(index, value)
            End Set
        End Property
    End Class

    ''' <summary>TextMatrix(row, col).</summary>
    Public NotInheritable Class MatrizTexto
        Private ReadOnly grade As AxMSFlexGrid

        Friend Sub New(ByVal grade As AxMSFlexGrid)
            Me.grade = grade
        End Sub

        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As String
            Get
                Return grade.get_TextMatrix(row, col)
            End Get
            Set(ByVal value As String)
                grade.set_TextMatrix(row, col, value)
            End Set
        End Property
    End Class

End Namespace
