' Looks up a consumer unit from zone, book and account fields, then loads that unit's photos for
' the open month or a chosen backup month and shows them as clickable thumbnails. Leaving the
' month picker runs VerificaZLC, which fills TXTUNID, and cmdBusca_Click needs that ID to query
' the photos. cmdBusca_Click sets total and hands the result to MontaGaleria, which rebuilds the
' shared imagens and miniaturas lists. Each thumbnail's Tag holds its index into imagens, which
' Miniaturas_Click uses to show a scaled copy. The save button writes whatever the main picture
' control currently shows.
Option Strict Off
Option Explicit On
Partial Public Class frmGaleriaFotosAnteriores
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Full-size images in the order the query returned them; a thumbnail's Tag is its index here,
    ''' so the two lists must be rebuilt together.
    ''' </summary>
    Dim imagens As List(Of Image)
    ''' <summary>
    ''' Keeps the thumbnails created by the last MontaGaleria call so the next call can dispose them
    ''' and their images.
    ''' </summary>
    Dim miniaturas As List(Of PictureBox)
    ''' <summary>
    ''' Set by cmdBusca_Click before MontaGaleria runs and used only for the "n/total" label text.
    ''' </summary>
    Dim total As Integer

    ''' <summary>
    ''' Scales the clicked image to the display control's width, keeping its aspect ratio. For
    ''' example, a 400-wide control and a 1600x1200 image give percentual = 400*100/1600 - 0.5 =
    ''' 24.5, so the shown copy is CInt(392.0) x CInt(294.0) = 392x294.
    ''' </summary>
    Private Sub Miniaturas_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Recupera a miniatura que foi clicada
        Dim miniatura As PictureBox = CType(sender, PictureBox)
        ' Pega o índice da imagem que foi clicada
        Dim indice As Integer = CInt(miniatura.Tag)
        ' Cria a variável que vai ter as proporções da imagem original
        Dim larguraOriginal As Integer = imagens(indice).Width
        Dim alturaOriginal As Integer = imagens(indice).Height
        ' Controle da largura
        Dim larguraControle As Integer = imgControlFoto.Width
        ' Calcula a proporção do controle em relação a imagem
        Dim percentual As Double = larguraControle * 100 / larguraOriginal - 0.5
        ' Redimensiona a Largura
        larguraOriginal = CInt(larguraOriginal * percentual / 100)
        ' Redimensiona a Altura
        alturaOriginal = CInt(alturaOriginal * percentual / 100)
        ' Monta na imagem no Control
        Dim imagemAnterior As Image = imgControlFoto.Image
        ' GetThumbnailImage returns a new image, so the old one is held in imagemAnterior and
        ' disposed only after the control stops pointing at it.
        imgControlFoto.Image = imagens(indice).GetThumbnailImage(larguraOriginal, alturaOriginal, Nothing, IntPtr.Zero)
        If imagemAnterior IsNot Nothing Then imagemAnterior.Dispose()
        ' The index is zero-based, so the first photo reads "Foto: 1/10"; cmdIMGSalvar_Click
        ' reuses this text in the file name.
        lblFoto.Text = "Foto: " & CStr(indice + 1) & "/" & total.ToString
    End Sub

    ''' <summary>
    ''' Mirrors the scroll bar's new position onto the thumbnail panel's vertical scroll.
    ''' </summary>
    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)
        pnl_miniaturas.VerticalScroll.Value = e.NewValue
    End Sub

    ''' <summary>
    ''' Rebuilds the gallery from scratch: decodes every photo, disposes the previous thumbnails,
    ''' then creates one square thumbnail per image in the same order.
    ''' </summary>
    Private Sub MontaGaleria(ByVal entidadeFotoEvidencia As List(Of ENTIDADE.entidadeAgenciaVirtualFoto))
        ' Inicializa a lista de imagens
        imagens = New List(Of Image)

        ' Faz a coleta do lixo para que as imagens modificadas e sem uso sejam eliminadas da memória
        GC.Collect()
        ' Forcing a collection here lets finalizers release images dropped by the previous gallery
        ' before new ones are decoded.
        GC.WaitForPendingFinalizers()

        'Converter o Byte em Imagem e passar para o List de Imagens
        Dim converte As New ImageConverter
        ' ImageConverter.ConvertFrom turns each item's Base64 value into an Image; with Option
        ' Strict Off the returned Object is added without a cast.
        For Each item As ENTIDADE.entidadeAgenciaVirtualFoto In entidadeFotoEvidencia
            imagens.Add(converte.ConvertFrom(item.Base64))
            ' This runs once per photo and makes one repository query each time, so txtocorr ends
            ' up showing the occurrence description of the last item.
            txtocorr.Text = sRetornaOcorrencia(CStr(item.Ocorrenc))
        Next

        ' Inicializa a lista de miniaturas
        If miniaturas IsNot Nothing Then
            ' Each old thumbnail owns its thumbnail image, so both the image and the PictureBox
            ' are disposed before the panel is cleared.
            For Each miniaturaAnterior As PictureBox In miniaturas
                If miniaturaAnterior.Image IsNot Nothing Then miniaturaAnterior.Image.Dispose()
                miniaturaAnterior.Dispose()
            Next
        End If
        ' A fresh list is needed because the disposed boxes must not be disposed again on the next
        ' rebuild.
        miniaturas = New List(Of PictureBox)
        ' Limpa o controle que armazena as miniaturas
        pnl_miniaturas.Controls.Clear()

        ' Faz a coleta do lixo para que as imagens modificadas e sem uso sejam eliminadas da memória
        GC.Collect()
        ' A second collection lets the thumbnails disposed just above be reclaimed before new ones
        ' are created.
        GC.WaitForPendingFinalizers()

        ' Adiciona as miniaturas
        For i As Integer = 0 To imagens.Count - 1
            ' Largura e altuta da imagem
            Dim largura As Integer = pnl_miniaturas.Width - CInt(8 * 1)
            ' Recuperar a imagem
            Dim imagem As Image = imagens(i).GetThumbnailImage(largura, largura, Nothing, IntPtr.Zero)
            ' Declara a nova PictureBox
            Dim miniatura As New PictureBox
            ' The thumbnail is square and is as wide as the panel minus 8: a 120-wide panel gives
            ' 112x112. GetThumbnailImage stretches the image to that square, and Zoom mode then
            ' fits it into the box.
            miniatura.Image = imagem
            miniatura.Width = largura
            miniatura.Height = largura
            miniatura.SizeMode = PictureBoxSizeMode.Zoom
            ' Guarda o índice da imagem no atributo Tag
            miniatura.Tag = i
            ' Adiciona a ação de mostrar a imagem
            AddHandler miniatura.Click, AddressOf Miniaturas_Click
            ' Adiciona ao controle Flow
            pnl_miniaturas.Controls.Add(miniatura)
            ' Adiciona a lista de miniaturas
            miniaturas.Add(miniatura)
        Next
    End Sub

    ''' <summary>
    ''' Selecting all text on entry lets a new value replace the old one; the book and account
    ''' fields do the same.
    ''' </summary>
    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try

            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excep As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub txtZona_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try

            With txtZona
                ' Pads the zone to three digits: empty becomes "000" and "7" becomes "007".
                ' Non-numeric text makes Convert.ToInt64 throw, the error box is shown, and the
                ' text is left as typed.
                .Text = Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "000")
                .Refresh()
            End With
        Catch excep As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try

            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excep As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub txtLivro_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try

            With txtLivro
                ' Pads the book to two digits: "5" becomes "05" and empty becomes "00".
                .Text = Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "00")
                .Refresh()
            End With
        Catch excep As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try

            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch excep As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub txtConta_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try

            With txtConta
                ' Pads the account to six digits: "123" becomes "000123".
                .Text = Format(Convert.ToInt64(IIf(String.IsNullOrEmpty(.Text), "0", .Text)), "000000")
                .Refresh()
            End With

            ' Moving focus to the month picker leads to its Leave handler, which runs the unit
            ' lookup.
            dtMes.Focus()

        Catch excep As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Enter (13) is passed to TabEnter and Escape (27) closes the form through the cancel handler.
    ''' If KeyAscii is 0 afterwards, the key is marked handled so the form does not process it
    ''' further.
    ''' </summary>
    Private Sub frmGaleriaFotosAnteriores_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii = 27 Then
                cmdCancelar_Click(cmdCancelar, New System.EventArgs())
            End If

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excep As Exception

            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Searches photos for the unit ID in TXTUNID, which VerificaZLC fills. It does nothing when
    ''' that field is empty.
    ''' </summary>
    Private Sub cmdBusca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBusca.Click
        Dim DTServicoFoto As New BLL.Repositorio.repositorioLeituraMensalFoto
        Dim DTLeituraMensal As New ENTIDADE.entidadeLeitmensal

        Dim vMR As Object
        Dim mesA_ As String
        Dim mesX_ As String
        Try
            ' Only the panel's control collection is cleared here; the thumbnail objects stay in
            ' miniaturas until MontaGaleria disposes them.
            pnl_miniaturas.Controls.Clear()
            If TXTUNID.Text <> "" Then
                If chk_mesAberto.Checked = True Then
                    mesA_ = ""
                Else
                    ' For a closed month, the suffix is "_bkp" plus the two-digit month and
                    ' two-digit year ("MMyy"), followed by a trailing space. mesX_ uses the same
                    ' pattern without the leading underscore.
                    mesA_ = "_bkp" & Format(dtMes.Value, "MMyy") & " "
                    mesX_ = "bkp" & Format(dtMes.Value, "MMyy") & " "
                End If

                ' vMR is declared As Object, so Count and the list passed to MontaGaleria are
                ' resolved late-bound at run time.
                vMR = DTServicoFoto.Select_Fotos_UC(TXTUNID.Text, mesA_, mesX_)

                If vMR.count <> 0 Then
                    ' total must be set before the gallery is built because Miniaturas_Click reads
                    ' it for the label.
                    total = vMR.count
                    MontaGaleria(vMR)
                Else
                    MessageBox.Show("Nao existe evidências para essa UC ", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    txtZona.Focus()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBusca_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Fechar a Rotina
    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Fills the unit name and TXTUNID from the zone, book and account, or clears both when no row
    ''' matches. The query runs when none of the three fields holds its all-nines value, or when all
    ''' three are non-empty. The returned flag is never set to True.
    ''' </summary>
    Private Function VerificaZLC() As Boolean
        Dim result1 As Object
        Dim entUCF As New ENTIDADE.entidadeUCFaturamento
        Dim dtUCF As New BLL.Repositorio.repositorioUCFaturamento
        Dim isDuplicidade As Boolean
        Try
            isDuplicidade = False
            If ((txtZona.Text <> "999") And (txtLivro.Text <> "99") And (txtConta.Text <> "999999")) Or ((txtZona.Text <> "") And (txtLivro.Text <> "") And (txtConta.Text <> "")) Then
                entUCF.ZONA = CStr(txtZona.Text)
                entUCF.LIVRO = CStr(txtLivro.Text)
                entUCF.CONTA = CStr(txtConta.Text)
                ' Only the first row of the result is used, for both the name and the ID.
                result1 = dtUCF.Select_4(CType(entUCF, ENTIDADE.entidadeUCFaturamento))
                If result1.Count > 0 Then
                    txtNomeUC.Text = result1.Item(0).NOME
                    TXTUNID.Text = result1.Item(0).ID
                Else
                    txtNomeUC.Text = ""
                    TXTUNID.Text = ""
                End If
            End If
            Return isDuplicidade
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerificaZLC" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub frmGaleriaFotosAnteriores_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The custom format takes effect only when the picker's Format is Custom.
        dtMes.CustomFormat = "dd/MM/yyyy"
    End Sub

    ''' <summary>
    ''' Leaving the month picker runs the lookup, then moves focus to the search button. Tabbing
    ''' from the account field therefore fills the unit ID before a search.
    ''' </summary>
    Private Sub dtMes_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtMes.Leave
        VerificaZLC()
        cmdBusca.Focus()
    End Sub
    ''' <summary>
    ''' Returns the description stored for an occurrence code, or an empty string. A code that does
    ''' not parse as Long returns immediately without a query, so only a parsed number is
    ''' concatenated into the SQL text.
    ''' </summary>
    Private Function sRetornaOcorrencia(ByVal iTipoOcorrencia As String)
        Dim entAtualizaBancoDados As New ENTIDADE.entidadeAtualizaBancoDados
        Dim RepositorioAtualizaBancoDados As New BLL.Repositorio.repositorioAtualizaBancoDados
        Try

            Dim result As DataTable
            Dim sQuery As String
            Dim iTexto As String = ""
            Dim codOcorrencia As Long
            sQuery = ""
            If Not Long.TryParse(iTipoOcorrencia, codOcorrencia) Then
                Return iTexto
            End If
            sQuery = sQuery & "SELECT * FROM ocorrencias WHERE cod = " & codOcorrencia
            entAtualizaBancoDados.QUERY_NAME = sQuery
            result = RepositorioAtualizaBancoDados.Consultar(entAtualizaBancoDados)
            If result.Rows.Count > 0 Then
                For Each item As DataRow In result.Rows
                    ' If several rows match, the last one wins, and a DBNull description becomes
                    ' an empty string.
                    iTexto = IIf(IsDBNull(item("descricao")), "", item("descricao"))
                Next
            End If
            Return iTexto
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sRetornaOcorrencia" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Saves the image currently shown in imgControlFoto, which is the scaled copy rather than the
    ''' original in imagens.
    ''' </summary>
    Private Sub cmdIMGSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIMGSalvar.Click
        Try
            Dim imgSalvar As Image = imgControlFoto.Image

            If TXTUNID.Text <> "" Then
                Dim ZONAX As String = txtZona.Text
                Dim LIVROX As String = txtLivro.Text
                Dim ELSAZA As String = txtConta.Text
                Dim DTGERACAO As String = Format(dtMes.Value, "MM-yyyy")
                ' The label "Foto: 3/10" becomes "Foto_ 3_de_10", which gives a name such as
                ' "007_05_000123_<MM-yyyy>_Foto_ 3_de_10".
                Dim ocorrenc As String = lblFoto.Text.Replace(":", "_").Replace("/", "_de_")

                Dim uc As String = ZONAX & "_" & LIVROX & "_" & ELSAZA & "_" & DTGERACAO & "_" & ocorrenc

                SaveDF.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.CommonPictures)
                SaveDF.Filter = "JPEG|*.jpeg"
                SaveDF.FileName = uc
                ' Cancelling the dialog leaves without writing anything.
                If SaveDF.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                imgSalvar.Save(SaveDF.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
            Else
                MessageBox.Show("Nao existe evidências para essa UC ", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtZona.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBusca_Click" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
