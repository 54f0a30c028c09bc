' Declares a share of the partial form class frmPrincipal, adding the designer's component
' container and three form-level fields that code in any part of the class can read and write.
Imports System.Data.SqlClient
Imports dalmera.BLL
Imports dalmera.BLL.Infraestrutura
Imports dalmera.BLL.Infraestrutura.Controle
Imports dalmera.BLL.Infraestrutura.Leitura
Imports dalmera.ENTIDADE
Imports dalmera.ENTIDADE.Negocio
Imports dalmera.Domain.Enum
Imports dalmera.UI.Validacao
Imports dalmera.BLL.Comercial.Leitura
Imports System.Threading
Imports dalmera.Util
Imports dalmera.UI.Desktop.Infraestrutura.Arquivos.ProcedimentosRadio
Imports GemBox.Spreadsheet
Imports System.Security.Permissions
Imports dalmera.BLL.RN
Imports dalmera.UI.Desktop.Infraestrutura.Suite

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Dim at class level makes this Private to frmPrincipal; it holds its type's default until
    ''' set.
    ''' </summary>
    Dim mensagemForm As EMensagemForm
    ''' <summary>
    ''' Both strings stay Nothing until assigned.
    ''' </summary>
    Dim mensagem As String
    Dim mensagemTecnica As String

End Class
