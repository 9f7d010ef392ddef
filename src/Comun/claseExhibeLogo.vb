Namespace TelveNix
''' <summary>
''' The company logo shown in each form's PicLogo: the image file named by modLogoGrande.
''' </summary>
Public Class claseExhibeLogo
    Public clase_imgLogo As Image
    Public Sub clase_ExhibeLogo()
        clase_imgLogo = CargaImagen(modLogoGrande)
    End Sub
    Friend Shared Function CargaImagen(ByVal strArchivo As String) As Image
        If String.IsNullOrEmpty(strArchivo) Then Return Nothing
        strArchivo = strArchivo.Replace("\", IO.Path.DirectorySeparatorChar)
        If Not IO.File.Exists(strArchivo) Then Return Nothing
        Using img As Image = Image.FromFile(strArchivo)
            Return New Bitmap(img)
        End Using
    End Function
End Class
''' <summary>
''' The maker's small logo (modLogoChico) and the window icon made from modLogoSolo.
''' </summary>
Public Class claseLogoSierra
    Public clase_picLogo1c As Image
    Public clase_icon As Icon
    Public Sub clase_ExhibeLogo()
        clase_picLogo1c = claseExhibeLogo.CargaImagen(modLogoChico)
        Dim bmp As Bitmap = claseExhibeLogo.CargaImagen(modLogoSolo)
        If bmp IsNot Nothing Then clase_icon = Icon.FromHandle(New Bitmap(bmp, 32, 32).GetHicon())
    End Sub
End Class
End Namespace
