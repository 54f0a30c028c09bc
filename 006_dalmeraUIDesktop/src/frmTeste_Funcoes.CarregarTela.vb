' Lets the user pick an image for the logo picture box and store it in the database.
' Double-clicking the logo opens a file dialog, and its FileOk handler loads the chosen file into
' the box. The save button turns that image into a hex literal and writes it into the logotipo
' column of every empresa row whose codigo is in the typed list.
Imports System.IO
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Public Class frmTeste_Funcoes
    Inherits System.Windows.Forms.Form

    Private objAtualizaBancoDados As New entidadeAtualizaBancoDados
    Private repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
    Private tabela_nf As String = "nftransicao"

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "FUNCOES AO CARREGAR TELA"

    Private Sub frmTeste_Funcoes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        grpImportarTarifaSocial.Enabled = True
    End Sub

#End Region

    Private Sub logoBanco_DoubleClick(sender As Object, e As EventArgs) Handles logoBanco.DoubleClick
        ' The chosen file is loaded in Ofd_Imagens_FileOk, not here, so the dialog's return value
        ' is not checked.
        With Ofd_Imagens
            .FileName = ""
            .DefaultExt = ".png"
            .Filter = "PNG|*.png|JPEG|*.jpg|BMP|*.bmp"
            .Multiselect = False
            .Title = "Selecione uma imagem"
            .ShowDialog()
        End With

    End Sub

    Private Sub Ofd_Imagens_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Ofd_Imagens.FileOk
        ' The old image is disposed only after the new one is assigned, so the box never shows a
        ' disposed image.
        Dim imagemAnterior As Image = logoBanco.Image
        logoBanco.Image = Image.FromFile(Ofd_Imagens.FileName)
        If imagemAnterior IsNot Nothing Then imagemAnterior.Dispose()
    End Sub

    Private Sub btnSalvaLogoBanco_Click(sender As Object, e As EventArgs) Handles btnSalvaLogoBanco.Click
        ' These locals hide the form fields of the same names inside this method.
        Dim objAtualizaBancoDados As New entidadeAtualizaBancoDados
        Dim repositorioAtualizaBancoDados As New repositorioAtualizaBancoDados
        Dim queryAtualizaBancoDados As String = ""

        If logoBanco.Image Is Nothing Then
            Exit Sub
        End If

        Dim ms As New System.IO.MemoryStream
        ' RawFormat keeps the encoding of the file that was loaded, such as PNG or JPEG.
        logoBanco.Image.Save(ms, logoBanco.Image.RawFormat)
        Dim byteImage As Byte() = ms.ToArray()
        ' Bytes 0x89,0x50 give "89-50", then "8950", which the query uses as the literal X'8950'.
        Dim imageHex As String = BitConverter.ToString(byteImage).Replace("-", "")
        Dim codigoBanco As String = txtIdBanco.Text.Trim

        ' This accepts "7" or "7, 12". An empty or malformed list exits without saving, so only
        ' digits, commas and spaces reach the IN clause.
        If Not System.Text.RegularExpressions.Regex.IsMatch(codigoBanco, "^\d+(\s*,\s*\d+)*$") Then
            Exit Sub
        End If

        queryAtualizaBancoDados = String.Format("UPDATE `empresa` SET `logotipo` = X'{0}' WHERE `codigo` IN ({1});", imageHex, codigoBanco)

        objAtualizaBancoDados.QUERY_NAME = queryAtualizaBancoDados
        repositorioAtualizaBancoDados.Execute2(objAtualizaBancoDados)

    End Sub

    Private Sub btnReavisos_Click(sender As Object, e As EventArgs) Handles btnReavisos.Click

        lPrint("rptReavisoPritavex")

    End Sub

End Class
