' Builds the NF3e invoice PDF next to its processed XML file. It pulls item, ANEEL, reading and
' configuration tables from BuscaDadosNF3e. It hands them, with the brand colour and an optional
' downloaded logo, to PdfNF3eGenerator. Any failure on that path surfaces as one exception that
' keeps the original as its inner exception. The module also holds a ListView column comparer,
' plain data structures and an enum.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Data
Imports dalmera.modelo.dados
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.regranegocio.dados
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Globalization.CultureInfo
Imports dalmera.SuiteClient
Imports System.Reflection
Imports dalmera.UI.Desktop.PdfNF3eGenerator

Partial Public Module moduleGlobal

    ''' <summary>
    ''' Gera o PDF DANFE3e a partir do XML processado (nfeProc) armazenado em disco.
    ''' </summary>
    Public Sub GerarPDFNF3e(ByVal numnf As String, ByVal anomes_fat As String, ByVal caminho_xml As String)
        ' Every exception raised inside is rewrapped below with a message saying the NF3e was
        ' authorized but the PDF failed, including the missing-XML check and logo download errors.
        Try
            Dim xmlPath As String = caminho_xml
            ' Default brand colour, kept unless the config row supplies a non-blank value.
            Dim logomarca As String = "#0072BC"
            ' Always passed empty to the generator here.
            Dim mailCliente As String = ""
            Dim logotipo() As Byte = Nothing

            If Not System.IO.File.Exists(xmlPath) Then
                Throw New IO.FileNotFoundException("XML processado da NF3e não localizado.", xmlPath)
            End If

            Dim pdfPath As String = IO.Path.ChangeExtension(xmlPath, ".pdf")

            Dim dtNF As DataTable = BuscaDadosNF3e("itens", numnf, anomes_fat, "nf", "")
            Dim dtAneel As DataTable = BuscaDadosNF3e("aneel", numnf, anomes_fat, "nf", "")
            Dim dtLeituras As DataTable = BuscaDadosNF3e("leituras", numnf, anomes_fat, "nf", "")

            Dim dtConfig As DataTable = BuscaDadosNF3e("config", numnf, anomes_fat, "nf", "")
            ' Only the first config row is read; with no rows the default colour and no logo are
            ' used.
            If dtConfig.Rows.Count > 0 Then
                Dim rowConfig As DataRow = dtConfig.Rows(0)
                If Not IsDBNull(rowConfig("valor")) Then
                    Dim valorLogomarca As String = rowConfig("valor").ToString().Trim()
                    If valorLogomarca <> "" Then
                        logomarca = valorLogomarca
                    End If
                End If
                If Not IsDBNull(rowConfig("logotipo")) Then
                    ' The logotipo column is treated as a URL and its bytes are fetched
                    ' synchronously, so an unreachable address fails the whole PDF generation.
                    logotipo = ObterLogoURL(CStr(rowConfig("logotipo")))
                End If
            End If

            Dim gerador As New PdfNF3eGenerator()
            Dim sucesso As Boolean = gerador.GerarPdf(xmlPath, pdfPath, logomarca, mailCliente, dtNF, dtAneel, dtLeituras, logotipo)
            ' Success needs both a True result and the file on disk; either alone is not enough.
            If Not sucesso OrElse Not System.IO.File.Exists(pdfPath) Then
                Throw New Exception("Não foi possível gerar o PDF da NF3e: " & numnf)
            End If
        Catch ex As Exception
            Throw New Exception("NF3e autorizada, mas ocorreu um erro ao gerar o PDF: " & ex.Message, ex)
        End Try
    End Sub

    Private Function ObterLogoURL(ByVal url As String) As Byte()
        ' The WebClient is disposed after the download, and download errors propagate to the
        ' caller.
        Using cliente As New System.Net.WebClient()
            Return cliente.DownloadData(url)
        End Using
    End Function

    Public Class ListViewItemComparer : Implements IComparer

        ''' <summary>
        ''' Index of the subitem compared; 0 is the item's own text.
        ''' </summary>
        Private col As Integer
        ''' <summary>
        ''' Any value other than Descending sorts ascending, including None.
        ''' </summary>
        Private ordem As System.Windows.Forms.SortOrder = System.Windows.Forms.SortOrder.Ascending

        Public Sub New()
            col = 0
        End Sub

        Public Sub New(ByVal column As Integer, Optional ByVal order As System.Windows.Forms.SortOrder = System.Windows.Forms.SortOrder.Ascending)
            col = column
            ordem = order
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
           Implements System.Collections.IComparer.Compare
            ' This is a text comparison that depends on culture and case, so "10" sorts before
            ' "9". It throws if the column index is beyond an item's subitems. Descending turns
            ' the result round.
            Return String.Compare(CType(x, ListViewItem) _
                   .SubItems(col).Text, CType(y, ListViewItem). _
                   SubItems(col).Text) * If(ordem = System.Windows.Forms.SortOrder.Descending, -1, 1)
        End Function
    End Class

    Public Structure DadosUsuario
        Public ID As Integer
        Public LOGIN As String
        Public SENHA As String
        Public NOME As String
        Public TIPOACESSO As String
        Public PERFIL_MENU As Integer
    End Structure

    ''' <summary>
    ''' Fields follow the order of the Win32 PROCESS_INFORMATION structure, with handles and IDs
    ''' held as 32-bit Integers.
    ''' </summary>
    Public Structure PROCESS_INFORMATION
        Public hProcess As Integer
        Public hThread As Integer
        Public dwProcessID As Integer
        Public dwThreadID As Integer
    End Structure

    ''' <summary>
    ''' Fields follow the order of the Win32 STARTUPINFO structure; cb is where the structure's byte
    ''' size goes, and the handle fields are 32-bit Integers.
    ''' </summary>
    Public Structure STARTUPINFO
        Public cb As Integer
        Public lpReserved As String
        Public lpDesktop As String
        Public lpTitle As String
        Public dwX As Integer
        Public dwY As Integer
        Public dwXSize As Integer
        Public dwYSize As Integer
        Public dwXCountChars As Integer
        Public dwYCountChars As Integer
        Public dwFillAttribute As Integer
        Public dwFlags As Integer
        Public wShowWindow As Short
        Public cbReserved2 As Short
        Public lpReserved2 As Integer
        Public hStdInput As Integer
        Public hStdOutput As Integer
        Public hStdError As Integer
    End Structure

    ''' <summary>
    ''' Values are set explicitly, so 0 and 1 stay stable when stored or compared as numbers.
    ''' </summary>
    Public Enum TipoUpdate As Integer
        Internet = 0
        RedeLocal = 1
    End Enum

    ''' <summary>
    ''' Each member is a separate array, and nothing here keeps their lengths in step, so callers
    ''' must index them consistently themselves.
    ''' </summary>
    Public Structure lanranoCadConsumidorCamposLeituras
        Public NOMECAMPO() As String
        Public TIPO() As String
        Public PRECISAO() As Short
        Public HABILITADO() As Boolean
        Public VALOR() As String
    End Structure

    Public Structure lanranoCadConsumidorCamposParametros
        Public NOMECAMPO() As String
        Public TIPO() As String
        Public VALOR() As Boolean
    End Structure

End Module
