' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.DirListBox (Windows-only library): a list of the
' folders from the root down to Path, then Path's subfolders; a double click opens the folder.
Imports System.IO

Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Class DirListBox
        Inherits ListBox

        Private caminho As String = Directory.GetCurrentDirectory()
        Private ReadOnly pastas As New List(Of String)

        Public Sub New()
            Listar()
        End Sub

        Public Property Path As String
            Get
                Return caminho
            End Get
            Set(ByVal value As String)
                Dim alvo = value.Replace("\"c, IO.Path.DirectorySeparatorChar)
                ' On systems with "/" as the separator, a drive prefix becomes the root: "c:\temp"
                ' gives "/temp". The Windows-only library keeps the drive instead.
                If IO.Path.DirectorySeparatorChar = "/"c AndAlso alvo.Length >= 2 AndAlso alvo(1) = ":"c Then alvo = "/" & alvo.Substring(2).TrimStart("/"c)
                alvo = IO.Path.GetFullPath(alvo)
                If Not Directory.Exists(alvo) Then Throw New DirectoryNotFoundException("Path not found: " & value)
                caminho = alvo
                Listar()
            End Set
        End Property

        Private Sub Listar()
            pastas.Clear()
            Dim cadeia As New List(Of String)
            Dim d = New DirectoryInfo(caminho)
            While d IsNot Nothing
                cadeia.Insert(0, d.FullName)
                d = d.Parent
            End While
            pastas.AddRange(cadeia)
            Dim subpastas As String() = {}
            Try
                subpastas = Directory.GetDirectories(caminho)
            Catch ex As UnauthorizedAccessException
            End Try
            Array.Sort(subpastas, StringComparer.OrdinalIgnoreCase)
            pastas.AddRange(subpastas)

            BeginUpdate()
            Items.Clear()
            For i = 0 To pastas.Count - 1
                Dim nivel = Math.Min(i, cadeia.Count)
                Dim nome = IO.Path.GetFileName(pastas(i).TrimEnd(IO.Path.DirectorySeparatorChar))
                If nome = "" Then nome = pastas(i)
                Items.Add(New String(" "c, 2 * nivel) & nome)
            Next
            EndUpdate()
            If cadeia.Count > 0 Then SelectedIndex = cadeia.Count - 1
        End Sub

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            MyBase.OnDoubleClick(e)
            If SelectedIndex >= 0 Then Path = pastas(SelectedIndex)
        End Sub

    End Class

End Namespace
