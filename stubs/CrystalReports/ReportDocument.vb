' Stand-in for CrystalDecisions.CrystalReports.Engine.ReportDocument of the Crystal Reports runtime (a report
' renderer that can't be had here). It keeps what the program hands a report: a copy of its data source, the
' parameter values, its subreports and the formats set on sections and objects. ExportToDisk/ExportToStream
' write a plain PDF that lists them (ExportacaoPdf); CrystalReportViewer shows them in grids.
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.IO
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        Private ReadOnly _nome As String
        Private ReadOnly _parametros As New OrderedDictionary(StringComparer.OrdinalIgnoreCase)
        Private _dados As DataSet
        Private _subreports As SubreportCollection
        Private _definicao As ReportDefinition

        Public Sub New()
        End Sub

        Friend Sub New(ByVal nome As String)
            _nome = nome
        End Sub

        ''' <summary>The name the export and the viewer show: a subreport's name, else the report's own.</summary>
        Friend Overridable ReadOnly Property Nome() As String
            Get
                Return If(_nome, Me.GetType().Name)
            End Get
        End Property

        ''' <summary>A copy of the data set, as the report holds the rows it was given at this call.</summary>
        Public Sub SetDataSource(ByVal dataSet As DataSet)
            _dados = dataSet.Copy()
        End Sub

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            _dados = New DataSet()
            _dados.Tables.Add(dataTable.Copy())
        End Sub

        ''' <summary>Setting a name again replaces its value; names are compared without case.</summary>
        Public Sub SetParameterValue(ByVal name As String, ByVal val As Object)
            _parametros(name) = val
        End Sub

        Public ReadOnly Property Subreports() As SubreportCollection
            Get
                If _subreports Is Nothing Then _subreports = New SubreportCollection()
                Return _subreports
            End Get
        End Property

        Public ReadOnly Property ReportDefinition() As ReportDefinition
            Get
                If _definicao Is Nothing Then _definicao = New ReportDefinition()
                Return _definicao
            End Get
        End Property

        ''' <summary>Drops the parameter values, which the next run of the report must be given again.</summary>
        Public Sub Refresh()
            _parametros.Clear()
        End Sub

        ''' <summary>Lets go of the data, the parameter values and the subreports.</summary>
        Public Sub Close()
            _dados = Nothing
            _parametros.Clear()
            _subreports = Nothing
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Sub ExportToDisk(ByVal formatType As ExportFormatType, ByVal fileName As String)
            Using arquivo As FileStream = File.Create(fileName)
                ExportacaoPdf.Escrever(Me, arquivo)
            End Using
        End Sub

        Public Function ExportToStream(ByVal formatType As ExportFormatType) As Stream
            Dim memoria As New MemoryStream()
            ExportacaoPdf.Escrever(Me, memoria)
            memoria.Position = 0
            Return memoria
        End Function

        Friend ReadOnly Property Parametros() As OrderedDictionary
            Get
                Return _parametros
            End Get
        End Property

        ''' <summary>The tables of the data source, none while it has none.</summary>
        Friend ReadOnly Property Tabelas() As IEnumerable(Of DataTable)
            Get
                If _dados Is Nothing Then Return New DataTable() {}
                Return _dados.Tables.Cast(Of DataTable)()
            End Get
        End Property

        Friend ReadOnly Property ListaSubreports() As IEnumerable(Of ReportDocument)
            Get
                If _subreports Is Nothing Then Return New ReportDocument() {}
                Return _subreports.Relatorios
            End Get
        End Property

        ''' <summary>A value as the export and the viewer write it: empty for Nothing and DBNull, the size of an image.</summary>
        Friend Shared Function Texto(ByVal valor As Object) As String
            If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
            If TypeOf valor Is Byte() Then Return "(" & DirectCast(valor, Byte()).Length & " bytes)"
            Return Convert.ToString(valor, Globalization.CultureInfo.CurrentCulture)
        End Function

    End Class

End Namespace
