' Builds the HTML body of a digital-invoice e-mail from one row of the form's grid.
' RetornaCorpoEmail2 first appends the whole markup with {name} placeholders, picking blocks by
' the row's debito_em_conta flag and by whether its pix cell is empty. It then swaps the
' placeholders for row values, configuration values read through GetConfigEmail, and derived text.
' It also serializes the row's data to JSON, Base64-encodes it and pairs it with a SHA-256 hash of
' the JSON plus a key from app settings, forming the link behind the copy-Pix button. The caller
' supplies only the row, so every cell named here must exist in it.
Imports dalmera.ENTIDADE
Imports Newtonsoft.Json
Imports System.Text
Imports System.Security.Cryptography
Imports System.Net

Partial Public Class frmEnvioFaturaEmail_v2
    Inherits Form

#Region "Metodos Privados"

    ''' <summary>
    ''' Returns the finished HTML for one grid row. Building the template completely before any
    ''' Replace lets the conditional blocks add placeholders freely. A placeholder whose block was
    ''' left out, such as {url_pix} for a debit-account row, is simply not found, and its Replace
    ''' does nothing.
    ''' </summary>
    Private Function RetornaCorpoEmail2(ByVal linhaGrid As DataGridViewRow) As String

        ' Declared as Object, so each += and each later Replace is bound at run time against the
        ' String it currently holds. The value is returned as String at the end.
        Dim corpo_email2 As Object = ""
        corpo_email2 += " <!DOCTYPE html> " & vbCrLf
        corpo_email2 += " <html lang=""pt-br""> " & vbCrLf & vbCrLf
        corpo_email2 += " <head> " & vbCrLf
        corpo_email2 += " <meta charset=""UTF-8""> " & vbCrLf
        corpo_email2 += " <meta name=""viewport"" content=""width=device-width, initial-scale=1.0""> " & vbCrLf
        corpo_email2 += " <title>Fatura Digital</title> " & vbCrLf
        corpo_email2 += " </head> " & vbCrLf & vbCrLf
        corpo_email2 += " <body style="" margin:0; padding:0; background-color:#ececec; font-family:'Segoe UI', Arial, sans-serif; font-size:13px; font-style:normal; font-weight:normal; letter-spacing:1px; line-height:130%;""> " & vbCrLf & vbCrLf
        ' The outer full-width table centres the card and paints the grey background. Nested
        ' tables with bgcolor attributes are used rather than CSS layout, because many mail
        ' clients handle table attributes more consistently.
        corpo_email2 += " <table width=""100%"" border=""0"" cellspacing=""0"" cellpadding=""0"" bgcolor=""#ececec""> " & vbCrLf & vbCrLf
        corpo_email2 += " <tr> " & vbCrLf
        corpo_email2 += " <td align=""center"" style=""padding:18px;""> " & vbCrLf & vbCrLf
        corpo_email2 += " <!-- CARD PRINCIPAL --> " & vbCrLf
        ' The width="900" attribute and the max-width:900px style together cap the card at 900
        ' pixels, while width:100% lets it shrink on narrow screens.
        corpo_email2 += " <table width=""900""  border=""0"" cellspacing=""0""  cellpadding=""0""  style=""width:100%; max-width:900px; font-family:'Segoe UI', Arial, sans-serif;""> " & vbCrLf & vbCrLf
        corpo_email2 += "     <!-- HEADER --> " & vbCrLf
        corpo_email2 += "     <tr> " & vbCrLf
        ' {cor_clara} appears in the header, title, amount, button and footer. String.Replace
        ' substitutes every occurrence in one call, so a single configuration value themes all of
        ' them.
        corpo_email2 += "         <td bgcolor=""{cor_clara}"" style=""padding:20px 32px; border-top-left-radius:22px; border-top-right-radius:22px;""> " & vbCrLf & vbCrLf
        corpo_email2 += "             <table width=""100%"" border=""0"" cellspacing=""0"" cellpadding=""0""> " & vbCrLf
        corpo_email2 += "             <tr> " & vbCrLf
        corpo_email2 += "                 <td align=""center""> " & vbCrLf
        corpo_email2 += "                     <img src=""{url_logo}"" alt=""Logo""  width=""210"" style=""display:block; border:0; width:210px; max-width:100%;""> " & vbCrLf
        corpo_email2 += "                 </td> " & vbCrLf
        corpo_email2 += "             </tr> " & vbCrLf
        corpo_email2 += "             </table> " & vbCrLf
        corpo_email2 += "         </td> " & vbCrLf
        corpo_email2 += "     </tr> " & vbCrLf & vbCrLf
        corpo_email2 += "     <!-- BODY --> " & vbCrLf
        corpo_email2 += "     <tr> " & vbCrLf
        corpo_email2 += "         <td bgcolor=""#ffffff"" style=""padding:24px 32px; border-left:1px solid #e5e5e5; border-right:1px solid #e5e5e5;""> " & vbCrLf & vbCrLf
        corpo_email2 += "             <table width=""100%"" border=""0"" cellspacing=""0"" cellpadding=""0""> " & vbCrLf & vbCrLf
        corpo_email2 += "             <!-- TÍTULO --> " & vbCrLf
        corpo_email2 += "             <tr> " & vbCrLf
        corpo_email2 += "                 <td colspan=""2"" style=""padding-bottom:20px;""> " & vbCrLf
        ' {consumidor} is filled with the HTML-encoded Consumidor cell, so a name containing "&"
        ' or "<" shows as text and cannot break the markup.
        corpo_email2 += "                     <div style=""color:{cor_clara}; font-size:28px; line-height:34px; font-weight:700; margin-bottom:15px;"">Olá, {consumidor}!</div> " & vbCrLf
        corpo_email2 += "                     <div style="" color:#555555; font-size:15px;"">Sua fatura digital chegou!</div> " & vbCrLf
        corpo_email2 += "                 </td> " & vbCrLf
        corpo_email2 += "             </tr> " & vbCrLf & vbCrLf
        corpo_email2 += "             <!-- CONTEÚDO --> " & vbCrLf
        corpo_email2 += "             <tr> " & vbCrLf & vbCrLf
        corpo_email2 += "                 <!-- ESQUERDA --> " & vbCrLf
        ' {largura} becomes 100 for debit-account rows, where the right column is omitted, and 52
        ' otherwise. Added to the right column's 48%, that gives 52 + 48 = 100, so the row always
        ' spans the full width.
        corpo_email2 += "                 <td valign=""top"" width=""{largura}%"" style=""padding-right:18px;""> " & vbCrLf
        corpo_email2 += "                     <table width=""100%"" height=""100%"" border=""0"" cellspacing=""0"" cellpadding=""0""> " & vbCrLf
        corpo_email2 += "                         <!-- CARD FATURA --> " & vbCrLf
        corpo_email2 += "                         <tr> " & vbCrLf
        corpo_email2 += "                             <td valign=""top""> " & vbCrLf
        corpo_email2 += "                                 <table width=""100%"" border=""0"" cellspacing=""0"" cellpadding=""0"" style=""border:1px solid #ececec; border-radius:18px;""> " & vbCrLf
        corpo_email2 += "                                     <tr> " & vbCrLf
        corpo_email2 += "                                         <td style=""padding:24px;"">" & vbCrLf
        corpo_email2 += " 											<!-- IDENTIFICADOR --> " & vbCrLf
        corpo_email2 += "                                             <div style=""color:#999999; font-size:11px; margin-bottom:5px;"">IDENTIFICADOR</div> " & vbCrLf
        ' {zlc} takes the Identificador cell with each double space turned into a dot. For
        ' example, "12  34" is shown as "12.34".
        corpo_email2 += "                                             <div style=""color:#222222; font-size:20px; font-weight:600; margin-bottom:18px;"">{zlc}</div> " & vbCrLf
        corpo_email2 += "                                             <!-- LINHA --> " & vbCrLf
        corpo_email2 += "                                             <div style=""border-top:1px solid #f3f3f3; margin-bottom:18px;""></div> " & vbCrLf
        corpo_email2 += " 											<!-- NÚMERO DA UC --> " & vbCrLf
        corpo_email2 += "                                             <div style=""color:#999999; font-size:11px; margin-bottom:5px;"">NÚMERO DA UC</div> " & vbCrLf
        corpo_email2 += "                                             <div style=""color:#222222; font-size:20px; font-weight:600; margin-bottom:18px;"">{numero_da_uc}</div> " & vbCrLf
        corpo_email2 += "                                             <!-- LINHA --> " & vbCrLf
        corpo_email2 += "                                             <div style=""border-top:1px solid #f3f3f3; margin-bottom:18px;""></div> " & vbCrLf
        corpo_email2 += "                                             <!-- VENCIMENTO --> " & vbCrLf
        corpo_email2 += "                                             <div style=""color:#999999; font-size:11px; margin-bottom:5px;"">VENCIMENTO</div> " & vbCrLf
        corpo_email2 += "                                             <div style=""color:#222222; font-size:17px; font-weight:600; margin-bottom:18px;"">{vencimento}</div> " & vbCrLf
        corpo_email2 += "                                             <!-- LINHA --> " & vbCrLf
        corpo_email2 += "                                             <div style=""border-top:1px solid #f3f3f3; margin-bottom:18px;""></div> " & vbCrLf
        corpo_email2 += "                                             <!-- VALOR --> " & vbCrLf
        corpo_email2 += "                                             <div style=""color:#999999; font-size:11px; margin-bottom:5px;"">VALOR DA FATURA</div> " & vbCrLf
        corpo_email2 += "                                             <div style=""color:{cor_clara}; font-size:25px; font-weight:600;"">R$ {valor_fatura}</div> " & vbCrLf
        corpo_email2 += "                                         </td> " & vbCrLf
        corpo_email2 += "                                     </tr> " & vbCrLf
        corpo_email2 += "                                 </table> " & vbCrLf
        corpo_email2 += "                             </td> " & vbCrLf
        corpo_email2 += "                         </tr> " & vbCrLf & vbCrLf
        corpo_email2 += "                         <!-- ESPAÇO --> " & vbCrLf
        corpo_email2 += "                         <tr> " & vbCrLf
        ' The spacer cell has height 100%, so it absorbs the spare height of the left column and
        ' pushes the "Importante" row below it toward the bottom, level with the taller Pix card.
        corpo_email2 += "                             <td height=""100%""> " & vbCrLf
        corpo_email2 += "                                 &nbsp; " & vbCrLf
        corpo_email2 += "                             </td> " & vbCrLf
        corpo_email2 += "                         </tr> " & vbCrLf & vbCrLf
        ' CBool needs a value that converts to Boolean. The same test is repeated at the right
        ' column, so both places always agree on which layout is built.
        If Not CBool(linhaGrid.Cells("debito_em_conta").Value) Then  ' If debito true oculta pix'
            corpo_email2 += "                         <!-- IMPORTANTE --> " & vbCrLf
            corpo_email2 += "                         <tr> " & vbCrLf
            corpo_email2 += "                             <td valign=""bottom"" style=""padding-top:18px;""> " & vbCrLf
            ' {vencimento_texto} is not HTML-encoded. It receives whatever MontaTextoVencimento
            ' returns for the Vencimento cell.
            corpo_email2 += "                                 <div style=""color:#555555; font-size:13px; line-height:24px;""><strong>Importante: </strong>Não esqueça de fazer o pagamento da sua fatura até a data de vencimento que é dia <strong>{vencimento_texto}</strong>.</div> " & vbCrLf
            corpo_email2 += "                             </td> " & vbCrLf
            corpo_email2 += "                         </tr> " & vbCrLf
        Else
            corpo_email2 += "                         <!-- IMPORTANTE --> " & vbCrLf
            corpo_email2 += "                         <tr> " & vbCrLf
            corpo_email2 += "                             <td valign=""bottom"" style=""padding-top:18px;""> " & vbCrLf
            ' The debit branch's text contains no placeholders, so this row needs no values beyond
            ' the flag.
            corpo_email2 += "                                 <div style=""color:#555555; font-size:13px; line-height:24px;""><strong>Importante: </strong>Sua fatura está cadastrada para pagamento em débito automático. Certifique-se de manter saldo necessário para garantir a efetivação do pagamento na data de vencimento.</strong>.</div> " & vbCrLf
            corpo_email2 += "                             </td> " & vbCrLf
            corpo_email2 += "                         </tr> " & vbCrLf
        End If
        ' This closes the left-column table opened before the card, and both branches of the debit
        ' test reach it.
        corpo_email2 += "                     </table> " & vbCrLf
        corpo_email2 += "                 </td> " & vbCrLf & vbCrLf
        If Not CBool(linhaGrid.Cells("debito_em_conta").Value) Then  ' If debito true oculta pix'
            corpo_email2 += "                 <!-- DIREITA --> " & vbCrLf
            ' The right column exists only for rows not paid by automatic debit. It holds either
            ' the Pix block or the barcode line, never both.
            corpo_email2 += "                 <td valign=""top"" width=""48%"" align=""right""> " & vbCrLf
            corpo_email2 += "                     <!-- CARD PIX --> " & vbCrLf
            ' The Pix card has a fixed width of 360 pixels inside a 48% column, and align="right"
            ' keeps it against the card's right edge when the column is wider.
            corpo_email2 += "                     <table width=""360"" border=""0"" cellspacing=""0"" cellpadding=""0"" style=""border:1px solid #ececec; border-radius:18px; background:#fafafa;""> " & vbCrLf
            corpo_email2 += "                         <tr> " & vbCrLf
            corpo_email2 += "                             <td style=""padding:18px;""> " & vbCrLf

            ' A non-empty pix cell selects the QR code, the copy-and-paste text and the button. An
            ' empty one falls back to the typed barcode line from the linhadigitavel cell.
            If linhaGrid.Cells("pix").Value.ToString() <> "" Then  ' If value not exists not show information pix
                corpo_email2 += "                                 <!-- TEXTO --> " & vbCrLf
                corpo_email2 += "                                 <div style=""color:#777777; font-size:10px; text-align:center; margin-bottom:12px;"">ESCANEIE PARA PAGAR VIA PIX (QR CODE)</div> " & vbCrLf
                corpo_email2 += "                                 <!-- QR --> " & vbCrLf
                corpo_email2 += "                                 <table width=""100%"" border=""0"" cellspacing=""0"" cellpadding=""0""> " & vbCrLf
                corpo_email2 += "                                     <tr> " & vbCrLf
                corpo_email2 += "                                         <td align=""center""> " & vbCrLf
                ' The QR image is rendered by an external service from the Pix text in the query
                ' string. For that reason {pix_copia_cola} is filled with Uri.EscapeDataString
                ' rather than HtmlEncode: an "&" in the text becomes %26 here but &amp; in the
                ' visible copy.
                corpo_email2 += "                                             <img src=""https://api.qrserver.com/v1/create-qr-code/?size=220x220&data={pix_copia_cola}"" width=""108"" height=""108"" alt=""QR Code"" style=""display:block; width:122px; height:122px; border:1px solid #e9e9e9; border-radius:10px; padding:6px; background:#ffffff;""> " & vbCrLf
                corpo_email2 += "                                         </td> " & vbCrLf
                corpo_email2 += "                                     </tr> " & vbCrLf
                corpo_email2 += "                                 </table> " & vbCrLf & vbCrLf
                corpo_email2 += "                                 <!-- PIX COPIA E COLA --> " & vbCrLf
                corpo_email2 += "                                 <table width=""100%"" border=""0"" cellspacing=""0"" cellpadding=""0"" style=""margin-top:14px; margin-bottom:6px;""> " & vbCrLf
                corpo_email2 += "                                     <tr> " & vbCrLf
                corpo_email2 += "                                         <td style=""color:#888888; font-size:10px; font-weight:600;"">                                             " & vbCrLf
                corpo_email2 += " 											PIX COPIA E COLA " & vbCrLf
                corpo_email2 += "                                         </td> " & vbCrLf & vbCrLf
                corpo_email2 += "                                     </tr> " & vbCrLf
                corpo_email2 += "                                 </table> " & vbCrLf & vbCrLf
                corpo_email2 += "                                 <!-- PIX --> " & vbCrLf
                ' The monospace box allows breaks anywhere, so the long unbroken Pix string wraps
                ' inside the 360-pixel card instead of widening it.
                corpo_email2 += "                                 <div style=""background:#ffffff; border:1px solid #e9e9e9; border-radius:10px; padding:10px; font-size:10px; line-height:16px; font-family:Consolas, monospace; color:#666666; overflow-wrap:anywhere; word-break:break-word;""> " & vbCrLf
                corpo_email2 += "                                     {pix_copia_cola1} " & vbCrLf
                corpo_email2 += "                                 </div> " & vbCrLf & vbCrLf
                corpo_email2 += "                                 <div style=""margin-top:10px;""> " & vbCrLf
                ' {url_pix} is the signed link built near the end of the method. Opening it in a
                ' new tab (target _blank) leaves the e-mail visible.
                corpo_email2 += "                                     <a href=""{url_pix}"" target=""_blank"" style=""background:{cor_clara}; color:#ffffff; text-decoration:none; font-size:11px; font-weight:600; padding:10px 12px; border-radius:10px; display:block; width:100%; text-align:center; box-sizing:border-box;""> " & vbCrLf
                corpo_email2 += "                                         COPIAR PIX " & vbCrLf
                corpo_email2 += "                                     </a> " & vbCrLf
                corpo_email2 += "                                 </div> " & vbCrLf
            Else

                ' The barcode branch carries only {linha_digitavel}. In this case the Pix
                ' placeholders and {url_pix} never enter the text.
                corpo_email2 += "                                 <!-- LINHA DIGITÁVEL --> " & vbCrLf
                corpo_email2 += "                                 <table width=""100%"" border=""0"" cellspacing=""0"" cellpadding=""0"" style=""margin-bottom:6px;""> " & vbCrLf
                corpo_email2 += "                                     <tr> " & vbCrLf
                corpo_email2 += "                                         <td style=""color:#888888; font-size:10px; font-weight:600;""> " & vbCrLf
                corpo_email2 += " 											CÓDIGO DE BARRAS  " & vbCrLf
                corpo_email2 += "                                         </td> " & vbCrLf
                corpo_email2 += "                                     </tr> " & vbCrLf
                corpo_email2 += "                                 </table> " & vbCrLf & vbCrLf
                corpo_email2 += "                                 <!-- CÓDIGO --> " & vbCrLf
                corpo_email2 += "                                 <div style=""background:#ffffff; border:1px solid #e9e9e9; border-radius:10px; padding:10px; font-size:10px; line-height:16px; font-family:Consolas, monospace; color:#666666; overflow-wrap:anywhere; word-break:break-word;""> " & vbCrLf
                corpo_email2 += "                                     {linha_digitavel} " & vbCrLf
                corpo_email2 += "                                 </div> " & vbCrLf & vbCrLf

                corpo_email2 += "                                 <!-- SEPARADOR --> " & vbCrLf
                corpo_email2 += "                                 <div style=""border-top:1px solid #ececec; margin-top:12px; margin-bottom:12px;""></div> " & vbCrLf & vbCrLf

            End If
            ' These closing tags end the card and the right column opened inside the same debit
            ' test, keeping the nesting balanced in both layouts.
            corpo_email2 += "                             </td> " & vbCrLf
            corpo_email2 += "                         </tr> " & vbCrLf
            corpo_email2 += "                     </table> " & vbCrLf
            corpo_email2 += "                 </td> " & vbCrLf
        End If

        ' This closes the content row and the body table, which are shared by every layout.
        corpo_email2 += "             </tr> " & vbCrLf
        corpo_email2 += "             </table> " & vbCrLf
        corpo_email2 += "         </td> " & vbCrLf
        corpo_email2 += "     </tr> " & vbCrLf & vbCrLf

        corpo_email2 += "     <!-- FOOTER --> " & vbCrLf
        corpo_email2 += "     <tr> " & vbCrLf
        corpo_email2 += "         <td bgcolor=""{cor_clara}"" style=""padding:20px 32px 0px 32px; font-family:'Segoe UI', Arial, sans-serif; font-size:13px; letter-spacing:1px; line-height:130%;""> " & vbCrLf
        corpo_email2 += "             <div style=""color:#ffe1e2; font-size:12px; line-height:22px;  margin-bottom:18px;""> " & vbCrLf
        corpo_email2 += " 			Por favor, pedimos para que não responda esse e-mail, pois se trata de uma mensagem automática.<br> " & vbCrLf
        ' The phone placeholders are filled from configuration as stored, without encoding, so the
        ' configured values must already be valid HTML text.
        corpo_email2 += " 			Para esclarecimento de dúvidas ou atendimento ligue {telefone_empresa} ou em caso de emergências ligue para {emergencia_empresa}. " & vbCrLf
        corpo_email2 += " 			</div> " & vbCrLf
        corpo_email2 += "         </td> " & vbCrLf
        corpo_email2 += "     </tr> " & vbCrLf & vbCrLf
        corpo_email2 += "     <!-- RODAPÉ ESCURO --> " & vbCrLf
        corpo_email2 += "     <tr> " & vbCrLf
        ' The bottom radius here mirrors the header's top radius, and {cor_escura} sets this strip
        ' apart from the lighter footer above it.
        corpo_email2 += "         <td bgcolor=""{cor_escura}"" style=""padding:16px; color:#ffffff; text-align:center; font-family:'Segoe UI', Arial, sans-serif; font-size:13px; font-style:normal; font-weight:normal; letter-spacing:1px; line-height:130%; border-bottom-left-radius:22px; border-bottom-right-radius:22px;""> " & vbCrLf
        corpo_email2 += " 		{nome_empresa} - {sigla_empresa} - {cnpj_empresa}.<br> " & vbCrLf
        corpo_email2 += " 		{endereco_empresa}." & vbCrLf
        corpo_email2 += "         </td> " & vbCrLf
        corpo_email2 += "     </tr> " & vbCrLf
        corpo_email2 += " </table> " & vbCrLf
        corpo_email2 += " </td> " & vbCrLf
        corpo_email2 += " </tr> " & vbCrLf
        corpo_email2 += " </table> " & vbCrLf
        corpo_email2 += " </body> " & vbCrLf
        corpo_email2 += " </html> " & vbCrLf

        ' Values taken from grid cells are HTML-encoded before insertion, while values taken from
        ' configuration are inserted unchanged.
        corpo_email2 = corpo_email2.Replace("{consumidor}", WebUtility.HtmlEncode(linhaGrid.Cells("Consumidor").Value.ToString()))
        corpo_email2 = corpo_email2.Replace("{zlc}", WebUtility.HtmlEncode(linhaGrid.Cells("Identificador").Value.ToString().Replace("  ", ".")))
        corpo_email2 = corpo_email2.Replace("{numero_da_uc}", WebUtility.HtmlEncode(linhaGrid.Cells("NumeroUC").Value.ToString()))
        corpo_email2 = corpo_email2.Replace("{vencimento}", WebUtility.HtmlEncode(linhaGrid.Cells("Vencimento").Value.ToString()))
        corpo_email2 = corpo_email2.Replace("{valor_fatura}", WebUtility.HtmlEncode(linhaGrid.Cells("Valor").Value.ToString()))
        corpo_email2 = corpo_email2.Replace("{vencimento_texto}", MontaTextoVencimento(linhaGrid.Cells("Vencimento").Value.ToString()))
        corpo_email2 = corpo_email2.Replace("{cor_clara}", GetConfigEmail("corpo.email.cor.clara.hexa"))
        corpo_email2 = corpo_email2.Replace("{cor_escura}", GetConfigEmail("corpo.email.cor.escura"))


        corpo_email2 = corpo_email2.Replace("{url_logo}", GetConfigEmail("url.logo.cabecalho"))
        corpo_email2 = corpo_email2.Replace("{nome_empresa}", GetConfigEmail("corpo.email.nome.empresa"))
        corpo_email2 = corpo_email2.Replace("{sigla_empresa}", GetConfigEmail("corpo.email.sigla.empresa"))
        corpo_email2 = corpo_email2.Replace("{cnpj_empresa}", GetConfigEmail("corpo.email.cnpj.empresa"))
        corpo_email2 = corpo_email2.Replace("{endereco_empresa}", GetConfigEmail("corpo.email.endereco.empresa"))
        corpo_email2 = corpo_email2.Replace("{telefone_empresa}", GetConfigEmail("corpo.email.telefone.empresa"))
        corpo_email2 = corpo_email2.Replace("{emergencia_empresa}", GetConfigEmail("corpo.email.emergencia.empresa"))

        ' "{pix_copia_cola}" ends with a brace, so it is not a substring of "{pix_copia_cola1}".
        ' The two Replace calls therefore cannot interfere, whichever runs first.
        corpo_email2 = corpo_email2.Replace("{pix_copia_cola}", Uri.EscapeDataString(linhaGrid.Cells("pix").Value.ToString()))
        ' The zero-width space entities (&#8203;) go in after HtmlEncode; added before it, they
        ' would come out as the literal text "&amp;#8203;". They give the long monospace Pix
        ' string break points in clients that ignore overflow-wrap. The match is case-sensitive,
        ' so only lowercase "pix" gets one. Example: "a.b" becomes "a.&#8203;b".
        corpo_email2 = corpo_email2.Replace("{pix_copia_cola1}", WebUtility.HtmlEncode(linhaGrid.Cells("pix").Value.ToString()).Replace("pix", "pix&#8203;").Replace(".", ".&#8203;"))
        ' {linha_digitavel} exists only in the barcode branch. For rows with a Pix code or
        ' automatic debit, this Replace finds nothing.
        corpo_email2 = corpo_email2.Replace("{linha_digitavel}", WebUtility.HtmlEncode(linhaGrid.Cells("linhadigitavel").Value.ToString()))
        ' The same debito_em_conta flag that removed the right column decides the left column's
        ' width, so the two stay consistent.
        corpo_email2 = corpo_email2.Replace("{largura}", If(CBool(linhaGrid.Cells("debito_em_conta").Value), "100", "52"))

        ' The payload carries the raw cell values, not the HTML-encoded ones, plus company text
        ' built from the same configuration keys as the footer. pix1 repeats the break-point
        ' insertion used for the visible Pix text.
        Dim dados = New DadosEmail With {
                .logo = GetConfigEmail("url.logo.cabecalho"),
                .nome = linhaGrid.Cells("Consumidor").Value.ToString(),
                .identificador = linhaGrid.Cells("Identificador").Value.ToString().Replace("  ", "."),
                .numero_da_uc = linhaGrid.Cells("NumeroUC").Value.ToString(),
                .vencimento = linhaGrid.Cells("Vencimento").Value.ToString(),
                .valor = linhaGrid.Cells("Valor").Value.ToString(),
                .pix = linhaGrid.Cells("pix").Value.ToString(),
                .pix1 = linhaGrid.Cells("pix").Value.ToString().Replace("pix", "pix&#8203;").Replace(".", ".&#8203;"),
                .linha = linhaGrid.Cells("linhadigitavel").Value.ToString(),
                .empresa = $"{GetConfigEmail("corpo.email.nome.empresa")} - {GetConfigEmail("corpo.email.sigla.empresa")} - {GetConfigEmail("corpo.email.cnpj.empresa")}.",
                .endereco = $"{GetConfigEmail("corpo.email.endereco.empresa")}."
            }

        ' The hash further on is taken over exactly this JSON string. Changing DadosEmail's
        ' properties, their order or the serializer settings changes both the payload and the
        ' hash.
        Dim json = JsonConvert.SerializeObject(dados)

        ' The JSON is Base64-encoded from its UTF-8 bytes, so accented names survive the trip
        ' through a URL. For example, "é" becomes two bytes before encoding.
        Dim dadosBase64 = Convert.ToBase64String(Encoding.UTF8.GetBytes(json))

        ' Chave secreta (guardada no config)
        Dim chaveSecreta = System.Configuration.ConfigurationManager.AppSettings("email.pixcopiacola.chave.secreta")

        ' Gera hash 
        Dim hash = GerarSHA256(json & chaveSecreta)

        ' Base64 output can contain "+", "/" and "=", which EscapeDataString turns into %2B, %2F
        ' and %3D. The hash is appended as GerarSHA256 returns it, computed from the JSON followed
        ' by the configured key.
        Dim link = "https://faturas.example/pixcopiacola.html?d=" & Uri.EscapeDataString(dadosBase64) & "&h=" & hash

        ' This is the last placeholder filled. When the Pix block was not built, the link is
        ' computed but not used.
        corpo_email2 = corpo_email2.Replace("{url_pix}", link)

        ' The Object holding the finished HTML is returned and converted to the String return
        ' type.
        Return corpo_email2

    End Function

#End Region

End Class
