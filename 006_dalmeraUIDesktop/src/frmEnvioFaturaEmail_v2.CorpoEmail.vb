' Builds the HTML body of the invoice notification e-mail for one row of the invoice grid, as part
' of the partial form class. RetornaCorpoEmail first concatenates a fixed HTML template with
' embedded CSS and brace-delimited placeholders. It then replaces each placeholder with either a
' value read from the given row's cells or a text fetched from GetConfigEmail by key. The due-date
' sentence comes from MontaTextoVencimento, which receives the same Vencimento text shown in the
' summary box. The method keeps no state between calls, so each call returns a complete document
' for the row it was given.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Outlook
Imports Microsoft.SqlServer.Server
Imports dalmera.BLL.uteis
Imports dalmera.Domain.Entidades.Fatura
Imports Microsoft.Graph
Imports Microsoft.Graph.Models
Imports MailKit.Net.Smtp
Imports MimeKit
Imports dalmera.Domain
Imports dalmera.Desktop.App
Imports System.Web


Partial Public Class frmEnvioFaturaEmail_v2
    Inherits Form

    ''' <summary>
    ''' Método para retornar o corpo do email de acordo com a grade de faturas
    ''' </summary>
    ''' <param name="linhaGrid">DataGridViewRow</param>
    ''' <returns>String</returns>
    Private Function RetornaCorpoEmail(ByVal linhaGrid As DataGridViewRow) As String

        ' Declared as Object, so every concatenation and Replace below is late-bound, which
        ' compiles only with Option Strict Off. The result is converted to String when returned.
        Dim corpo_email As Object = ""

        ' The template is assembled line by line with vbNewLine after each piece. Tokens such as
        ' {consumidor} are plain text at this point and are only filled in by the Replace calls
        ' after the template is complete.
        corpo_email = corpo_email & " <!DOCTYPE html> " & vbNewLine
        corpo_email = corpo_email & " <html lang=""pt-br""> " & vbNewLine

        corpo_email = corpo_email & " <head> " & vbNewLine
        corpo_email = corpo_email & "     <meta charset=""UTF-8""> " & vbNewLine
        corpo_email = corpo_email & "     <meta name=""viewport"" content=""width=device-width, initial-scale=1.0""> " & vbNewLine
        corpo_email = corpo_email & "     <title>Exemplo de Divs</title> " & vbNewLine
        ' Styles live in a head style block rather than inline on each element, so they apply only
        ' where the receiving mail client honours embedded CSS.
        corpo_email = corpo_email & "     <style> " & vbNewLine
        corpo_email = corpo_email & "         /* Estilos CSS para a div container */ " & vbNewLine
        corpo_email = corpo_email & "         .container { " & vbNewLine
        corpo_email = corpo_email & "             background-color: white; " & vbNewLine
        corpo_email = corpo_email & "             width: 80%; " & vbNewLine
        corpo_email = corpo_email & "             margin: 0 auto; " & vbNewLine
        corpo_email = corpo_email & "             font-family: 'Segoe UI', Arial, sans-serif; " & vbNewLine
        corpo_email = corpo_email & "             font-size: 13px; " & vbNewLine
        corpo_email = corpo_email & "             font-style: normal;  " & vbNewLine
        corpo_email = corpo_email & "             font-weight: normal; " & vbNewLine
        corpo_email = corpo_email & " 			letter-spacing:1px; " & vbNewLine
        corpo_email = corpo_email & " 			line-height:130%; " & vbNewLine
        corpo_email = corpo_email & "         } " & vbNewLine
        corpo_email = corpo_email & "         /* Estilos CSS para a div header */ " & vbNewLine
        corpo_email = corpo_email & "         .header { " & vbNewLine
        ' The placeholder follows the literal "rgba", so the configured light colour must be only
        ' the parenthesised part. For example, "(0, 90, 160, 1)" yields "rgba(0, 90, 160, 1)". The
        ' same rule holds for the footer and the h2 title colour below.
        corpo_email = corpo_email & "             background-color: rgba{cor_clara}; " & vbNewLine
        corpo_email = corpo_email & "             color: white; " & vbNewLine
        corpo_email = corpo_email & "             text-align: left; " & vbNewLine
        corpo_email = corpo_email & "             padding: 10px; /* Padding igual a 10px */ " & vbNewLine
        corpo_email = corpo_email & "             height: 130px; /* Altura do header */ " & vbNewLine
        corpo_email = corpo_email & "             max-width: 600px; /* Largura máxima */ " & vbNewLine
        corpo_email = corpo_email & "             margin: 0 auto; /* Centraliza horizontalmente */ " & vbNewLine
        corpo_email = corpo_email & "         } " & vbNewLine
        corpo_email = corpo_email & "         /* Estilos CSS para a div body */ " & vbNewLine
        corpo_email = corpo_email & "         .body { " & vbNewLine
        corpo_email = corpo_email & "             background-color: white; " & vbNewLine
        corpo_email = corpo_email & "             padding: 10px; " & vbNewLine
        ' 598px plus the 1px left and right borders gives 600px. This matches the max-width of the
        ' header and footer, so the three blocks line up.
        corpo_email = corpo_email & "             max-width: 598px; " & vbNewLine
        corpo_email = corpo_email & "             margin: 0 auto; " & vbNewLine
        corpo_email = corpo_email & "             border-left: 1px solid rgba(0, 0, 0, 0.1); " & vbNewLine
        corpo_email = corpo_email & "             border-right: 1px solid rgba(0, 0, 0, 0.1); " & vbNewLine
        corpo_email = corpo_email & "         } " & vbNewLine
        corpo_email = corpo_email & "         /* Estilos CSS para a div footer */ " & vbNewLine
        corpo_email = corpo_email & "         .footer { " & vbNewLine
        corpo_email = corpo_email & "             background-color: rgba{cor_clara}; " & vbNewLine
        corpo_email = corpo_email & "             color: white; " & vbNewLine
        corpo_email = corpo_email & "             text-align: left; " & vbNewLine
        corpo_email = corpo_email & "             padding: 10px; " & vbNewLine
        corpo_email = corpo_email & "             max-width: 600px; " & vbNewLine
        corpo_email = corpo_email & "             margin: 0 auto; " & vbNewLine
        corpo_email = corpo_email & "         } " & vbNewLine
        corpo_email = corpo_email & "         /* Estilos CSS para a logotipo */ " & vbNewLine
        corpo_email = corpo_email & "         .logo { " & vbNewLine
        corpo_email = corpo_email & "             height: 130px; " & vbNewLine
        corpo_email = corpo_email & "             display: flex; " & vbNewLine
        corpo_email = corpo_email & "             align-items: center; " & vbNewLine
        corpo_email = corpo_email & "             justify-content: center; " & vbNewLine
        corpo_email = corpo_email & "         } " & vbNewLine
        corpo_email = corpo_email & "         .logo img { " & vbNewLine
        corpo_email = corpo_email & "             max-height: 100%; /* Ajusta a altura da imagem para 100% da div pai */ " & vbNewLine
        corpo_email = corpo_email & "             width: auto; /* Garante que a largura seja ajustada automaticamente para manter a proporção */ " & vbNewLine
        corpo_email = corpo_email & "         } " & vbNewLine
        corpo_email = corpo_email & "         /* Estilos CSS para as divs do corpo */ " & vbNewLine
        corpo_email = corpo_email & "         .body-title h2 { " & vbNewLine
        corpo_email = corpo_email & "             color: rgba{cor_clara}; /* Cor do texto igual à do header */ " & vbNewLine
        corpo_email = corpo_email & "             padding: 10px 0 10px 20px; /* Padding com mais espaço à esquerda */ " & vbNewLine
        corpo_email = corpo_email & "             margin-bottom: 10px; /* Espaçamento inferior */ " & vbNewLine
        corpo_email = corpo_email & "         } " & vbNewLine
        corpo_email = corpo_email & "         .body-text p { " & vbNewLine
        corpo_email = corpo_email & "             padding: 5px 0 5px 20px; /* Padding com mais espaço à esquerda */ " & vbNewLine
        corpo_email = corpo_email & "             margin-bottom: 10px; /* Espaçamento inferior */ " & vbNewLine
        corpo_email = corpo_email & " 			font-size: 15px; " & vbNewLine
        corpo_email = corpo_email & "         } " & vbNewLine
        corpo_email = corpo_email & "         .body-box { " & vbNewLine
        ' Unlike the light colour, {cor_escura} stands alone after "background-color:", so its
        ' configured value must be a complete CSS colour. The same value is reused by
        ' footer-bottom.
        corpo_email = corpo_email & "             background-color: {cor_escura};  " & vbNewLine
        corpo_email = corpo_email & "             color: white;             " & vbNewLine
        corpo_email = corpo_email & " 			padding-left: 20px; " & vbNewLine
        corpo_email = corpo_email & " 			padding-bottom: 40px; " & vbNewLine
        corpo_email = corpo_email & " 			padding-top: 40px; " & vbNewLine
        corpo_email = corpo_email & "             margin: 0 auto; " & vbNewLine
        corpo_email = corpo_email & " 			margin-left: 10px; " & vbNewLine
        corpo_email = corpo_email & " 			margin-right: 10px; " & vbNewLine
        corpo_email = corpo_email & "             margin-bottom: 30px; " & vbNewLine
        corpo_email = corpo_email & "             font-size: 22px; " & vbNewLine
        corpo_email = corpo_email & " 			line-height:130%; " & vbNewLine
        corpo_email = corpo_email & "         } " & vbNewLine
        corpo_email = corpo_email & "         /* Estilos CSS para as divs do footer */ " & vbNewLine
        corpo_email = corpo_email & "         .footer-top, .footer-info { " & vbNewLine
        corpo_email = corpo_email & " 			text-align:left; " & vbNewLine
        corpo_email = corpo_email & " 			color:white; " & vbNewLine
        corpo_email = corpo_email & " 			max-width: 600px; " & vbNewLine
        corpo_email = corpo_email & " 			padding: 10px;  " & vbNewLine
        corpo_email = corpo_email & "             margin: 0 auto; " & vbNewLine
        corpo_email = corpo_email & "         } " & vbNewLine
        corpo_email = corpo_email & " 		 " & vbNewLine
        corpo_email = corpo_email & " 		.footer-bottom { " & vbNewLine
        corpo_email = corpo_email & " 		    background-color: {cor_escura};	 " & vbNewLine
        corpo_email = corpo_email & " 			text-align:center; " & vbNewLine
        corpo_email = corpo_email & " 			color:white; " & vbNewLine
        corpo_email = corpo_email & " 			max-width: 600px; " & vbNewLine
        corpo_email = corpo_email & " 			padding: 10px;  " & vbNewLine
        corpo_email = corpo_email & "             margin: 0 auto; " & vbNewLine
        corpo_email = corpo_email & "         } " & vbNewLine
        corpo_email = corpo_email & "     </style> " & vbNewLine
        corpo_email = corpo_email & " </head> " & vbNewLine

        corpo_email = corpo_email & " <body> " & vbNewLine
        corpo_email = corpo_email & " <div class=""container""> " & vbNewLine
        corpo_email = corpo_email & "     <div class=""header""> " & vbNewLine
        ' The flex centring is repeated inline on top of the .logo class, so the logo stays
        ' centred even where the head styles are dropped.
        corpo_email = corpo_email & "          <div class=""logo"" style=""display:flex; justify-content:center; align-items:center;""> " & vbNewLine
        ' The logo is referenced by the URL from configuration, so the image appears only if the
        ' recipient's client can fetch that address.
        corpo_email = corpo_email & "             <img src=""{url_logo}"" alt=""Logotipo"" style=""max-width:50%; max-height:70%; display:block; margin:0 auto;""> " & vbNewLine
        corpo_email = corpo_email & "         </div> " & vbNewLine
        corpo_email = corpo_email & "     </div> " & vbNewLine
        corpo_email = corpo_email & "     <div class=""body""> " & vbNewLine
        ' {consumidor}, {zlc}, {vencimento} and {valor_fatura} are filled from cells of the grid
        ' row. The "R$ " prefix is fixed text, so the Valor cell supplies only the number.
        corpo_email = corpo_email & "         <div class=""body-title""><h2>Olá, {consumidor}!</h2></div> " & vbNewLine
        corpo_email = corpo_email & "         <div class=""body-text""><p>Sua fatura digital chegou!</p></div> " & vbNewLine
        corpo_email = corpo_email & "         <div class=""body-box""> " & vbNewLine
        corpo_email = corpo_email & "             <b>Unidade Consumidora: </b>{zlc} " & vbNewLine
        corpo_email = corpo_email & "             <br><b>Vencimento: </b>{vencimento} " & vbNewLine
        corpo_email = corpo_email & "             <br><b>Valor: </b>R$ {valor_fatura} " & vbNewLine
        corpo_email = corpo_email & "         </div> " & vbNewLine
        ' {vencimento_texto} differs from {vencimento} because its closing brace comes later. The
        ' Replace for "{vencimento}" therefore leaves this token intact, whatever the order of the
        ' calls.
        corpo_email = corpo_email & " 		<div class=""body-text""><p><b>Importante: </b>Não esqueça de fazer o pagamento da sua fatura até a data de vencimento que é dia <b>{vencimento_texto}</b>.</p></div> " & vbNewLine
        corpo_email = corpo_email & "     </div> " & vbNewLine
        corpo_email = corpo_email & "     <div class=""footer""> " & vbNewLine
        corpo_email = corpo_email & " 		 <div class=""footer-top"" style=""letter-spacing:0px; font-size: 14px""> " & vbNewLine
        corpo_email = corpo_email & " 			<b>Obrigado,</b> " & vbNewLine
        ' {nome_empresa} appears here and again in footer-bottom. String.Replace substitutes every
        ' occurrence, so one call fills both.
        corpo_email = corpo_email & " 			<br><b>{nome_empresa}.</b> " & vbNewLine
        corpo_email = corpo_email & " 		 </div> " & vbNewLine
        corpo_email = corpo_email & "         <div class=""footer-info""> " & vbNewLine
        corpo_email = corpo_email & " 			<p>Por favor, pedimos para que não responda esse e-mail, pois se trata de uma mensagem automática.</p>	 " & vbNewLine
        corpo_email = corpo_email & " 			<p>Para esclarecimento de dúvidas ou atendimento ligue {telefone_empresa} ou em caso de emergências ligue para {emergencia_empresa}.</p> " & vbNewLine
        corpo_email = corpo_email & " 		</div> " & vbNewLine
        corpo_email = corpo_email & "     </div> " & vbNewLine
        ' footer-bottom sits outside the footer div but still inside the container, so it takes
        ' the dark colour and its own centring rather than the footer's light background.
        corpo_email = corpo_email & "     <div class=""footer-bottom""> " & vbNewLine
        corpo_email = corpo_email & " 		{nome_empresa} - {sigla_empresa} - {cnpj_empresa}. " & vbNewLine
        corpo_email = corpo_email & " 		<br>{endereco_empresa}. " & vbNewLine
        corpo_email = corpo_email & " 	</div> " & vbNewLine
        corpo_email = corpo_email & " </div> " & vbNewLine
        corpo_email = corpo_email & " " & vbNewLine
        corpo_email = corpo_email & " </body> " & vbNewLine
        ' The closing tag is the only piece with no trailing newline.
        corpo_email = corpo_email & " </html> "

        ' Each cell is read by column name, so a missing column raises an exception. A cell whose
        ' Value is Nothing fails on ToString, while a DBNull value becomes an empty string. Values
        ' are inserted verbatim, with no encoding applied here. A value that itself contains one
        ' of the later tokens, such as "{cor_clara}", would also be replaced by the calls that
        ' follow.
        corpo_email = corpo_email.Replace("{consumidor}", linhaGrid.Cells("Consumidor").Value.ToString())
        ' Each pair of consecutive spaces in the identifier becomes a dot. For example, "12  345
        ' 6" becomes "12.345.6", and three spaces "a   b" become "a. b".
        corpo_email = corpo_email.Replace("{zlc}", linhaGrid.Cells("Identificador").Value.ToString().Replace("  ", "."))
        ' The text is whatever ToString yields for the cell's value, so its format follows the
        ' value's type and the current culture.
        corpo_email = corpo_email.Replace("{vencimento}", linhaGrid.Cells("Vencimento").Value.ToString())
        corpo_email = corpo_email.Replace("{valor_fatura}", linhaGrid.Cells("Valor").Value.ToString())
        ' MontaTextoVencimento receives the same string placed in {vencimento}, so both due-date
        ' mentions come from one cell.
        corpo_email = corpo_email.Replace("{vencimento_texto}", MontaTextoVencimento(linhaGrid.Cells("Vencimento").Value.ToString()))
        ' The colours, logo URL and company details come from GetConfigEmail by key, which keeps
        ' one template for every company. Whatever text is returned for a key is inserted as it
        ' stands.
        corpo_email = corpo_email.Replace("{cor_clara}", GetConfigEmail("corpo.email.cor.clara"))
        corpo_email = corpo_email.Replace("{cor_escura}", GetConfigEmail("corpo.email.cor.escura"))
        corpo_email = corpo_email.Replace("{url_logo}", GetConfigEmail("url.logo.cabecalho"))
        corpo_email = corpo_email.Replace("{nome_empresa}", GetConfigEmail("corpo.email.nome.empresa"))
        corpo_email = corpo_email.Replace("{sigla_empresa}", GetConfigEmail("corpo.email.sigla.empresa"))
        corpo_email = corpo_email.Replace("{cnpj_empresa}", GetConfigEmail("corpo.email.cnpj.empresa"))
        corpo_email = corpo_email.Replace("{endereco_empresa}", GetConfigEmail("corpo.email.endereco.empresa"))
        corpo_email = corpo_email.Replace("{telefone_empresa}", GetConfigEmail("corpo.email.telefone.empresa"))
        ' This is the last of fourteen Replace calls, one for each placeholder the template uses.
        ' Any new token added to the template needs its own call here, or it stays in the e-mail
        ' as literal text.
        corpo_email = corpo_email.Replace("{emergencia_empresa}", GetConfigEmail("corpo.email.emergencia.empresa"))

        ' The late-bound Object is converted to the declared String on return.
        Return corpo_email

    End Function

End Class
