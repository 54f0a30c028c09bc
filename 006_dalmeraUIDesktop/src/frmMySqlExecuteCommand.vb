' Lets the user list the tables and columns of the schema named by vMySqlDataBase, build SQL in
' txtComando by clicking the tree, run it, and save the result grid to a CSV file.
' cmdCarregaTabelas fills tevTabelas through MontaDataBases. cmdExecutar scores the text and sends
' a pure query to ComandoConecta, which fills lvwDados, or any other recognised statement to
' ComandoExecuta. cmdExporta writes lvwDados to the path that cmdArquivo put in txtArquivo, so a
' query must run and a path must be chosen before exporting. LigDes disables the controls while
' each of these steps runs.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Friend Class frmMySqlExecuteCommand
	Inherits System.Windows.Forms.Form

    Private isngPosX As Single
    Private isngPosY As Single

    Private Sub frmMySqlCommand_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Try
          

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Button, Shift, X and Y follow the VB6 MouseMove signature. Dividing MouseButtons by
    ''' &amp;H100000 gives 1 for left and 2 for right, dividing ModifierKeys by &amp;H10000 gives 1,
    ''' 2 or 4 for Shift, Control or Alt, and VB6 converts X and Y to twips. Each MouseMove handler
    ''' below has this shape and writes its own hint to lblLog.
    ''' </summary>
    Private Sub cmdExecutar_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdExecutar.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        Try
            lblLog.Text = " Alt + X ou F9 para executar o comando."
            ' Refresh repaints the label at once instead of waiting for the next paint message, so
            ' the hint follows the pointer without delay.
            lblLog.Refresh()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmdArquivo_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdArquivo.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        Try
            lblLog.Text = " Clique para abrir o local aonde será salvo o arquivo CSV."
            lblLog.Refresh()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmdCarregaTabelas_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdCarregaTabelas.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        Try
            lblLog.Text = " Alt + T para carregar as tabelas."
            lblLog.Refresh()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmdExporta_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdExporta.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        Try
            lblLog.Text = " Alt + E para exportar os dados."
            lblLog.Refresh()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub



    Private Sub cmdFechar_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmdFechar.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        Try
            lblLog.Text = " Alt + F para fechar a janela."
            lblLog.Refresh()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub txtArquivo_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtArquivo.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        Try
            lblLog.Text = " Mostra o local e nome do arquivo para exportação no format CSV."
            lblLog.Refresh()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub txtComando_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtComando.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        Try
            lblLog.Text = " Local para escrever o script SQL para executar."
            lblLog.Refresh()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub tevTabelas_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles tevTabelas.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        Try
            lblLog.Text = " Duplo clique para expandir, e ou, clique com botão da direita para enviar para aréa de comando."
            lblLog.Refresh()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Nodes that can collapse or expand are the table nodes that MontaDataBases gives column
    ''' children, so only they switch between the "fechado" and "aberto" images; column nodes keep
    ''' "ponto".
    ''' </summary>
    Private Sub tevTabelas_AfterCollapse(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles tevTabelas.AfterCollapse
        Try
            Dim iTreeNode As TreeNode
            iTreeNode = eventArgs.Node
            iTreeNode.ImageKey = "fechado"
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Sub tevTabelas_AfterExpand(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles tevTabelas.AfterExpand
        Try
            Dim iTreeNode As TreeNode
            iTreeNode = eventArgs.Node
            iTreeNode.ImageKey = "aberto"
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Sub tevTabelas_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles tevTabelas.MouseUp
        Try
            Dim Button As Short = eventArgs.Button \ &H100000
            Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
            Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
            Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
            ' MouseButtons.Left is &H100000, so the integer division yields 1 only for a
            ' left-button release.
            If Button = 1 Then
                ' The case-sensitive InStr test and the Trim test are joined by And, so both are
                ' evaluated, and "SELECT " is written only when the box is blank.
                If InStr(1, txtComando.Text, "SELECT") = 0 And Trim(txtComando.Text) = "" Then
                    txtComando.Text = "SELECT "
                End If
                ' A node with children is a table, so clicking one closes the column list with "
                ' FROM ". A trailing comma is dropped first, and an existing "FROM" (upper case
                ' only) stops a second one.
                If tevTabelas.SelectedNode.GetNodeCount(False) > 0 And InStr(1, txtComando.Text, "FROM") = 0 Then
                    If Microsoft.VisualBasic.Right(Trim(txtComando.Text), 1) = "," Then
                        txtComando.Text = Microsoft.VisualBasic.Left(Trim(txtComando.Text), Len(Trim(txtComando.Text)) - 1) & " FROM "
                    Else
                        txtComando.Text = Trim(txtComando.Text) & " FROM "
                    End If
                End If
                ' Column nodes append their name and ", ", and table nodes append their name and a
                ' space. Clicking id, nome and then cliente gives "SELECT id, " and "SELECT id,
                ' nome, ", then the comma is trimmed to give "SELECT id, nome FROM cliente ".
                txtComando.Text = txtComando.Text & tevTabelas.SelectedNode.Text & IIf(tevTabelas.SelectedNode.GetNodeCount(False) = 0, ", ", " ")
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwDados_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ColumnClickEventArgs) Handles lvwDados.ColumnClick
        Dim ColumnHeader = lvwDados.Columns(eventArgs.Column)
        Try
            ' Set the ListViewItemSorter property to a new ListViewItemComparer
            ' object. Setting this property immediately sorts the 
            ' ListView using the ListViewItemComparer object.
            lvwDados.ListViewItemSorter = New moduleGlobal.ListViewItemComparer(eventArgs.Column)
            lvwDados.Sort()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwDados_MouseMove(sender As Object, e As MouseEventArgs) Handles lvwDados.MouseMove
        Try
            lblLog.Text = " Mostra o resultado do comando script de SQL."
            lblLog.Refresh()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lblLog_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblLog.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        Try
            lblLog.Text = " Mostra ajuda e informação desta tela."
            lblLog.Refresh()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Builds the export path. Only the folder of the chosen file is kept, and the file name is
    ''' always replaced by a generated, time-stamped one.
    ''' </summary>
    Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
        Dim strTAux As String
        Dim strExtensao As String

        Try
            ' VB6.Format reads mm after yyyy as month and MM after HH as minutes, so the suffix is
            ' 14 digits: year, month, day, hour, minute and second.
            strExtensao = "ResultadoConsulta_" & VB6.Format(Date.Now, "yyyymmddHHMMSS")
            With dialArqOpen
                .DefaultExt = "CSV"
                ' This gives the filter "CSV(*.CSV)|*.CSV".
                .Filter = .DefaultExt & "(*." & .DefaultExt & ")|*." & .DefaultExt
                If Trim(txtArquivo.Text) <> "" Then
                    ' Reversing, cutting from the first backslash and reversing back keeps
                    ' everything up to and including the last backslash. For "C:\dados\x.CSV" the
                    ' reversed text has "\" at position 6, so the result is "C:\dados\". A text
                    ' with no backslash makes InStr return 0, Mid rejects a start of 0, and the
                    ' error box is shown.
                    .FileName = StrReverse(Mid(StrReverse(txtArquivo.Text), InStr(StrReverse(txtArquivo.Text), "\"))) & strExtensao & "." & .DefaultExt
                Else
                    .FileName = My.Application.Info.DirectoryPath & "\" & strExtensao & "." & .DefaultExt
                End If
                .Title = "Arquivo de exportação do Resultado Consulta"
                .ShowDialog()
                strTAux = StrReverse(.FileName)
                ' This applies the same folder extraction to the dialog's FileName. The dialog's
                ' return value is not tested before the text box is overwritten.
                txtArquivo.Text = StrReverse(Mid(strTAux, InStr(strTAux, "\"))) & strExtensao & "." & .DefaultExt
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every column header and every row of lvwDados as a semicolon-separated line, with
    ''' each field in double quotes. Every line, the header included, ends with a trailing ";".
    ''' </summary>
    Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click
        Dim strLinha As String
        Dim iInt2 As Short
        Dim iInt As Integer
        Dim itmItem As ListViewItem

        Try
            ' This early exit runs before LigDes(False), so on this path the controls are never
            ' disabled and need no re-enabling.
            If Trim(txtArquivo.Text) = "" Then
                MessageBox.Show("Você deve selecionar um local e o nome do arquivo que deseja gravar!" & vbNewLine & "Ex: C:\ResultadoConsulta_" & VB6.Format(Date.Now, "yyyymmddHHMMSS") & ".CSV", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If
            Call LigDes(False)
            If lvwDados.Items.Count > 0 Then
                If Trim(txtArquivo.Text) <> String.Empty Then
                    ' BarraProgresso is called once with 0 and the item count before writing, and
                    ' once with 1 and 0 after each row.
                    Call moduleGlobal.BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, lvwDados.Items.Count, " Gerando Arquivo ")

                    ' FreeFile gives an unused file number. OpenMode.Output creates the file or
                    ' truncates an existing one.
                    iInt2 = FreeFile()
                    FileOpen(iInt2, txtArquivo.Text, OpenMode.Output)

                    strLinha = String.Empty
                    For iInt = 0 To lvwDados.Columns.Count - 1
                        ' Header cells are written as the raw column text in quotes, without the
                        ' quote doubling that the data rows get. Columns id and nome give
                        ' "id";"nome";.
                        strLinha = strLinha & Chr(34) & lvwDados.Columns.Item(iInt).Text & Chr(34) & ";"
                    Next
                    PrintLine(iInt2, strLinha)

                    For Each itmItem In lvwDados.Items
                        strLinha = String.Empty
                        For iInt = 0 To lvwDados.Columns.Count - 1
                            ' SubItems(0) is the item's own text, so SubItems(iInt) lines up
                            ' with column iInt as filled in ComandoConecta, the first one included.
                            ' An empty value is written as a single space between the quotes.
                            strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(itmItem.SubItems(iInt).Text), " ", Replace(itmItem.SubItems(iInt).Text, Chr(34), Chr(34) & Chr(34))) & Chr(34) & ";"
                        Next
                        PrintLine(iInt2, strLinha)
                        Call moduleGlobal.BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Gerando Arquivo ")
                    Next
                    ' The file is closed before the success message, so it is complete on disk
                    ' once the message box appears.
                    FileClose(iInt2)
                    MessageBox.Show("Arquivo gerado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Você precisa selecionar o caminho e o arquivo para exportação!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show("Você precisa executar os dados primeiro para depois exportar!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Call LigDes(True)
        Catch ex As Exception
            Call LigDes(True)
            ' iInt2 is still 0 if the failure came before FreeFile, so FileClose runs only when a
            ' file number was taken.
            If iInt2 > 0 Then FileClose(iInt2)
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the grid, then dispatches on the score described below. A score of 0 runs nothing and
    ''' leaves " Aguarde... " in lblLog.
    ''' </summary>
    Private Sub cmdExecutar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExecutar.Click
        Dim sinTipoExecucao As Short
        Try
            Call LigDes(False)
            Me.Cursor = Cursors.WaitCursor
            lblLog.Text = " Aguarde... "
            lblLog.Refresh()

            sinTipoExecucao = 0
            ' ListView.Clear removes columns as well as items, so ComandoConecta always finds zero
            ' columns and rebuilds the headers.
            lvwDados.Clear()
            ' SELECT is a plain substring test on the upper-cased text, and INSERT INTO, UPDATE
            ' and DELETE must stand as whole words. SELECT adds 1, and
            ' INSERT INTO, UPDATE and DELETE add 2 each. Only a text with SELECT and none of the
            ' others scores exactly 1 and fills the grid. "INSERT INTO ... SELECT" scores 3 and is
            ' executed. A text with none of them scores 0, and nothing runs.
            If CBool(InStr(1, UCase(txtComando.Text), "SELECT") > 0) = True Then
                sinTipoExecucao += 1
            End If
            If System.Text.RegularExpressions.Regex.IsMatch(UCase(txtComando.Text), "\bINSERT INTO\b") Then
                sinTipoExecucao += 2
            End If
            If System.Text.RegularExpressions.Regex.IsMatch(UCase(txtComando.Text), "\bUPDATE\b") Then
                sinTipoExecucao += 2
            End If
            If System.Text.RegularExpressions.Regex.IsMatch(UCase(txtComando.Text), "\bDELETE\b") Then
                sinTipoExecucao += 2
            End If
            ' Case Is > 1 covers scores 2 to 7. 7 is the highest, from SELECT with all three
            ' keywords.
            Select Case sinTipoExecucao
                Case 1
                    Call ComandoConecta(txtComando.Text)
                Case Is > 1
                    Call ComandoExecuta(txtComando.Text)
            End Select
            Me.Cursor = Cursors.Default
            ' ComandoConecta and ComandoExecuta catch their own errors, so a failed statement
            ' still reaches this line and restores the cursor and controls.
            Call LigDes(True)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the schema tree from scratch. Clearing first stops tables from appearing twice on a
    ''' second load.
    ''' </summary>
    Private Sub cmdCarregaTabelas_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCarregaTabelas.Click
        Try
            Call LigDes(False)
            tevTabelas.Nodes.Clear()
            ' DoEvents lets the emptied tree repaint before MontaDataBases occupies the UI thread.
            System.Windows.Forms.Application.DoEvents()
            Call MontaDataBases()
            Call LigDes(True)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            lvwDados.Clear()

            ' Clearing the grid before lClose releases its rows even if Close fails. lClose
            ' ignores such a failure.
            lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Sub frmMySqlCommand_MouseMove(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Dim Button As Short = eventArgs.Button \ &H100000
        Dim Shift As Short = System.Windows.Forms.Control.ModifierKeys \ &H10000
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
        Try
            lblLog.Text = ""
            lblLog.Refresh()

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	''' <summary>
	''' F9 runs the command through the same handler as the button, so disabling and scoring behave
	''' identically. Only keys that reach the form's KeyDown event trigger it.
	''' </summary>
	Private Sub frmMySqlCommand_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim iKeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		Try
			If iKeyCode = System.Windows.Forms.Keys.F9 Then
				Call cmdExecutar_Click(cmdExecutar, New System.EventArgs())
			End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Sub frmMySqlCommand_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Dim iKeyAscii As Short = Asc(eventArgs.KeyChar)
		Try
			' Asc of Escape is 27, which closes the form through cmdFechar_Click.
			If iKeyAscii = 27 Then
				Call cmdFechar_Click(cmdFechar, New System.EventArgs())
			End If
			' KeyChar is written back unchanged. A character whose code is 0 is marked Handled so
			' the control does not process it.
			eventArgs.KeyChar = Chr(iKeyAscii)
			If iKeyAscii = 0 Then
				eventArgs.Handled = True
			End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	Private Sub frmMySqlCommand_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	''' <summary>
	''' Closes the form and ignores any exception from Close.
	''' </summary>
	Private Sub lClose()
		Try
			Me.Close()
		Catch
		End Try
	End Sub
	
	''' <summary>
	''' Enables (True) or disables (False) every input, button, the tree and the grid together.
	''' Callers pair False before long work with True afterwards. Any error while setting a control
	''' is ignored, so this never throws.
	''' </summary>
	Private Sub LigDes(ByVal ablnModo As Boolean)
		Try
			tevTabelas.Enabled = ablnModo
			txtComando.Enabled = ablnModo
			cmdCarregaTabelas.Enabled = ablnModo
			cmdExecutar.Enabled = ablnModo
			cmdFechar.Enabled = ablnModo
			cmdExporta.Enabled = ablnModo
			cmdArquivo.Enabled = ablnModo
			txtArquivo.Enabled = ablnModo
			lvwDados.Enabled = ablnModo
		Catch
		End Try
	End Sub
	
	Private Sub MontaDataBases()
		' ----------------------------------------------------------------
		' Carrega todas as tabelas e colunas do BD para o TreeView.
		' Tag dos nós:
		'   String(0) - Não resolvido.
		' ----------------------------------------------------------------
		Dim strDB As String
		Dim strTB As String
		Dim strFD As String
		Dim rstRegistro As Object
		Dim strChave As String
        Dim itemX As Object
        Dim codigCAC As New entidadeConsultaAlteracoes
        Dim repositorioCAC As New repositorioConsultaAlteracoes

        Try

            lblLog.Text = " Aguarde carregando tabelas..."
            lblLog.Refresh()

            ' The repository receives the schema name through the entity's TABLE_SCHEMA. The
            ' result is held in an Object and read late-bound through Count and For Each, one
            ' element per table and column pair.
            codigCAC.TABLE_SCHEMA = vMySqlDataBase
            rstRegistro = repositorioCAC.Select_4(codigCAC)

            If rstRegistro.Count > 0 Then

                strDB = String.Empty

                For Each element As entidadeConsultaAlteracoes In rstRegistro
                    strTB = element.TABLE_NAME
                    strFD = element.COLUMN_NAME

                    ' strDB holds the last table name that got a node, so a new table node is
                    ' added only when the name changes. Rows must arrive grouped by table, or a
                    ' table seen again gets a second node with the same key.
                    If strTB <> String.Empty And strDB <> strTB Then
                        ' The key is "0", the schema in brackets, then the table. For schema loja
                        ' and table cliente it is "0[loja]cliente". A column's key appends its
                        ' name, for example "0[loja]clienteid".
                        strChave = CStr(0) & "[" & vMySqlDataBase & "]" & strTB
                        With tevTabelas.Nodes
                            .Add(strChave, strTB, "fechado")
                            .Item(.Count - 1).Collapse()
                            .Item(.Count - 1).Tag = CStr(0)
                        End With
                        strDB = strTB
                    End If
                    If strFD <> String.Empty Then
                        itemX = strChave & strFD
                        With tevTabelas.Nodes
                            ' Find searches the whole tree for the table key and takes the first
                            ' match, so a column always goes under the earliest node with that
                            ' key.
                            .Find(strChave, True)(0).Nodes.Add(itemX, strFD, "ponto")
                            ' .Item here indexes the top-level collection, so Collapse and Tag act
                            ' on the latest table node again, not on the column just added.
                            .Item(.Count - 1).Collapse()
                            .Item(.Count - 1).Tag = CStr(0)
                        End With
                    End If
                Next
            End If
            lblLog.Text = String.Empty
            lblLog.Refresh()
        Catch ex As Exception
            lblLog.Text = String.Empty
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
	
	''' <summary>
	''' Sends the text unchanged through the repository's Execute for statements that return no
	''' rows. Errors are shown here and not passed to cmdExecutar_Click.
	''' </summary>
	Private Sub ComandoExecuta(ByVal astrSql As String)
        Dim comandoBanco As New entidadeAtualizaBancoDados
        Dim repositorioBanco As New repositorioAtualizaBancoDados

        Try
            comandoBanco.QUERY_NAME = astrSql
            repositorioBanco.Execute(comandoBanco)
            ' The label shows fixed text; no row count is read from the repository.
            lblLog.Text = " Registros afetados "

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
	
	''' <summary>
	''' Runs a query through the repository's Consultar and copies the returned DataTable into
	''' lvwDados. Column 0 becomes the item text and later columns become subitems, which is the
	''' layout cmdExporta_Click relies on. sinContItem counts the rows shown.
	''' </summary>
	Private Sub ComandoConecta(ByVal astrSql As String)
		    Dim sinContItem As Integer

		    Dim itmItem As ListViewItem
		    Dim clmColuna As DataColumn
		    Dim rowLinha As DataRow

            Dim comandoBanco As New entidadeAtualizaBancoDados
            Dim repositorioBanco As New repositorioAtualizaBancoDados
            Dim tableAux As DataTable

        Try

            sinContItem = 0
            ' Blank or whitespace-only text skips the query, so the label reports 0 rows.
            If Len(Trim(astrSql)) > 0 Then
                lblLog.Text = "Aguarde Pesquisando..."
                lblLog.Refresh()
                comandoBanco.QUERY_NAME = astrSql

                tableAux = repositorioBanco.Consultar(comandoBanco)
                lvwDados.BeginUpdate()
                ' Headers are replaced only when the column count differs. After cmdExecutar_Click
                ' has cleared the grid the count is 0, so any result with columns rebuilds them
                ' from the DataTable names.
                If lvwDados.Columns.Count <> tableAux.Columns.Count Then
                    lvwDados.Columns.Clear()
                    For Each clmColuna In tableAux.Columns
                        lvwDados.Columns.Add(clmColuna.ColumnName)
                    Next
                End If

                lvwDados.Items.Clear()
                For Each rowLinha In tableAux.Rows
                    ' ToString turns a database null into an empty string, which the export writes
                    ' as a single space.
                    itmItem = New ListViewItem(rowLinha(0).ToString)
                    For indice As Integer = 1 To tableAux.Columns.Count - 1
                        itmItem.SubItems.Add(rowLinha(indice).ToString)
                    Next
                    lvwDados.Items.Add(itmItem)
                    sinContItem += 1
                Next
                ' HeaderSize runs after ColumnContent and sets the final widths. BeginUpdate and
                ' EndUpdate around the fill avoid repainting for every row.
                lvwDados.AutoResizeColumns(ColumnHeaderAutoResizeStyle.ColumnContent)
                lvwDados.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
                lvwDados.EndUpdate()
            End If

            ' This also runs after an empty query, and then reports the initial 0.
            lblLog.Text = " Encontrado: " & sinContItem & " registros."

        Catch ex As Exception
            lblLog.Text = String.Empty
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
End Class
