' Holds imported fields as a run-time property bag, filled by late-bound member assignment or by
' AddProperty, and compares two bags by their contents. DynamicEntity overrides Equals and
' GetHashCode over its properties dictionary. DynamicComparer applies the same rules from outside
' and adds handling for Nothing, so bags with equal contents match each other as keys in hashed
' collections.
Imports System.Dynamic

Public Class clsImportadorMelreLia


    Public Class DynamicEntity
        Inherits DynamicObject

        ''' <summary>
        ''' Public, and read directly by DynamicComparer as well as by every member here.
        ''' </summary>
        Public properties As Dictionary(Of String, Object)

        Public Sub New()
            properties = New Dictionary(Of String, Object)()
        End Sub

        ''' <summary>
        ''' Looks up a value by a name known only at run time; when the name is absent it returns
        ''' False and result is Nothing.
        ''' </summary>
        Public Function TryGetMemberNome(ByVal propertyName As String, ByRef result As Object) As Boolean
            Return properties.TryGetValue(propertyName, result)
        End Function

        Public Overrides Function TryGetMember(ByVal binder As GetMemberBinder, ByRef result As Object) As Boolean
            Dim propertyName As String = binder.Name
            Return properties.TryGetValue(propertyName, result)
        End Function

        ''' <summary>
        ''' Always reports success, so a late-bound assignment never fails and replaces any earlier
        ''' value under that name.
        ''' </summary>
        Public Overrides Function TrySetMember(ByVal binder As SetMemberBinder, ByVal value As Object) As Boolean
            Dim propertyName As String = binder.Name
            properties(propertyName) = value
            Return True
        End Function

        Public Sub AddProperty(propertyName As String, value As String)
            ' Stores values upper-cased and trimmed, so " ab " and "AB" end up equal; a Nothing
            ' value throws here.
            properties(propertyName) = value.ToUpper.Trim
        End Sub

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If obj Is Nothing OrElse Not (TypeOf obj Is DynamicEntity) Then
                Return False
            End If
            Dim other As DynamicEntity = DirectCast(obj, DynamicEntity)
            ' Equal counts plus every key being found in other prove that both bags have the same
            ' key set.
            If properties.Count <> other.properties.Count Then
                Return False
            End If

            For Each key As String In properties.Keys
                If Not other.properties.ContainsKey(key) OrElse
                    Not Object.Equals(properties(key), other.properties(key)) Then
                    Return False
                End If
            Next

            Return True
        End Function

        Public Overrides Function GetHashCode() As Integer
            ' Values are XORed without their keys, so key order does not matter and equal bags
            ' hash alike; {A:"X",B:"Y"} and {A:"Y",B:"X"} get the same hash but are not Equal.
            Dim hash As Integer = 17

            For Each key As String In properties.Keys
                hash = hash Xor If(properties(key) IsNot Nothing, properties(key).GetHashCode(), 0)
            Next

            Return hash
        End Function
    End Class

    Public Class DynamicComparer
        Implements IEqualityComparer(Of DynamicEntity)

        Public Function [Equals](ByVal x As DynamicEntity, ByVal y As DynamicEntity) As Boolean Implements IEqualityComparer(Of DynamicEntity).Equals
            If ReferenceEquals(x, y) Then
                Return True
            End If
            If x Is Nothing OrElse y Is Nothing Then
                Return False
            End If
            If x.properties.Count <> y.properties.Count Then
                Return False
            End If

            For Each key As String In x.properties.Keys
                If Not y.properties.ContainsKey(key) OrElse
                    Not Object.Equals(x.properties(key), y.properties(key)) Then
                    Return False
                End If
            Next

            Return True
        End Function

        Public Function GetHashCode(ByVal entity As DynamicEntity) As Integer Implements IEqualityComparer(Of DynamicEntity).GetHashCode
            ' Throws on Nothing rather than hashing it, although Equals accepts Nothing.
            If entity Is Nothing Then
                Throw New ArgumentNullException("entity")
            End If

            Dim hash As Integer = 17

            For Each key As String In entity.properties.Keys
                Dim value = entity.properties(key)
                hash = hash Xor (If(value IsNot Nothing, value.GetHashCode(), 0))
            Next

            Return hash
        End Function

    End Class


End Class
