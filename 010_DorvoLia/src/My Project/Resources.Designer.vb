' My.Resources of DorvoLia: the images of My Project/Resources.resx (blank placeholders).
Namespace My.Resources
    Friend Module Resources
        Private ReadOnly rm As New Global.System.Resources.ResourceManager("DorvoLia.Resources", GetType(Resources).Assembly)

        Private Function Imagem(ByVal nome As String) As Global.System.Drawing.Bitmap
            Return CType(rm.GetObject(nome), Global.System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property Impressora32x32 As Global.System.Drawing.Bitmap = Imagem("Impressora32x32")
        Friend ReadOnly Property accept As Global.System.Drawing.Bitmap = Imagem("accept")
        Friend ReadOnly Property add As Global.System.Drawing.Bitmap = Imagem("add")
        Friend ReadOnly Property add1 As Global.System.Drawing.Bitmap = Imagem("add1")
        Friend ReadOnly Property home As Global.System.Drawing.Bitmap = Imagem("home")
        Friend ReadOnly Property remove As Global.System.Drawing.Bitmap = Imagem("remove")
        Friend ReadOnly Property search As Global.System.Drawing.Bitmap = Imagem("search")
        Friend ReadOnly Property search1 As Global.System.Drawing.Bitmap = Imagem("search1")
        Friend ReadOnly Property seta_anterior32x32 As Global.System.Drawing.Bitmap = Imagem("seta_anterior32x32")
        Friend ReadOnly Property seta_primeiro32x32 As Global.System.Drawing.Bitmap = Imagem("seta_primeiro32x32")
        Friend ReadOnly Property seta_proximo32x32 As Global.System.Drawing.Bitmap = Imagem("seta_proximo32x32")
        Friend ReadOnly Property seta_ultimo32x32 As Global.System.Drawing.Bitmap = Imagem("seta_ultimo32x32")
        Friend ReadOnly Property start32x32 As Global.System.Drawing.Bitmap = Imagem("start32x32")
    End Module
End Namespace
