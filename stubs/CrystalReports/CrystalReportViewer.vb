' Stand-in for CrystalDecisions.Windows.Forms.CrystalReportViewer of the Crystal Reports runtime (not
' available here). It shows the report it is given in tabs of read-only grids: the parameter values first,
' then each table of the data source and of each subreport. Zoom scales the font of the tabs and grids. Its
' toolbar's Exportar (ExportReport) saves the report as a PDF file the user names.
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly _abas As New TabControl()
        Private ReadOnly _exportar As New Button() With {.Name = "btnExportar", .Text = "Exportar", .Dock = DockStyle.Top}
        Private ReadOnly _fonteBase As Font
        Private _reportSource As Object

        Public Sub New()
            _abas.Dock = DockStyle.Fill
            Controls.Add(_abas)
            Controls.Add(_exportar)
            AddHandler _exportar.Click, Sub(s, e) ExportReport()
            _fonteBase = _abas.Font
        End Sub

        Public Property EnableDrillDown() As Boolean = True
        Public Property SelectionFormula() As String = ""
        Public Property ViewTimeSelectionFormula() As String = ""
        Public Property ShowGroupTreeButton() As Boolean = True

        Public Property ActiveViewIndex() As Integer
            Get
                Return _abas.SelectedIndex
            End Get
            Set(ByVal value As Integer)
                If value < _abas.TabCount Then _abas.SelectedIndex = value
            End Set
        End Property

        Public Property ReportSource() As Object
            Get
                Return _reportSource
            End Get
            Set(ByVal value As Object)
                _reportSource = value
                _abas.TabPages.Clear()
                Dim relatorio As ReportDocument = TryCast(value, ReportDocument)
                If relatorio Is Nothing Then Return
                Dim parametros As New DataTable("Parâmetros")
                parametros.Columns.Add("Parâmetro")
                parametros.Columns.Add("Valor")
                For Each parametro As DictionaryEntry In relatorio.Parametros
                    parametros.Rows.Add(parametro.Key, ReportDocument.Texto(parametro.Value))
                Next
                Aba(parametros.TableName, parametros)
                Abas(relatorio, "")
            End Set
        End Property

        ''' <summary>Asks for a file name and writes the report there as PDF.</summary>
        Public Sub ExportReport()
            Dim relatorio As ReportDocument = TryCast(_reportSource, ReportDocument)
            If relatorio Is Nothing Then Return
            Using dialogo As New SaveFileDialog() With {.Filter = "PDF (*.pdf)|*.pdf", .DefaultExt = "pdf"}
                If dialogo.ShowDialog(Me) = DialogResult.OK Then relatorio.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, dialogo.FileName)
            End Using
        End Sub

        ''' <summary>Zoom in percent of the normal size.</summary>
        Public Sub Zoom(ByVal zoomLevel As Integer)
            _abas.Font = New Font(_fonteBase.FontFamily, _fonteBase.Size * zoomLevel / 100, _fonteBase.Style)
        End Sub

        Private Sub Abas(ByVal relatorio As ReportDocument, ByVal prefixo As String)
            For Each tabela As DataTable In relatorio.Tabelas
                Aba(prefixo & tabela.TableName, tabela)
            Next
            For Each subreport As ReportDocument In relatorio.ListaSubreports
                Abas(subreport, prefixo & subreport.Nome & " / ")
            Next
        End Sub

        Private Sub Aba(ByVal titulo As String, ByVal tabela As DataTable)
            Dim grade As New DataGridView()
            grade.Dock = DockStyle.Fill
            grade.ReadOnly = True
            grade.AllowUserToAddRows = False
            grade.AllowUserToDeleteRows = False
            grade.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            ' Its own binding context binds the table at once: Mono binds a grid only when its tab is first shown, so
            ' the tabs not shown yet held no rows.
            grade.BindingContext = New BindingContext()
            grade.DataSource = tabela
            Dim pagina As New TabPage(titulo)
            pagina.Controls.Add(grade)
            _abas.TabPages.Add(pagina)
        End Sub

    End Class

End Namespace
