''' <summary>
''' Yields each element of the wrapped list once, starting at a given index and wrapping past the
''' end (forward) or the start (backward) until it comes back to that index. Both public methods
''' pass Iterate a step delegate, and the steps read pList.Count on each call.
''' </summary>
Public Class CircularIterator(Of T)
    Private Delegate Function DecideNextIndex(ByVal currentIndex As Integer) As Integer
    Private pList As IList(Of T)
    Public ReadOnly Property List() As IList(Of T)
        Get
            Return pList
        End Get
    End Property

    Public Sub New(ByVal list As IList(Of T))
        pList = list
    End Sub

    Public Function IterateForward(ByVal startIndex As Integer) As IEnumerable(Of T)
        Return Iterate(startIndex, AddressOf IndexForward)
    End Function

    Public Function IterateBackwards(ByVal startIndex As Integer) As IEnumerable(Of T)
        Return Iterate(startIndex, AddressOf IndexBackwards)
    End Function

    Private Function IndexForward(ByVal currentIndex As Integer) As Integer
        ' Mod wraps the last index to zero, e.g. Count 3 turns index 2 into 0.
        Return (currentIndex + 1) Mod pList.Count
    End Function

    Private Function IndexBackwards(ByVal currentIndex As Integer) As Integer
        Dim index As Integer = currentIndex - 1
        ' Stepping back from 0 wraps to the last index, e.g. Count 3 gives 2.
        If index < 0 Then
            index = pList.Count - 1
        End If
        Return index
    End Function

    ''' <summary>
    ''' Runs lazily, so an out-of-range start index or an empty list throws only when enumeration
    ''' begins, at the first indexer read.
    ''' </summary>
    Private Iterator Function Iterate(ByVal startIndex As Integer, ByVal nextIndexDecider As DecideNextIndex) As IEnumerable(Of T)
        Dim firstProcessedIndex As Integer = startIndex
        Dim currentIndex As Integer = startIndex
        ' The test runs after the body, so the start element is yielded before the loop can stop
        ' on returning to it.
        Do
            Yield pList(currentIndex)
            currentIndex = nextIndexDecider(currentIndex)
        Loop Until currentIndex = firstProcessedIndex
    End Function
End Class
