Imports System.Xml

''' <summary>
''' Convierte el XML de un logo (respuestas GETLOGOS) en imagen: el texto del elemento raíz es la
''' imagen en Base64; su atributo opcional "Nombre" pasa al Tag como nombre de fichero.
''' </summary>
Public Class clsConversorImagen
    Public Shared Function XMLNodeToImage(ByVal xml As XmlDocument) As Image
        Dim img As Image
        Using ms As New IO.MemoryStream(Convert.FromBase64String(xml.DocumentElement.InnerText.Trim))
            Using imgLeida As Image = Image.FromStream(ms)
                img = New Bitmap(imgLeida)
            End Using
        End Using
        img.Tag = xml.DocumentElement.GetAttribute("Nombre")
        Return img
    End Function
End Class
