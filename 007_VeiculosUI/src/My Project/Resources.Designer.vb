' My.Resources of Veiculos.UI: the images of My Project/Resources.resx (blank placeholders).
Namespace My.Resources
    Friend Module Resources
        Private ReadOnly rm As New Global.System.Resources.ResourceManager("Veiculos.UI.Resources", GetType(Resources).Assembly)

        Private Function Imagem(ByVal nome As String) As Global.System.Drawing.Bitmap
            Return CType(rm.GetObject(nome), Global.System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property _22 As Global.System.Drawing.Bitmap = Imagem("22")
        Friend ReadOnly Property accept As Global.System.Drawing.Bitmap = Imagem("accept")
        Friend ReadOnly Property add As Global.System.Drawing.Bitmap = Imagem("add")
        Friend ReadOnly Property add1 As Global.System.Drawing.Bitmap = Imagem("add1")
        Friend ReadOnly Property add2 As Global.System.Drawing.Bitmap = Imagem("add2")
        Friend ReadOnly Property clock As Global.System.Drawing.Bitmap = Imagem("clock")
        Friend ReadOnly Property folder_remove As Global.System.Drawing.Bitmap = Imagem("folder_remove")
        Friend ReadOnly Property home As Global.System.Drawing.Bitmap = Imagem("home")
        Friend ReadOnly Property printer As Global.System.Drawing.Bitmap = Imagem("printer")
        Friend ReadOnly Property remove As Global.System.Drawing.Bitmap = Imagem("remove")
        Friend ReadOnly Property search As Global.System.Drawing.Bitmap = Imagem("search")
        Friend ReadOnly Property search1 As Global.System.Drawing.Bitmap = Imagem("search1")
    End Module
End Namespace
