' Defines a dynamic object that keeps its late-bound members in a string-keyed dictionary and
' compares by value over that dictionary. DynamicEntity stores members set by late binding or
' through AddProperty, and two entities are equal when their full key/value sets match.
' DynamicComparer applies the same comparison and hash to a pair of entities and adds null
' handling.
Imports System.Dynamic

Public Class clsImportadorMelreLia
    Public Class DynamicEntity

        Inherits DynamicObject
        ''' <summary>
        ''' Declared Friend so that DynamicComparer can read another entity's entries. Keys use the
        ''' dictionary's default case-sensitive ordinal comparison.
        ''' </summary>
        Friend properties As New Dictionary(Of String, Object)

        Public Function TryGetMemberNome(ByVal propertyName As String, ByRef result As Object) As Boolean
            Return properties.TryGetValue(propertyName, result)
        End Function

        ''' <summary>
        ''' Returns False for a name that was never set, which makes late-bound reading of that
        ''' member fail at run time. TryGetMemberNome does the same lookup from a plain string.
        ''' </summary>
        Public Overrides Function TryGetMember(ByVal binder As GetMemberBinder, ByRef result As Object) As Boolean
            Dim propertyName As String = binder.Name
            Return properties.TryGetValue(propertyName, result)
        End Function

        Public Overrides Function TrySetMember(ByVal binder As SetMemberBinder, ByVal value As Object) As Boolean
            Dim propertyName As String = binder.Name
            properties(propertyName) = value
            Return True
        End Function

        Public Sub AddProperty(ByVal propertyName As String, ByVal value As String)
            ' The stored value is upper-cased and trimmed, so "  abc " and "ABC" compare equal
            ' afterwards; a Nothing value throws.
            properties(propertyName) = value.ToUpper.Trim
        End Sub

        ''' <summary>
        ''' Equal means the same number of keys, with each key here present in the other entity
        ''' under an Object.Equals-equal value. Matching counts plus this one-way check cover both
        ''' directions.
        ''' </summary>
        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            If (obj Is Nothing OrElse Not (TypeOf obj Is DynamicEntity)) Then
                Return False
            End If

            Dim other As DynamicEntity = CType(obj, DynamicEntity)

            ' Compare the properties dictionaries
            If properties.Count <> other.properties.Count Then
                Return False
            End If

            For Each key In properties.Keys
                If Not other.properties.ContainsKey(key) OrElse Not Object.Equals(properties(key), other.properties(key)) Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Entities with equal key/value sets always give equal hashes. Changing properties after
        ''' an entity is used as a dictionary or set key changes its hash, so it would no longer be
        ''' found there.
        ''' </summary>
        Public Overrides Function GetHashCode() As Integer
            ' Combine hash codes of properties
            Dim hash As Integer = 17
            For Each key In properties.Keys
                ' XOR does not depend on the order in which the keys were added, and it cannot
                ' overflow.
                hash = hash Xor If(properties(key) Is Nothing, 0, properties(key).GetHashCode())
            Next
            Return hash
        End Function
    End Class

    Public Class DynamicComparer
        ''' <summary>
        ''' Follows the same rules as DynamicEntity.Equals. The same reference, including two
        ''' Nothings, is equal, and a pair with exactly one Nothing is not.
        ''' </summary>
        Public Function Equals(ByVal x As DynamicEntity, ByVal y As DynamicEntity) As Boolean
            If ReferenceEquals(x, y) Then
                Return True
            End If

            If x Is Nothing OrElse y Is Nothing Then
                Return False
            End If

            ' Compare the properties dictionaries
            If x.properties.Count <> y.properties.Count Then
                Return False
            End If

            For Each key In x.properties.Keys
                If Not y.properties.ContainsKey(key) OrElse Not Object.Equals(x.properties(key), y.properties(key)) Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Gives the same value as DynamicEntity.GetHashCode for the same entity, so both equality
        ''' paths group entities alike. Nothing is rejected with ArgumentNullException.
        ''' </summary>
        Public Function GetHashCode(ByVal entity As DynamicEntity) As Integer
            If entity Is Nothing Then
                Throw New ArgumentNullException("entity")
            End If

            ' Combine hash codes of properties
            Dim hash As Integer = 17
            For Each key In entity.properties.Keys
                Dim val As Object = entity.properties(key)
                hash = hash Xor (If(val Is Nothing, 0, val.GetHashCode()))
            Next
            Return hash
        End Function
    End Class
End Class
