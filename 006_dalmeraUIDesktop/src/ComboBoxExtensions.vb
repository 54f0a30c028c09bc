' Extension methods that select and read entries of a ComboBox whose items are clsItemData
' objects. Items are matched by their ItemData code or by Text1, optionally narrowed by a second
' field named in NomeCampoApoio and compared as text with CampoApoio, and the first match wins.
' FindItem and FindItemText1 select the match and copy its display text into the box, or clear
' both when nothing matches. ExisteItem only reports whether a match exists, and GetItem and
' GetApoio read the current selection.
Imports System.Runtime.CompilerServices

Public Module ComboBoxExtensions

    <Extension()>
    Public Sub FindItem(combo As ComboBox, codigo As Integer, Optional CampoApoio As String = "", Optional NomeCampoApoio As String = "")
        Dim _indice As Integer = -1
        ' Checks only the code and ignores the support field arguments, so an absent code clears
        ' the selection before the search runs.
        If Not combo.ExisteItem(codigo) Then
            combo.SelectedIndex = -1
        End If
        Try
            For lIndex As Integer = 0 To combo.Items.Count - 1
                If DirectCast(combo.Items(lIndex), clsItemData).ItemData = codigo Then
                    ' Only the exact names "ItemData1" and "Text2" narrow the match by comparing
                    ' that field's text with CampoApoio; any other name, including the empty
                    ' default, accepts the first item with the code. Example: items (5, ItemData1
                    ' 1) and (5, ItemData1 2) with CampoApoio "2" select the second.
                    Select Case NomeCampoApoio
                        Case "ItemData1"
                            If DirectCast(combo.Items(lIndex), clsItemData).ItemData1.ToString = CampoApoio Then _indice = lIndex
                        Case "Text2"
                            If DirectCast(combo.Items(lIndex), clsItemData).Text2.ToString = CampoApoio Then _indice = lIndex
                        Case Else
                            _indice = lIndex
                    End Select
                End If
                If _indice > -1 Then Exit For
            Next
            ' With no match _indice is still -1, so this lookup throws and the Catch clears the
            ' selection and text; an item that is not clsItemData ends up there too.
            Dim _texto As String = combo.Items(_indice).ToString
            combo.SelectedIndex = _indice
            combo.Text = _texto
        Catch
            combo.SelectedIndex = _indice
            combo.Text = ""
        End Try
    End Sub

    <Extension()>
    Public Sub FindItemText1(combo As ComboBox, texto As String, Optional CampoApoio As String = "", Optional NomeCampoApoio As String = "")
        Dim _indice As Integer = -1
        Try
            For lIndex As Integer = 0 To combo.Items.Count - 1
                ' The comparison ignores case through ToUpper, so "abc" matches a Text1 of "ABC".
                If DirectCast(combo.Items(lIndex), clsItemData).Text1.ToUpper = texto.ToUpper Then
                    Select Case NomeCampoApoio
                        Case "ItemData1"
                            If DirectCast(combo.Items(lIndex), clsItemData).ItemData1.ToString = CampoApoio Then _indice = lIndex
                        Case "Text2"
                            If DirectCast(combo.Items(lIndex), clsItemData).Text2.ToString = CampoApoio Then _indice = lIndex
                        Case Else
                            _indice = lIndex
                    End Select
                End If
                If _indice > -1 Then Exit For
            Next
            Dim _texto As String = combo.Items(_indice).ToString
            combo.SelectedIndex = _indice
            combo.Text = _texto
        Catch
            combo.SelectedIndex = _indice
            combo.Text = ""
        End Try
    End Sub

    <Extension()>
    Public Function GetItem(combo As ComboBox) As Int64
        Try
            ' TryCast yields Nothing when nothing is selected, and reading ItemData from Nothing
            ' throws, which the Catch turns into -1.
            Dim _clsItemData As clsItemData = TryCast(combo.SelectedItem, clsItemData)
            Return _clsItemData.ItemData
        Catch
            Return -1
        End Try
    End Function

    <Extension()>
    Public Function GetApoio(combo As ComboBox) As String
        Try
            Dim _clsItemData As clsItemData = TryCast(combo.SelectedItem, clsItemData)
            If _clsItemData IsNot Nothing Then
                Return _clsItemData.Text1
            End If
            Return String.Empty
        Catch
            Return String.Empty
        End Try
    End Function

    <Extension()>
    Public Function ExisteItem(combo As ComboBox, codigo As Integer, Optional CampoApoio As String = "", Optional NomeCampoApoio As String = "") As Boolean
        Dim _indice As Integer = -1
        Try
            For lIndex As Integer = 0 To combo.Items.Count - 1
                If DirectCast(combo.Items(lIndex), clsItemData).ItemData = codigo Then
                    Select Case NomeCampoApoio
                        Case "ItemData1"
                            If DirectCast(combo.Items(lIndex), clsItemData).ItemData1.ToString = CampoApoio Then _indice = lIndex
                        Case "Text2"
                            If DirectCast(combo.Items(lIndex), clsItemData).Text2.ToString = CampoApoio Then _indice = lIndex
                        Case Else
                            _indice = lIndex
                    End Select
                End If
                If _indice > -1 Then Exit For
            Next

            If _indice > -1 Then
                Return True
            End If
            Return False
        Catch
            Return False
        End Try
    End Function

End Module
