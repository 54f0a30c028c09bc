' Runs file generation on a background worker, fills objects from data rows by reflection, writes
' them as XML and exports tables as semicolon-separated text. DoWork runs GeraArquivo on the
' worker thread. RunWorkerCompleted then resets the progress bar and reads form-level flags to
' choose the message. When consumers lack a benefit code, it also shows them in a grid.
' PreencherObjeto and GeraXML are generic, so one object type can be filled from a row and then
' serialized.
Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Partial Class frmEmissaoTseeDmr_v2
    Inherits System.Windows.Forms.Form

#Region "Atributos"
#End Region 'Atributos

    ''' <summary>
    ''' Only the given row is read, and every value is set as a String, so each public
    ''' property of T that matches a column name must accept a String.
    ''' </summary>
    Public Sub PreencherObjeto(Of T As New)(ByRef objeto As T, ByVal row As DataRow)
        'Preenchimento das variáveis do objeto que posteriormente será convertido em XML._____________________________________

        Dim properties = GetType(T).GetProperties(BindingFlags.Instance Or BindingFlags.Public)

        For Each prop As PropertyInfo In properties

            ' The Contains check skips properties with no matching column, since reading a missing
            ' column would throw. Null cells are skipped too, so those properties keep their
            ' current value.
            If row.Table.Columns.Contains(prop.Name) AndAlso Not IsDBNull(row(prop.Name)) Then ' Verifica se a coluna existe e o valor não é nulo
                ' The dot becomes a comma in every value, not only in numbers: "12.5" is stored as
                ' "12,5".
                prop.SetValue(objeto, row(prop.Name).ToString.Replace(".", ","))
            End If

        Next

    End Sub

    Private Sub bgGeraArquivo_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgGeraArquivo.DoWork
        Try

            Dim executeDelNotNullInvoker As New Action(
                Sub()

                    ' The action is invoked synchronously, so GeraArquivo runs on the worker
                    ' thread.
                    GeraArquivo()

                End Sub
                )
            executeDelNotNullInvoker.Invoke()

            ' Cancellation is checked only after GeraArquivo returns, not while it runs.
            If bgGeraArquivo.CancellationPending Then
                e.Cancel = True
                Return
            End If

        Catch ex As Exception

            ' Because the exception is handled here, it does not reach RunWorkerCompleted as
            ' e.Error.
            MessageBox.Show(ex.Message, "Erros", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub bgGeraArquivo_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgGeraArquivo.RunWorkerCompleted
        ' In every outcome the bar leaves marquee mode and returns to an empty block bar.
        If e.Cancelled Then
            ProgressBar.MarqueeAnimationSpeed = 0
            ProgressBar.Style = ProgressBarStyle.Blocks
            ProgressBar.Value = 0
        ElseIf Not IsNothing(e.Error) Then
            ProgressBar.MarqueeAnimationSpeed = 0
            ProgressBar.Style = ProgressBarStyle.Blocks
            ProgressBar.Value = 0
        Else
            ProgressBar.MarqueeAnimationSpeed = 0
            ProgressBar.Style = ProgressBarStyle.Blocks
            ProgressBar.Value = 0
        End If

        ' The branches are checked in order, so "no records" wins over success, error and
        ' missing-code cases.
        If Not boolean_tem_dados Then

            MessageBox.Show("Não existem registros para o mes/ano informado.", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        ElseIf boolean_gerou_arquivo Then

            MessageBox.Show("Arquivo DMR Gerado com Sucesso!", "Concluído", MessageBoxButtons.OK, MessageBoxIcon.Information)

        ElseIf boolean_erro_geracao_arquivo Then

            MessageBox.Show(exception.Message, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf boolean_uc_sem_codigo_beneficio Then
            ' The grid lists the invoices without a benefit code, the form is maximized to show
            ' it, and the label shows how many there are.
            dgvConsumidores.DataSource = faturasSemCodigoBeneficio
            dgvConsumidores.Show()
            tlpUltimaLinha.Show()
            Me.WindowState = FormWindowState.Maximized
            lblQtdSemCodFam.Text = CStr(faturasSemCodigoBeneficio.Rows.Count)
            AlinharColunasGrid()

            MessageBox.Show("Existem consumidores sem código familiar ou de beneficio!" & vbCrLf & "Busque o código familiar no site da CAIXA e informe-o no cadastro NIS do sistema!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        ElseIf boolean_uc_sem_codigo_beneficio = False Then

            ' This undoes the layout of the missing-code branch, restoring the minimum size and
            ' the stored start location.
            dgvConsumidores.DataSource = Nothing
            dgvConsumidores.Hide()
            tlpUltimaLinha.Hide()
            Me.WindowState = FormWindowState.Normal
            Me.Size = MinimumSize
            Me.Location = start_Location
            lblQtdSemCodFam.Text = "0"
        End If

    End Sub

    Public Sub GeraXML(Of T)(ByVal xmlData As T, ByVal filePath As String)
        Dim serializer As New XmlSerializer(GetType(T))
        Dim ns As New XmlSerializerNamespaces()
        ' An empty prefix mapped to an empty namespace stops the serializer from adding xmlns:xsi
        ' and xmlns:xsd to the root element.
        ns.Add("", "")

        Dim xmlWriterSettings As New XmlWriterSettings()
        xmlWriterSettings.Indent = True
        ' Passing False to UTF8Encoding writes UTF-8 without a byte order mark.
        xmlWriterSettings.Encoding = New UTF8Encoding(False)
        xmlWriterSettings.OmitXmlDeclaration = False
        xmlWriterSettings.WriteEndDocumentOnClose = True
        Using writer As XmlWriter = XmlWriter.Create(filePath, xmlWriterSettings)

            ' The declaration must be written before the raw comment, because it has to come first
            ' in the document.
            writer.WriteStartDocument()

            ' WriteRaw inserts the text unchecked, so it appears exactly as written between the
            ' declaration and the root element.
            writer.WriteRaw(vbCrLf & "<!--infos basicas e gerar XSD-->" & vbCrLf)

            serializer.Serialize(writer, xmlData, ns)
        End Using
    End Sub

    Public Sub ExportToCSV(ByVal dataTable As DataTable, ByVal filePath As String)
        ' A new file replaces any existing one at the path.
        Using writer As New StreamWriter(filePath)
            ' Escrever cabeçalho usando ; como separador
            Dim header As String = String.Join(";", GetColumnNames(dataTable))
            writer.WriteLine(header)

            ' Escrever linhas usando ; como separador
            For Each row As DataRow In dataTable.Rows
                Dim values As New List(Of String)()
                For Each column As DataColumn In dataTable.Columns
                    ' Header and values both follow the column order of dataTable.Columns, so each
                    ' field stays under its heading.
                    values.Add(GetValueAsString(row(column)))
                Next
                Dim line As String = String.Join(";", values)
                writer.WriteLine(line)
            Next
        End Using
    End Sub

    Private Function GetColumnNames(ByVal dataTable As DataTable) As List(Of String)
        Dim columnNames As New List(Of String)()
        For Each column As DataColumn In dataTable.Columns
            columnNames.Add(column.ColumnName)
        Next
        Return columnNames
    End Function

    Private Function GetValueAsString(ByVal value As Object) As String
        ' A null cell becomes an empty field: a row with "a", null and "c" is written as "a;;c".
        If value Is DBNull.Value Then
            Return String.Empty
        Else
            Return value.ToString()
        End If
    End Function

End Class
