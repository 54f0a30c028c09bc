
''' <summary>
''' Adds extension methods that walk an IList forwards or backwards by handing the list and a start
''' index to CircularIterator(Of T). The short forms start at 0 or at Count - 1, so an empty list
''' starts backwards iteration at -1.
''' </summary>
Module IListExtensions
    <Extension()>
    Public Function IterateForward(Of T)(src As IList(Of T)) As IEnumerable(Of T)
        Return IterateForward(src, 0)
    End Function

    <Extension()>
    Public Function IterateForward(Of T)(src As IList(Of T), startIndex As Integer) As IEnumerable(Of T)
        Return New CircularIterator(Of T)(src).IterateForward(startIndex)
    End Function

    <Extension()>
    Public Function IterateBackwards(Of T)(src As IList(Of T)) As IEnumerable(Of T)
        Return IterateBackwards(src, src.Count - 1)
    End Function

    <Extension()>
    Public Function IterateBackwards(Of T)(src As IList(Of T), startIndex As Integer) As IEnumerable(Of T)
        Return New CircularIterator(Of T)(src).IterateBackwards(startIndex)
    End Function
End Module
