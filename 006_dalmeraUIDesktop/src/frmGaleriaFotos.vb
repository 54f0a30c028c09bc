' Builds a photo gallery: the constructor converts each entity's Base64 value into an Image and
' adds a clickable 50x50 thumbnail per image to pnl_miniaturas. Clicking a thumbnail shows a
' 300x400 copy in imgControlFoto, and the Disposed handler frees the originals and the shown copy.
Imports System.Drawing

Public Class frmGaleriaFotos

    ''' <summary>
    ''' Full-size images in input order; each thumbnail's Tag is an index into this list.
    ''' </summary>
    Private imagens As List(Of Image)
    Private miniaturas As List(Of PictureBox)

    Public Sub New(entidadeFotoEvidencia As List(Of ENTIDADE.entidadeAgenciaVirtualFoto))

        InitializeComponent()

        imagens = New List(Of Image)
        AddHandler Me.Disposed, AddressOf frmGaleriaFotos_Disposed

        GC.Collect()
        GC.WaitForPendingFinalizers()
        Dim converter As New ImageConverter()
        For Each entidade As Object In entidadeFotoEvidencia
            imagens.Add(converter.ConvertFrom(entidade.Base64))
        Next

        miniaturas = New List(Of PictureBox)

        GC.Collect()
        GC.WaitForPendingFinalizers()

        For i = 0 To imagens.Count - 1
            Dim small = imagens(i).GetThumbnailImage(50, 50, Nothing, IntPtr.Zero)
            Dim pb As New PictureBox()
            pb.Image = small
            pb.Width = 50
            pb.Height = 50
            pb.SizeMode = PictureBoxSizeMode.Zoom
            ' Stores the index, so the third thumbnail has Tag 2 and Miniaturas_Click shows
            ' imagens(2).
            pb.Tag = i
            AddHandler pb.Click, AddressOf Miniaturas_Click
            pnl_miniaturas.Controls.Add(pb)
            miniaturas.Add(pb)
        Next

    End Sub

    Private Sub Miniaturas_Click(sender As Object, e As EventArgs)

        Dim pb = CType(sender, PictureBox)
        Dim indice = CInt(pb.Tag)

        Dim anterior = imgControlFoto.Image
        imgControlFoto.Image = imagens(indice).GetThumbnailImage(300, 400, Nothing, IntPtr.Zero)
        ' The old copy is disposed only after the new one is assigned, so the control never holds
        ' a disposed image.
        If anterior IsNot Nothing Then anterior.Dispose()

    End Sub

    Private Sub frmGaleriaFotos_Disposed(sender As Object, e As EventArgs)
        If imgControlFoto.Image IsNot Nothing Then imgControlFoto.Image.Dispose()
        For Each img In imagens
            img.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Copies the scrollbar's new position onto the thumbnail panel's vertical scroll.
    ''' </summary>
    Private Sub VScrollBar1_Scroll(sender As Object, e As ScrollEventArgs)
        pnl_miniaturas.VerticalScroll.Value = e.NewValue

    End Sub

End Class
