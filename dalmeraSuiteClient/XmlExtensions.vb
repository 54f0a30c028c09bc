Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Public Module XmlExtensions

    ''' <summary>
    ''' The object as XmlSerializer writes it, in UTF-8 without the XML declaration and without the xsi/xsd
    ''' namespace declarations, the root's namespace as the default one: the text that NSSuite sends.
    ''' </summary>
    <Extension()>
    Public Function ToXMLString(Of T)(objeto As T) As String
        Dim serializer As New XmlSerializer(objeto.GetType())
        Dim semPrefixos As New XmlSerializerNamespaces()
        Dim raiz = CType(Attribute.GetCustomAttribute(objeto.GetType(), GetType(XmlRootAttribute)), XmlRootAttribute)
        semPrefixos.Add("", If(raiz Is Nothing OrElse raiz.Namespace Is Nothing, "", raiz.Namespace))
        Dim config As New XmlWriterSettings With {.OmitXmlDeclaration = True, .Encoding = New UTF8Encoding(False)}
        Using memoria As New MemoryStream()
            Using escritor = XmlWriter.Create(memoria, config)
                serializer.Serialize(escritor, objeto, semPrefixos)
            End Using
            Return Encoding.UTF8.GetString(memoria.ToArray())
        End Using
    End Function

End Module
