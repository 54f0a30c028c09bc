''' <summary>
''' Lists the print batches stored in reimpressaobaixamanual for the bank and payment date passed to
''' the constructor, and lets the user pick one. On load it queries that table, grouped by
''' index_impressao, and fills lvUnidade with each batch's index, stage timestamp and payment date.
''' Double-clicking a row stores its index in gintIdReimpressaoManual and closes the form. The close
''' button leaves that value unchanged.
''' </summary>
Public Class frmReimpressaoManual

    Dim istrFlgst As String
    Dim istrNmBco As String
    Dim iblnReImp As Boolean
    Dim sNomeBanco As String
    Dim sDataPagamento As String
    Dim dFatura As Double
    Dim sDataFatura As String
    Dim LImagem As Byte()
    Dim dt As DataTable
    Dim objAtualizaBancoDados As ENTIDADE.entidadeAtualizaBancoDados = New ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioAtualizaBancoDados As BLL.Repositorio.repositorioAtualizaBancoDados = New BLL.Repositorio.repositorioAtualizaBancoDados
    Dim objExecAtualizaBancoDados As ENTIDADE.entidadeAtualizaBancoDados = New ENTIDADE.entidadeAtualizaBancoDados
    Dim repositorioExecAtualizaBancoDados As BLL.Repositorio.repositorioAtualizaBancoDados = New BLL.Repositorio.repositorioAtualizaBancoDados

    Dim varid_banco As Integer
    Dim vardatapagto As Date
    Dim varnomeBanco As String

    ''' <summary>
    ''' Keeps the filter values that Load reads for the header labels and the query.
    ''' </summary>
    Public Sub New(id_banco As Integer, dataPagto As Date, nomeBanco As String)
        InitializeComponent()
        varid_banco = id_banco
        vardatapagto = dataPagto
        varnomeBanco = nomeBanco
    End Sub


    Private Sub frmReimpressaoManual_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Label1.Text = "Banco: " & varnomeBanco
        Label2.Text = "Data Pagamento: " & vardatapagto

        Dim sSQLx As String = ""
        sSQLx = sSQLx + "SELECT * " & vbCrLf
        sSQLx = sSQLx + "  FROM `reimpressaobaixamanual` " & vbCrLf
        ' The date is formatted year-month-day, so the SQL literal does not depend on the UI
        ' culture, unlike the label text above.
        sSQLx = sSQLx + " WHERE datapagto  = '" & Format(vardatapagto, "yyyy-MM-dd") & "' " & vbCrLf
        sSQLx = sSQLx + "   AND `id_banco` = '" & varid_banco & "' "
        ' Grouping yields one row per index_impressao, so each batch is listed once.
        sSQLx = sSQLx + "  GROUP BY index_impressao ASC  "
        objAtualizaBancoDados.QUERY_NAME = sSQLx
        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

        Dim a As ListViewItem

        lvUnidade.Items.Clear()
        If dt.Rows.Count > 0 Then
            For Each row As DataRow In dt.Rows
                ' Null columns become empty text. The index is the item text, and the stage time
                ' and payment date follow as subitems.
                a = lvUnidade.Items.Add(IIf(IsDBNull(row("index_impressao")), "", row("index_impressao")))
                a.SubItems.Add(IIf(IsDBNull(row("datahora_etapa")), "", row("datahora_etapa")))
                a.SubItems.Add(IIf(IsDBNull(row("datapagto")), "", row("datapagto")))
            Next
        End If

    End Sub

    Private Sub lvUnidade_DoubleClick(sender As Object, e As EventArgs) Handles lvUnidade.DoubleClick
        ' Takes the first column's text, the batch index, from the first selected row.
        gintIdReimpressaoManual = lvUnidade.SelectedItems.Item(0).SubItems(0).Text
        Me.Close()
    End Sub

    Private Sub btnFechar_Click(sender As Object, e As EventArgs) Handles btnFechar.Click
        Me.Close()
    End Sub

End Class
