' Builds a fixed-width remittance text file for one month's invoices that have flgst 'C' and a
' positive valorliq. The file holds a file header, a lot header, four detail segments (P, Q, R, S)
' per invoice, a lot trailer and a file trailer. Load reads paths and the billing month from
' configuration and fills the bank list. Selecting a bank runs Buscadados, which sets the shared
' fields lngSequencial, strNomeArquivo, strConvenio, strNrBco and strNmBco. The Processar button
' then calls GerarArquivoRemessaBoleto, which reads those fields and the filter boxes, writes the
' file to txtDir and stores the sequence back on the bank row.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Public Class frmEnviaBcosCanceladas
    Inherits System.Windows.Forms.Form
    Dim intBcoId As Integer
    ''' <summary>
    ''' Untyped, so it is an Object under Option Strict Off. It holds the ItemData ban_id of the
    ''' selected bank, set on selection change and on leaving the month box, and is concatenated
    ''' straight into the SQL of Buscadados, the invoice query and the sequence UPDATE.
    ''' </summary>
    Dim iintBanID
    ''' <summary>
    ''' Shared SQL text used by GerarArquivoRemessaBoleto; sCarregaBanco declares a local of the
    ''' same name, so it leaves this field alone.
    ''' </summary>
    Dim strsql As String
    ''' <summary>
    ''' Month/year as first read in Load and as last accepted in txtMesAno_Leave.
    ''' </summary>
    Dim istrMesAnoAnt As String
    Dim strBanco As String
    ''' <summary>
    ''' Output directory from config key dir.geracao.banco. Load appends file names to it directly,
    ''' so the configured value needs its own trailing separator.
    ''' </summary>
    Dim strPath As String
    ''' <summary>
    ''' FROM-clause fragment with alias f. cbProcessar_Click resets it to nf or nftransicao before
    ''' each run, and the query builder checks it for 'nftransicao' to decide whether to add the
    ''' LeitMensal join.
    ''' </summary>
    Dim strTabela As String
    Dim intBanID As String
    ''' <summary>
    ''' Sequence loaded by Buscadados: sequencial for the first tipo, otherwise sequencialboleto
    ''' plus one, with 1 used in place of a null.
    ''' </summary>
    Dim lngSequencial As Integer
    ''' <summary>
    ''' File name derived by Buscadados from the bank's nmarquivo pattern; when it is empty,
    ''' strNomeArquivoSecundario is used instead.
    ''' </summary>
    Dim strNomeArquivo As String
    ''' <summary>
    ''' Fallback name built in Load: RemBoleto or RemBanco, then today's date as ddMMyyyy, then
    ''' .rem.
    ''' </summary>
    Dim strNomeArquivoSecundario As String
    Dim strExtensaoArq As String
    ''' <summary>
    ''' Bank row values cached by Buscadados. GerarArquivoRemessaBoleto pads strConvenio, strNrBco
    ''' and strNmBco in place, so a second run without a new selection pads values that are already
    ''' padded.
    ''' </summary>
    Dim strConvenio As String
    Dim strNrBco As String
    Dim strNmBco As String
    ''' <summary>
    ''' Set by the caller before the form loads. "B" selects the second tipo and the boleto branch
    ''' in Load; any other value selects the first tipo.
    ''' </summary>
    Public sRemessaBoleto As String
    ''' <summary>
    ''' These company fields are handed to sDadosEmpresa before the header is built; of them, only
    ''' sNomeEmpresa and scpfCNPF are read afterwards in this form.
    ''' </summary>
    Private LImagem As Byte()
    Private sNomeEmpresa As String
    Private sEnderecoEmpresa As String
    Private sCepEmpresa As String
    Private sCidadeEmpresa As String
    Private sUFempresa As String
    Private sBairroEmpresa As String
    Private sFoneEmpresa As String
    Private sWebEmpresa As String
    Private scpfCNPF As String
    ''' <summary>
    ''' Read from config key filtra.bancos for one company acronym only, and left empty otherwise.
    ''' "N" drops the bank filter from the invoice query, disables the bank list in boleto mode and
    ''' skips the sequence UPDATE; every other value, empty included, keeps all three.
    ''' </summary>
    Private sFiltraBancos As String

    Private Sub cmdFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub
    Private Sub txtZona_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Enter
        Try
            ' Selects the whole text on entry, so typing replaces it.
            With txtZona
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtZona_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtZona.KeyPress
        'KeyPress de texto numerico
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Allows backspace (8) and the digits 48 to 57. Anything else becomes 0 and is marked
            ' handled, so the box drops it: 'a' (97) is discarded while '5' (53) passes.
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True

            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtZona_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZona.Leave
        Try

            With txtZona
                ' Pads the zone to three digits when focus leaves, so 7 becomes 007, matching the
                ' three-character zone compared in the invoice filter.
                .Text = VB6.Format(.Text, "000")
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtZona_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Enter
        Try
            With txtConta
                .SelectionStart = 0
                .SelectionLength = Len(txtConta.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtConta.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            ' Same digit-only rule as the zone box: backspace and 48 to 57 pass, and every other
            ' key is swallowed.
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True

            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtConta_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtConta.Leave
        Try

            With txtConta
                ' Pads the account to six digits, so 42 becomes 000042.
                .Text = VB6.Format(.Text, "000000")
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtConta_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Enter
        Try
            With txtLivro
                .SelectionStart = 0
                .SelectionLength = Len(txtLivro.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLivro.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            If KeyAscii <> 8 Then
                If KeyAscii < 48 Or KeyAscii > 57 Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True

            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtLivro_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLivro.Leave
        Try

            With txtLivro
                ' Pads the book to two digits, so 3 becomes 03.
                .Text = VB6.Format(.Text, "00")
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtLivro_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmEnviaBcosCanceladas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Provisional fragment; cbProcessar_Click overwrites it before any query runs.
            strTabela = "nf f"
            ' The prefix depends on sRemessaBoleto, which therefore has to be set before the form
            ' loads.
            strNomeArquivoSecundario = IIf(sRemessaBoleto = "B", "RemBoleto", "RemBanco") & Format(Date.Now, "ddMMyyyy") & ".rem"
            strPath = GetConfig("dir.geracao.banco")

            ' The configured month is kept as read in istrMesAnoAnt, and only then does fdataBanco
            ' reformat the box.
            txtMesAno.Text = GetConfig("mes.ano.faturamento")
            istrMesAnoAnt = txtMesAno.Text
            ' Provisional path. Selecting the first bank below fires
            ' cbxBanco_SelectedIndexChanged, which rewrites this with the bank's derived name.
            txtDir.Text = strPath & strNomeArquivoSecundario

            txtMesAno.Text = fdataBanco(txtMesAno.Text)

            If gstrEmpresa_Sigla = "ALNETO" Then
                sFiltraBancos = GetConfig("filtra.bancos")
            End If

            ' cmbTipo is set before the bank list is loaded. Assigning cbxBanco.SelectedIndex
            ' fires SelectedIndexChanged, and Buscadados reads cmbTipo.SelectedIndex to choose
            ' which sequence column to use.
            If sRemessaBoleto = "B" Then
                cmbTipo.SelectedIndex = 1

                ' With "N" the bank list stays empty and disabled, so no selection event runs and
                ' lngSequencial, strNomeArquivo and iintBanID keep their initial values.
                If sFiltraBancos = "N" Then
                    cbxBanco.Enabled = False
                Else
                    sCarregaBanco()

                    ' Index 0 exists when the query returns no rows, because sCarregaBanco then
                    ' adds a placeholder item.
                    cbxBanco.SelectedIndex = 0
                End If
            Else
                cmbTipo.SelectedIndex = 0
                sCarregaBanco()

                cbxBanco.SelectedIndex = 0
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmEnviarBcos_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills cbxBanco with the banks of tpmovto 'D', keeping ban_id as each item's data. Errors are
    ''' reported, leaving the list as far as it was loaded.
    ''' </summary>
    Private Sub sCarregaBanco()
        Dim strsql As String
        Dim rs As DataTable
        Dim strNroBanco
        Dim strNomeBanco
        Dim iBanID As Short

        Dim objBanco As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim objDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try

            strsql = ""
            strsql = strsql & "SELECT * "
            strsql = strsql & "  FROM `bancos` "
            strsql = strsql & " WHERE `tpmovto` = 'D' "

            objBanco.QUERY_NAME = strsql

            rs = objDados.Consultar(objBanco)

            If rs.Rows.Count > 0 Then
                For Each iRow As DataRow In rs.Rows
                    ' Item text is the number, space-dash-space, then the name, and a null nrbco
                    ' shows as 000. The selection handler and cbProcessar_Click rely on this
                    ' shape: they read the first three characters as the bank number and take the
                    ' name from character six onward.
                    strNroBanco = Trim(IIf(IsDBNull(iRow("nrbco")), "000", iRow("nrbco")))
                    strNomeBanco = Trim(IIf(IsDBNull(iRow("nmbco")), "indefinido", iRow("nmbco")))
                    iBanID = IIf(IsDBNull(iRow("ban_id")), 0, iRow("ban_id"))
                    cbxBanco.Items.Add(strNroBanco & " - " & strNomeBanco)
                    ' The ban_id is stored against the index just added, which keeps the list
                    ' order and the ItemData aligned; a null ban_id is stored as 0.
                    VB6.SetItemData(cbxBanco, cbxBanco.Items.Count - 1, iBanID)
                Next
            Else
                cbxBanco.Items.Add("000 - indefinido")
                VB6.SetItemData(cbxBanco, cbxBanco.Items.Count - 1, 0)
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCarregaBanco", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cbxBanco_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxBanco.SelectedIndexChanged
        Dim intNroBanco As String
        Dim intBanco As String
        ' The ban_id is read before Buscadados runs, because Buscadados uses iintBanID in its
        ' WHERE clause.
        iintBanID = VB6.GetItemData(cbxBanco, cbxBanco.SelectedIndex)
        intNroBanco = Mid(VB6.GetItemString(cbxBanco, cbxBanco.SelectedIndex), 1, 3)
        ' For "001 - NAME", Mid from position 6 gives " NAME", which Trim turns into "NAME".
        intBanco = Trim(Mid(VB6.GetItemString(cbxBanco, cbxBanco.SelectedIndex), 6))
        Try
            Buscadados()

            ' When the bank name contains the tested literal, the fallback name gets a "Seq<n>_"
            ' prefix; with lngSequencial 42 it becomes Seq42_ followed by
            ' strNomeArquivoSecundario. A derived strNomeArquivo is used unchanged in both
            ' branches.
            If CStr(intBanco).Contains("CAIXA") Then
                txtSequencial.Text = Trim(Str(lngSequencial))
                txtDir.Text = strPath & IIf(strNomeArquivo = "", "Seq" & lngSequencial & "_" & strNomeArquivoSecundario, strNomeArquivo)
            Else
                txtSequencial.Text = Trim(Str(lngSequencial))
                txtDir.Text = strPath & IIf(strNomeArquivo = "", strNomeArquivoSecundario, strNomeArquivo)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cbxBanco_SelectedIndexChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the selected bank's row and fills the shared sequence and naming fields. On an error
    ''' it reports the message, and any assignments made before the failing step stay in place.
    ''' </summary>
    Private Function Buscadados()
        Dim strSqlBanco As String
        Dim rs As DataTable
        Dim iRow As DataRow

        Dim objBanco As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim objDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        Try
            strSqlBanco = ""
            strSqlBanco = strSqlBanco & "SELECT ban_id, nrbco, nmbco, sequencial, nmarquivo, nmarqextesao, convenio, sequencialboleto "
            strSqlBanco = strSqlBanco & " FROM bancos "
            ' iintBanID is concatenated into the SQL, so it must hold the numeric ban_id taken
            ' from the list's ItemData.
            strSqlBanco = strSqlBanco & " WHERE tpmovto = 'D' AND ban_id = " & iintBanID

            objBanco.QUERY_NAME = strSqlBanco

            rs = objDados.Consultar(objBanco)

            ' With no matching row the shared fields keep their previous values. If several rows
            ' came back, each iteration would overwrite the fields and the last row's values would
            ' remain.
            If rs.Rows.Count <> 0 Then
                For Each iRow In rs.Rows
                    ' Index 0 uses the stored sequencial as is. Other tipos take sequencialboleto
                    ' plus one, so a stored 41 gives 42 and a null gives 2.
                    ' GerarArquivoRemessaBoleto writes 42 into the header and stores it back, so
                    ' the next selection yields 43.
                    If cmbTipo.SelectedIndex = 0 Then
                        lngSequencial = IIf(IsDBNull(iRow("sequencial")), 1, iRow("sequencial"))
                    Else
                        lngSequencial = IIf(IsDBNull(iRow("sequencialboleto")), 1, iRow("sequencialboleto"))
                        lngSequencial += 1
                    End If

                    strConvenio = IIf(IsDBNull(iRow("convenio")), "", iRow("convenio"))
                    strNrBco = IIf(IsDBNull(iRow("nrbco")), "000", iRow("nrbco"))
                    strNmBco = IIf(IsDBNull(iRow("nmbco")), "indefinido", iRow("nmbco"))
                    ' A null nmarquivo yields a non-empty placeholder, so callers use it rather
                    ' than strNomeArquivoSecundario.
                    strNomeArquivo = IIf(IsDBNull(iRow("nmarquivo")), "????????", iRow("nmarquivo"))

                    ' When nmbco equals the tested literal, %cv is replaced first with the
                    ' convenio as three digits. For that bank, the later six-digit replacement and
                    ' the extension step then find no %cv and do not run.
                    If strNmBco = "SICREDI" Then
                        strNomeArquivo = Replace(strNomeArquivo, "%cv", VB6.Format(strConvenio, "000"))
                    End If

                    ' Date tokens come from fixed positions of CStr(Today): characters 1-2 are the
                    ' day, 4-5 the month, 7-10 the year and 9-10 the two-digit year, which holds
                    ' for a dd/MM/yyyy short date format. The combined %dd%mm%aaaa token is tried
                    ' first so that %aa is never matched inside %aaaa.
                    If InStr(strNomeArquivo, "%dd%mm%aaaa") > 0 Then
                        strNomeArquivo = Replace(strNomeArquivo, "%dd%mm%aaaa", Mid(CStr(Today), 1, 2) & Mid(CStr(Today), 4, 2) & Mid(CStr(Today), 7, 4))
                        If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "MELVODEX" Then
                            strNomeArquivo = strNomeArquivo
                        End If
                    Else
                        If InStr(strNomeArquivo, "%dd") > 0 Then
                            strNomeArquivo = Replace(strNomeArquivo, "%dd", Mid(CStr(Today), 1, 2))
                        End If
                        ' For the two listed company acronyms, a '0' is appended to the end of the
                        ' name after the month replacement, except for the bank tested above, and
                        ' again after the year replacement; a name of CBddmm therefore becomes
                        ' CBddmm0.
                        If InStr(strNomeArquivo, "%mm") > 0 Then
                            strNomeArquivo = Replace(strNomeArquivo, "%mm", Mid(CStr(Today), 4, 2))
                            If strNmBco <> "SICREDI" Then
                                If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "MELVODEX" Then
                                    strNomeArquivo = strNomeArquivo & "0"
                                End If
                            End If
                        End If
                        If InStr(strNomeArquivo, "%aa") > 0 Then
                            strNomeArquivo = Replace(strNomeArquivo, "%aa", Mid(CStr(Today), 9, 2))
                            If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "MELVODEX" Then
                                strNomeArquivo = strNomeArquivo & "0"
                            End If
                        End If
                    End If

                    ' Only a pattern that still holds %cv gets an extension. %cv becomes the
                    ' convenio formatted to six digits (12 becomes 000012), then a dot and
                    ' nmarqextesao are appended, or ??? when that column is null.
                    If InStr(strNomeArquivo, "%cv") > 0 Then
                        strNomeArquivo = Replace(strNomeArquivo, "%cv", VB6.Format(strConvenio, "000000"))
                        strExtensaoArq = IIf(IsDBNull(iRow("nmarqextesao")), "???", iRow("nmarqextesao"))
                        strNomeArquivo = strNomeArquivo & "." & strExtensaoArq
                    End If
                Next
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Buscadados", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Sub cbProcessar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbProcessar.Click
        ' The checkbox picks the source invoice table. Both fragments alias it as f, and every
        ' column reference in the invoice query depends on that alias.
        If chkTrans.CheckState Then
            strTabela = "nftransicao as f"
        Else
            strTabela = "nf as f"
        End If

        ' Only a tipo other than index 0 generates a file. The first three characters of the
        ' selected item are the bank number, and for 104, 341 or 200 the click returns without
        ' writing anything or showing a message.
        If cmbTipo.SelectedIndex <> 0 Then
            If Mid(VB6.GetItemString(cbxBanco, cbxBanco.SelectedIndex), 1, 3) = "104" Then
                Exit Sub
            ElseIf Mid(VB6.GetItemString(cbxBanco, cbxBanco.SelectedIndex), 1, 3) = "341" Then
                Exit Sub
            ElseIf Mid(VB6.GetItemString(cbxBanco, cbxBanco.SelectedIndex), 1, 3) = "200" Then
                Exit Sub
            Else
                GerarArquivoRemessaBoleto()
            End If
        End If

    End Sub

    'Valor de texto pronto para ser colocado entre aspas simples no SQL
    Private Function fTextoSql(ByVal sValor As String) As String
        Return Replace(Replace(sValor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Writes the remittance file in one pass: the file header and lot header, then four segment
    ''' lines (P, Q, R, S) per invoice row, then a lot trailer and a file trailer. It reads the
    ''' shared fields set by Buscadados, so a bank must have been selected first, plus the zone,
    ''' book, account and month boxes. FileOpen in Output mode replaces any existing file at txtDir.
    ''' When rows were written, it stores the header sequence in bancos unless sFiltraBancos is "N".
    ''' </summary>
    Private Sub GerarArquivoRemessaBoleto()
        Dim strFiltro As String
        Dim strTexto As String
        Dim strTipoLinha As String
        Dim strArqLog As String
        Dim strTexto1 As String
        Dim strTexto2 As String
        Dim k As Integer

        Dim strCodEmpresa As String
        Dim strNomeEmpresa As String
        Dim strNomeEmpresaReduzido As String
        Dim strAgencia As String
        Dim strAgenciaDV As String
        Dim strNumSequencial As String
        Dim strNomeBanco As String
        Dim strConta As String
        Dim strContaDV As String
        Dim strNumInscCliente As String
        Dim strNomeCliente As String
        Dim strEndercoCliente As String
        Dim dblTotIteracao As Double
        Dim strCodBarra As String
        Dim strDataIns As String
        Dim strNroConvenio As String = "756"
        Dim strErro As String
        Dim strDecodifica As String
        Dim strFrenteRua As String

        Dim strConsReg As String
        Dim strZonaCli As String
        Dim strLivroCli As String
        Dim strContaCli As String
        Dim strNome As String
        Dim dblNumNf As Double
        Dim strFlgEnvio As String
        Dim strBairro As String
        Dim strCidade As String
        Dim strEstado As String
        Dim strCep As String
        Dim strCepComplemento As String
        Dim strCpfCnpj As String
        Dim strTipoInsc As String
        Dim dtVencimento As Date
        Dim strVenc As String
        Dim strDataEmissao As String
        Dim strValorTotal As String
        Dim strValorParc As String
        Dim strConsumidor As String
        Dim strConsumidor1 As String
        Dim indexLista As Short = 0

        Dim iFileNo As Short

        Dim objBanco As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim objDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

        Try
            strErro = ""
            ' An empty destination path stops the run before any file is opened.
            If Len(Trim(txtDir.Text)) = 0 Then
                MsgBox("Arquivo de destino não foi informado!", MsgBoxStyle.Information, "Mensagem do Sistema")
                txtDir.Focus()
                Exit Sub
            Else
                strArqLog = Trim(txtDir.Text)
            End If
            Cursor = Cursors.WaitCursor
            ' FreeFile returns a positive number, so the Catch block closes the file whenever the
            ' number was assigned.
            iFileNo = FreeFile()
            FileOpen(iFileNo, strArqLog, OpenMode.Output)
            '==================DADOS BANCARIOS DA EMPRESA

            Call sDadosEmpresa(LImagem, sNomeEmpresa, sEnderecoEmpresa, sCepEmpresa, sCidadeEmpresa, sUFempresa, sBairroEmpresa,
                               sFoneEmpresa, sWebEmpresa, scpfCNPF)

            strCodEmpresa = "4042"

            strAgencia = "8"

            ' After dashes are removed, the configured account's last character is taken as its
            ' check digit: "12345-6" gives account 12345 and digit 6. The account is then passed
            ' to PreparaCampo with width 12 and fill 0.
            strConta = GetConfig("numero.conta.corrente.sicoob")
            strConta = Replace(strConta, "-", "")

            strContaDV = Strings.Right(strConta, 1)
            strConta = Mid(strConta, 1, Len(strConta) - 1)
            strConta = PreparaCampo(strConta, 0, 12, "0")

            strAgenciaDV = "0"
            ' This value is overwritten below from sNomeEmpresa, and the 40-wide result is the one
            ' segment Q writes.
            strNomeEmpresa = PreencheCampo(Mid(gstrEmpresa_Sigla, 1, 30), 20, " ", "D")
            ' The company's CPF/CNPJ loses dots, slashes, dashes and backslashes, so
            ' 11.222.333/0001-44 becomes 11222333000144 before it is fitted to 15 characters.
            strNumInscCliente = Replace(Replace(Replace(Replace(scpfCNPF, ".", ""), "/", ""), "-", ""), "\", "")
            strNumInscCliente = PreparaCampo(strNumInscCliente, 0, 15, "0")
            strDataIns = VB6.Format(Today, "yyyymmdd")

            strConvenio = PreparaCampo(strConvenio, 1, 20, " ")

            strNrBco = PreparaCampo(strNrBco, 0, 3, "0")
            strNmBco = PreparaCampo(strNmBco, 1, 20, " ")

            strNomeEmpresa = PreparaCampo(sNomeEmpresa, 1, 40, " ")
            strNomeEmpresaReduzido = PreparaCampo(sNomeEmpresa, 1, 30, " ")
            ' Captures the sequence loaded by Buscadados before lngSequencial is reused. The same
            ' text feeds the file header and, through Val, the final UPDATE.
            strNumSequencial = PreparaCampo(CStr(lngSequencial), 0, 6, "0")

            strNomeBanco = "SICOOB"
            strNomeBanco = PreparaCampo(strNomeBanco, 1, 30, " ")

            ' From here lngSequencial is the lot number 1, used in the lot header and on every detail
            ' line. The value loaded by Buscadados, captured in strNumSequencial above, goes in the
            ' file header and is stored as the bank's boleto sequence.
            lngSequencial = 1
            '============================PRIMEIRA LINHA DO ARQUIVO
            strTexto1 = strNroConvenio
            ' File header, with lot 0000 and record type 0. Pieces are appended strictly in order,
            ' so changing any width shifts every later column.
            strTexto1 = strTexto1 & "0000"
            strTexto1 = strTexto1 & "0"
            strTexto1 = strTexto1 & New String(" ", 9)
            strTexto1 = strTexto1 & "2"
            ' Drops the first character of the 15-character inscription, leaving 14 characters
            ' here, while the lot header writes all 15.
            strTexto1 = strTexto1 & Mid(strNumInscCliente, 2, Len(strNumInscCliente))
            strTexto1 = strTexto1 & New String(" ", 20)
            strTexto1 = strTexto1 & PreparaCampo(strCodEmpresa, 0, 5, "0")
            strTexto1 = strTexto1 & strAgencia
            strTexto1 = strTexto1 & strConta
            strTexto1 = strTexto1 & strContaDV
            strTexto1 = strTexto1 & strAgenciaDV
            strTexto1 = strTexto1 & RetiraAcentuacao(strNomeEmpresaReduzido)
            strTexto1 = strTexto1 & strNomeBanco
            strTexto1 = strTexto1 & New String(" ", 10)
            strTexto1 = strTexto1 & "1"
            ' Generation date and time come from the clock at write time, written as ddMMyyyy and
            ' then HHmmss.
            strTexto1 = strTexto1 & Format(Date.Now, "ddMMyyyy")
            strTexto1 = strTexto1 & Format(Date.Now, "HHmmss")
            ' Six-digit sequence from Buscadados; this is the value later saved as
            ' sequencialboleto.
            strTexto1 = strTexto1 & strNumSequencial
            strTexto1 = strTexto1 & "081"
            strTexto1 = strTexto1 & "00000"
            strTexto1 = strTexto1 & New String(" ", 20)
            strTexto1 = strTexto1 & New String(" ", 20)
            strTexto1 = strTexto1 & New String(" ", 29)
            PrintLine(iFileNo, strTexto1)
            '====================================
            '==============REGISTRO TIPO 01
            strTexto2 = strNroConvenio
            ' Lot header: the lot number from lngSequencial, now 1, in a four-digit field, then
            ' record type 1 and operation R.
            strTexto2 = strTexto2 & PreparaCampo(Str(lngSequencial), 0, 4, "0")
            strTexto2 = strTexto2 & "1"
            strTexto2 = strTexto2 & "R"
            strTexto2 = strTexto2 & "01"
            strTexto2 = strTexto2 & New String(" ", 2)
            strTexto2 = strTexto2 & "040"
            strTexto2 = strTexto2 & New String(" ", 1)
            strTexto2 = strTexto2 & "2"
            strTexto2 = strTexto2 & strNumInscCliente
            strTexto2 = strTexto2 & New String(" ", 20)
            strTexto2 = strTexto2 & PreparaCampo(strCodEmpresa, 0, 5, "0")
            strTexto2 = strTexto2 & strAgencia
            strTexto2 = strTexto2 & strConta
            strTexto2 = strTexto2 & strContaDV
            strTexto2 = strTexto2 & New String(" ", 1)
            strTexto2 = strTexto2 & RetiraAcentuacao(strNomeEmpresaReduzido)
            strTexto2 = strTexto2 & New String(" ", 40)
            strTexto2 = strTexto2 & New String(" ", 40)
            ' The same lot number is repeated here in an eight-digit field.
            strTexto2 = strTexto2 & PreparaCampo(Str(lngSequencial), 0, 8, "0")
            strTexto2 = strTexto2 & Format(Date.Now, "ddMMyyyy")
            strTexto2 = strTexto2 & "00000000"
            strTexto2 = strTexto2 & New String(" ", 33)
            PrintLine(iFileNo, strTexto2)
            '====================================
            If Len(Trim(txtZona.Text)) > 0 Then strFiltro = strFiltro & "  AND f.zona = '" & fTextoSql(txtZona.Text) & "' "
            If Len(Trim(txtLivro.Text)) > 0 Then strFiltro = strFiltro & "  AND f.livro = '" & fTextoSql(txtLivro.Text) & "' "
            If Len(Trim(txtConta.Text)) > 0 Then strFiltro = strFiltro & "  AND f.conta = '" & fTextoSql(txtConta.Text) & "' "

            strsql = "SELECT ub.zona, "
            strsql = strsql & " ub.livro,"
            strsql = strsql & " ub.conta, "
            strsql = strsql & " ub.agenc, "
            strsql = strsql & " ub.cc, "
            strsql = strsql & " ub.nome,"
            strsql = strsql & " f.datavenc,"
            strsql = strsql & " f.valortot, "
            strsql = strsql & " f.valorliq, "
            strsql = strsql & " f.unid_id, "
            strsql = strsql & " f.cons_id, "
            strsql = strsql & " f.numnf, "
            strsql = strsql & " ub.flg_aviso_debito, "
            strsql = strsql & " f.dataem, "
            strsql = strsql & " c.cpf_cnpj as cpfcnpjconsumidor, "
            strsql = strsql & " c.nome as nomeconsumidor, "
            strsql = strsql & " ub.end as endconsumidor, "
            strsql = strsql & " ub.bairro as bairroconsumidor, "
            strsql = strsql & " ub.cidade as cidadeconsumidor, "
            strsql = strsql & " ub.cep as cepconsumidor, "
            strsql = strsql & " ub.uf as ufconsumidor, "
            strsql = strsql & " e.endereco as endconsumidorEmpresa, "
            strsql = strsql & " e.bairro as bairroconsumidorEmpresa, "
            strsql = strsql & " e.municipio as cidadeconsumidorEmpresa, "
            strsql = strsql & " e.cep as cepconsumidorEmpresa, "
            strsql = strsql & " e.uf as ufconsumidorEmpresa, "
            strsql = strsql & " c.consreg, f.codbarra, f.codbarra_imagem  "
            ' strTabela supplies the f alias. The cross join with empresa adds the company's
            ' address columns to every row, and the loop uses them as a fallback.
            strsql = strsql & " FROM uc_faturamento ub INNER JOIN " & strTabela & " ON(f.unid_id = ub.id) "
            strsql = strsql & "                        INNER JOIN consum c ON(c.consreg = f.cons_id) "
            ' The LeitMensal join and its ocorrenc condition are added only for the transition
            ' table. A missing reading row leaves l.ocorrenc null, so such invoices pass only when
            ' f.flgmedfat = 'S'.
            If InStr(strTabela, "nftransicao") > 0 Then
                strsql = strsql & " LEFT JOIN LeitMensal L on(l.zona = f.zona AND l.Livro = f.Livro AND l.conta = f.conta AND l.cons_id = f.cons_id AND l.unid_id = f.unid_id) "
            End If
            strsql = strsql & " CROSS JOIN empresa e"
            ' Both branches require the month, flgst 'C' and valorliq above zero. Only the non-"N"
            ' branch also limits rows to the selected bank's banarrec, formatted to three digits,
            ' so ban_id 7 becomes 007.
            If sFiltraBancos = "N" Then
                strsql = strsql & "  WHERE 1=1 "
                strsql = strsql & "  AND f.mesano = '" & fTextoSql(txtMesAno.Text) & "'"
                strsql = strsql & "  AND f.flgst = 'C' "
                strsql = strsql & "  AND f.valorliq > 0 "
            Else
                strsql = strsql & "  WHERE 1=1 "
                strsql = strsql & "  AND f.mesano = '" & fTextoSql(txtMesAno.Text) & "'"
                strsql = strsql & "  AND f.banarrec = " & VB6.Format(iintBanID, "000")
                strsql = strsql & "  AND f.flgst = 'C' "
                strsql = strsql & "  AND f.valorliq > 0 "
            End If
            If InStr(strTabela, "nftransicao") > 0 Then
                strsql = strsql & " AND (l.ocorrenc <> 97 OR f.flgmedfat = 'S')"
            End If
            strsql = strsql & strFiltro

            objBanco.QUERY_NAME = strsql
            Dim rs = objDados.Consultar(objBanco)

            ' With no rows, the two header lines already written stay in the file, which is closed
            ' without trailers and without touching the stored sequence.
            If rs.Rows.Count > 0 Then
                dblTotIteracao = 0
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, rs.Rows.Count, "")
                ' k keeps the row count for the lot trailer, which counts four detail lines per
                ' invoice.
                k = rs.Rows.Count
                For Each iRow As DataRow In rs.Rows
                    ' Nulls become empty text or zero-filled defaults, so the fixed-width fields
                    ' below can still be built.
                    strConsReg = IIf(IsDBNull(iRow("consreg")), "", iRow("consreg"))
                    strZonaCli = IIf(IsDBNull(iRow("Zona")), "000", iRow("Zona"))
                    strLivroCli = IIf(IsDBNull(iRow("Livro")), "00", iRow("Livro"))
                    strContaCli = IIf(IsDBNull(iRow("Conta")), "000000", iRow("Conta"))
                    strNome = IIf(IsDBNull(iRow("nome")), "", iRow("nome"))
                    dblNumNf = IIf(IsDBNull(iRow("numNf")), 0, iRow("numNf"))
                    strFlgEnvio = IIf(IsDBNull(iRow("flg_aviso_debito")), "N", iRow("flg_aviso_debito"))
                    strNomeCliente = IIf(IsDBNull(iRow("nomeconsumidor")), "", iRow("nomeconsumidor"))
                    strBairro = IIf(IsDBNull(iRow("bairroconsumidor")), "", iRow("bairroconsumidor"))
                    strCidade = IIf(IsDBNull(iRow("cidadeconsumidor")), "", iRow("cidadeconsumidor"))
                    strEstado = IIf(IsDBNull(iRow("ufconsumidor")), "", iRow("ufconsumidor"))
                    strCep = IIf(IsDBNull(iRow("cepconsumidor")), "", iRow("cepconsumidor"))
                    strCpfCnpj = IIf(IsDBNull(iRow("cpfcnpjconsumidor")), "", iRow("cpfcnpjconsumidor"))
                    strEndercoCliente = IIf(IsDBNull(iRow("endconsumidor")), "", iRow("endconsumidor"))
                    strDecodifica = IIf(IsDBNull(iRow("codbarra")), "", iRow("codbarra"))
                    strFrenteRua = IIf(IsDBNull(iRow("CodBarra_imagem")), "", iRow("CodBarra_imagem"))
                    ' If any one of address, district, state, city or CEP is empty, all five are
                    ' replaced by the company's values from the cross-joined empresa columns; the
                    ' consumer name is kept.
                    If strEndercoCliente = "" Or strBairro = "" Or strEstado = "" Or strCidade = "" Or strCep = "" Then
                        strEndercoCliente = IIf(IsDBNull(iRow("endconsumidorEmpresa")), "", iRow("endconsumidorEmpresa"))
                        strBairro = IIf(IsDBNull(iRow("bairroconsumidorEmpresa")), "", iRow("bairroconsumidorEmpresa"))
                        strCidade = IIf(IsDBNull(iRow("cidadeconsumidorEmpresa")), "", iRow("cidadeconsumidorEmpresa"))
                        strCep = IIf(IsDBNull(iRow("cepconsumidorEmpresa")), "", iRow("cepconsumidorEmpresa"))
                        strCep = Replace(Replace(strCep, ".", ""), "-", "")
                        strEstado = IIf(IsDBNull(iRow("ufconsumidorEmpresa")), "", iRow("ufconsumidorEmpresa"))
                    End If
                    ' Text fields are cut with Mid to their width before PreparaCampo, so long
                    ' values are truncated instead of widening the line.
                    strNomeCliente = PreparaCampo(Mid(strNomeCliente, 1, 40), 1, 40, " ")
                    strBairro = PreparaCampo(Mid(strBairro, 1, 15), 1, 15, " ")
                    strCidade = PreparaCampo(Mid(strCidade, 1, 15), 1, 15, " ")
                    strEstado = PreparaCampo(Mid(strEstado, 1, 2), 1, 2, " ")
                    strEndercoCliente = PreparaCampo(Mid(strEndercoCliente, 1, 40), 1, 40, " ")
                    ' Only dashes are stripped from the consumer CEP, while the fallback also
                    ' strips dots. 01310-100 becomes 01310100 and splits into 01310 and complement
                    ' 100. Any other length, such as a dotted 01.310-100 from the consumer row,
                    ' writes 00000 and 000.
                    strCep = Replace(Trim(strCep), "-", "")
                    If Len(Trim(strCep)) = 8 Then
                        strCepComplemento = Strings.Right(strCep, 3)
                        strCep = PreparaCampo(Mid(strCep, 1, 5), 0, 5, 0)
                    Else
                        strCep = "00000"
                        strCepComplemento = "000"
                    End If
                    strCpfCnpj = Replace(Replace(Replace(Replace(strCpfCnpj, ".", ""), "/", ""), "-", ""), "\", "")
                    ' Fewer than 14 digits gives type 1 and anything longer gives 2. An 11-digit
                    ' CPF therefore gives 1, a 14-digit CNPJ gives 2, and an empty value also
                    ' gives 1.
                    strTipoInsc = IIf(Len(strCpfCnpj) < 14, "1", "2")
                    strCpfCnpj = PreparaCampo(strCpfCnpj, 0, 15, "0")
                    dtVencimento = VB6.Format(IIf(IsDBNull(iRow("datavenc")), "00000000", iRow("datavenc")), "dd/MM/yyyy")
                    ' Due and issue dates are written as ddMMyyyy, eight digits each.
                    strVenc = VB6.Format(IIf(IsDBNull(iRow("datavenc")), "00000000", iRow("datavenc")), "ddMMyyyy")
                    strVenc = PreparaCampo(strVenc, 0, 8, "0")
                    strDataEmissao = VB6.Format(IIf(IsDBNull(iRow("dataem")), "00000000", iRow("dataem")), "ddMMyyyy")
                    strDataEmissao = PreparaCampo(strDataEmissao, 0, 8, "0")
                    ' The net value fills the 15-wide title value, and dblTotIteracao sums the
                    ' same column for the lot trailer.
                    strValorTotal = PreparaCampo(IIf(IsDBNull(iRow("Valorliq")), 0, iRow("Valorliq")), 0, 15, "0")
                    strValorParc = IIf(IsDBNull(iRow("Valorliq")), 0, iRow("Valorliq"))
                    dblTotIteracao = dblTotIteracao + IIf(IsDBNull(iRow("Valorliq")), 0, iRow("Valorliq"))
                    strNome = Mid(Trim(strNome), 1, 34)
                    strConsumidor = strZonaCli & strLivroCli & strContaCli
                    ' The collection number is the month text without slashes, formatted to six
                    ' digits, followed by zone, book and account. That makes 17 characters when
                    ' the stored values have 3, 2 and 6 characters, fitted to 25.
                    strConsumidor1 = VB6.Format(Replace(txtMesAno.Text, "/", ""), "000000") & Trim(strConsumidor)
                    strConsumidor1 = PreparaCampo(strConsumidor1, 1, 25, " ")

                    ' Takes eight characters starting at position 34 of codbarra_imagem. A shorter
                    ' or empty value gives fewer characters or none, and the result is then fitted
                    ' to 10 with fill 0.
                    strCodBarra = Mid(strFrenteRua, 34, 8)

                    strCodBarra = PreparaCampo(strCodBarra, 0, 10, "0")

                    '============================================================================== #01 Segmento: P
                    indexLista = indexLista + 1
                    strTipoLinha = "P"
                    strTexto = strNroConvenio
                    strTexto = strTexto & PreparaCampo(Str(lngSequencial), 0, 4, "0") 'Codigo do Lote
                    strTexto = strTexto & "3"                                         'Tipo Registro
                    strTexto = strTexto & PreparaCampo(Str(indexLista), 0, 5, "0")    'Num Seq Registro
                    strTexto = strTexto & strTipoLinha                                'Cod Segmento
                    strTexto = strTexto & New String(" ", 1)
                    strTexto = strTexto & "02"                                        'Cod Mov Remessa 
                    strTexto = strTexto & PreparaCampo(strCodEmpresa, 0, 5, "0")      'Ag.Debito
                    strTexto = strTexto & strAgencia
                    strTexto = strTexto & strConta
                    strTexto = strTexto & strContaDV
                    strTexto = strTexto & New String(" ", 1)
                    strTexto = strTexto & strCodBarra & "01011" & New String(" ", 5)
                    strTexto = strTexto & "1"                                        'Identificação da posição da entidade beneficiaria
                    strTexto = strTexto & "0"                                        'Guarda valor/quantidade varivavel
                    strTexto = strTexto & New String(" ", 1)                         'Brancos
                    strTexto = strTexto & "2"                                        'Numero da carteira com detalhe U.C.
                    strTexto = strTexto & "2"                                        'Variação de Carteira com detalhe U.C.
                    strTexto = strTexto & PreparaCampo(dblNumNf, 1, 15, " ")         'Numero da fatura com detalhe U.C.
                    strTexto = strTexto & strVenc                                    'Vencimento
                    strTexto = strTexto & strValorTotal                              'Valor do titulo com detalhe U.C.
                    strTexto = strTexto & "00000"                                    'Agencia Beneficiário
                    strTexto = strTexto & New String(" ", 1)
                    strTexto = strTexto & "02"                                       'Duplicata
                    strTexto = strTexto & "N"                                        'Identificação
                    strTexto = strTexto & strDataEmissao                             'Data de emissão
                    strTexto = strTexto & "0"                                        'Primeira instrução
                    strTexto = strTexto & "00000000"                                 'Segunda instrução
                    strTexto = strTexto & "000000000000000"                          'Valor por dia de atraso 
                    strTexto = strTexto & "0"                                        'Código do desconto
                    strTexto = strTexto & "00000000"                                 'Data de concessão do desconto
                    strTexto = strTexto & "000000000000000"                          'Valor do Desconto por dia
                    strTexto = strTexto & "000000000000000"                          'Valor do IOF
                    strTexto = strTexto & "000000000000000"
                    strTexto = strTexto & strConsumidor1                             'Numero da cobrança
                    strTexto = strTexto & "3"                                        'Código de Protesto
                    strTexto = strTexto & "00"                                       'Número de Dias para Protesto
                    strTexto = strTexto & "0"                                        'Codigo para Baixar/Devolver
                    strTexto = strTexto & New String(" ", 3)                         'Numero do Cod. da Instrução
                    strTexto = strTexto & "09"                                       'Codigo da Moeda
                    strTexto = strTexto & "0000000000"                               'Nro do Contrato da Operacao de Credito
                    strTexto = strTexto & New String(" ", 1)                         'Brancos
                    PrintLine(iFileNo, strTexto)
                    '============================================================================== #02 Segmento: Q
                    indexLista = indexLista + 1
                    ' Segment Q carries the payer: inscription type and number, name, address,
                    ' district, CEP and complement, city and state. These are followed by the
                    ' company's inscription and name.
                    strTipoLinha = "Q"
                    strTexto = strNroConvenio
                    strTexto = strTexto & PreparaCampo(Str(lngSequencial), 0, 4, "0") 'Codigo do Lote
                    strTexto = strTexto & "3"                                         'Tipo Registro
                    strTexto = strTexto & PreparaCampo(Str(indexLista), 0, 5, "0")    'Num Seq Registro
                    strTexto = strTexto & strTipoLinha                                'Tipo Seguimento
                    strTexto = strTexto & New String(" ", 1)
                    strTexto = strTexto & "02"
                    strTexto = strTexto & strTipoInsc
                    strTexto = strTexto & strCpfCnpj
                    strTexto = strTexto & RetiraAcentuacao(strNomeCliente)
                    strTexto = strTexto & RetiraAcentuacao(strEndercoCliente)
                    strTexto = strTexto & RetiraAcentuacao(strBairro)
                    strTexto = strTexto & strCep
                    strTexto = strTexto & strCepComplemento
                    strTexto = strTexto & RetiraAcentuacao(strCidade)
                    strTexto = strTexto & strEstado
                    strTexto = strTexto & "2"
                    strTexto = strTexto & strNumInscCliente
                    strTexto = strTexto & RetiraAcentuacao(strNomeEmpresa)
                    strTexto = strTexto & "000"
                    strTexto = strTexto & New String(" ", 20)
                    strTexto = strTexto & New String(" ", 8)
                    PrintLine(iFileNo, strTexto)
                    '============================================================================== #03 Segmento: R
                    indexLista = indexLista + 1
                    ' Segment R is built entirely from fixed zeros and blanks; no invoice data
                    ' goes into it.
                    strTipoLinha = "R"
                    strTexto = strNroConvenio
                    strTexto = strTexto & PreparaCampo(Str(lngSequencial), 0, 4, "0") 'Codigo do Lote
                    strTexto = strTexto & "3"                                         'Tipo Registro
                    strTexto = strTexto & PreparaCampo(Str(indexLista), 0, 5, "0")    'Num Seq Registro
                    strTexto = strTexto & strTipoLinha                               'Cod Segmento
                    strTexto = strTexto & New String(" ", 1)
                    strTexto = strTexto & "02"
                    strTexto = strTexto & "0"
                    strTexto = strTexto & "00000000"
                    strTexto = strTexto & "000000000000000"
                    strTexto = strTexto & "0"
                    strTexto = strTexto & "00000000"
                    strTexto = strTexto & "000000000000000"
                    strTexto = strTexto & "0"
                    strTexto = strTexto & "00000000"
                    strTexto = strTexto & "000000000000000"
                    strTexto = strTexto & New String(" ", 10)
                    strTexto = strTexto & New String(" ", 40)
                    strTexto = strTexto & New String(" ", 40)
                    strTexto = strTexto & New String(" ", 20)
                    strTexto = strTexto & "00000000"
                    strTexto = strTexto & "000"
                    strTexto = strTexto & "00000"
                    strTexto = strTexto & New String(" ", 1)
                    strTexto = strTexto & "000000000000"
                    strTexto = strTexto & New String(" ", 1)
                    strTexto = strTexto & New String(" ", 1)
                    strTexto = strTexto & "0"
                    strTexto = strTexto & New String(" ", 9)
                    PrintLine(iFileNo, strTexto)
                    '============================================================================== #04 Segmento: S
                    indexLista = indexLista + 1
                    ' Segment S likewise holds only the constant 3 and blank text areas.
                    strTipoLinha = "S"
                    strTexto = strNroConvenio
                    strTexto = strTexto & PreparaCampo(Str(lngSequencial), 0, 4, "0") 'Codigo do Lote
                    strTexto = strTexto & "3"                                         'Tipo Registro
                    strTexto = strTexto & PreparaCampo(Str(indexLista), 0, 5, "0")    'Num Seq Registro
                    strTexto = strTexto & strTipoLinha                                'Cod Segmento
                    strTexto = strTexto & New String(" ", 1)
                    strTexto = strTexto & "02"
                    strTexto = strTexto & "3"
                    strTexto = strTexto & New String(" ", 40)
                    strTexto = strTexto & New String(" ", 40)
                    strTexto = strTexto & New String(" ", 40)
                    strTexto = strTexto & New String(" ", 40)
                    strTexto = strTexto & New String(" ", 40)
                    strTexto = strTexto & New String(" ", 22)
                    PrintLine(iFileNo, strTexto)
                    ' Advances the progress display once per invoice, after all four of its lines
                    ' are written.
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 1, "")
                Next
                ' After the loop indexLista is 4k+1, and it is raised once more before the file
                ' trailer.
                indexLista = indexLista + 1
                '============================================================================== TRAILER DO LOTE
                strTexto = strNroConvenio
                strTexto = strTexto & PreparaCampo(Str(lngSequencial), 0, 4, "0") 'Codigo do Lote
                strTexto = strTexto & "5"                                        'Tipo Registro
                strTexto = strTexto & New String(" ", 9)
                ' The record count is k*4, which covers the detail lines only, so three invoices
                ' give 000012. The title count is k, and the amount is the summed valorliq.
                strTexto = strTexto & PreparaCampo(Str(k * 4), 0, 6, "0")        'quantidade de registros no lote
                strTexto = strTexto & PreparaCampo(Str(k), 0, 6, "0")            'Qtd de titulos em cobranca
                strTexto = strTexto & PreparaCampo(Str(dblTotIteracao), 0, 17, "0")  'Valor total dos titulos em carteira com detalhe U.C. 
                strTexto = strTexto & "000000"
                strTexto = strTexto & "00000000000000000"
                strTexto = strTexto & "000000"
                strTexto = strTexto & "00000000000000000"
                strTexto = strTexto & "000000"
                strTexto = strTexto & "00000000000000000"
                strTexto = strTexto & New String(" ", 8)
                strTexto = strTexto & New String(" ", 117)
                PrintLine(iFileNo, strTexto)
                'FIM DO ARQUIVO
                indexLista = indexLista + 1
                strTexto = strNroConvenio
                strTexto = strTexto & "9999"
                strTexto = strTexto & "9"
                strTexto = strTexto & New String(" ", 9)
                strTexto = strTexto & "000001"
                ' indexLista is 4k+2 here, so indexLista + 2 equals 4k+4, the line count of the
                ' whole file: 2 headers, 4k details and 2 trailers. Three invoices give 16,
                ' written as 000016.
                strTexto = strTexto & PreparaCampo(Str(indexLista + 2), 0, 6, "0")
                strTexto = strTexto & "000000"
                strTexto = strTexto & New String(" ", 205)
                PrintLine(iFileNo, strTexto)
                ' The file is closed before the message and the UPDATE, so its contents are
                ' complete even if the UPDATE then fails.
                FileClose(iFileNo)
                MsgBox("Processo Concluído! Arquivo gerado: " & Trim(txtDir.Text), MsgBoxStyle.Information, "Mensagem do Sistema")
                'Update último seqüencial gerado para o bco selecionado
                If Not (sFiltraBancos = "N") Then
                    ' Stores the header sequence as Val of the six-digit text, so 000042 becomes
                    ' 42; Buscadados adds one on the next selection.
                    strsql = "UPDATE bancos SET sequencialboleto = " & Val(strNumSequencial) & " WHERE bancos.ban_id = " & iintBanID
                    objBanco.QUERY_NAME = strsql
                    objDados.Execute(objBanco)
                End If
            Else
                MsgBox("Nao foram encontrados registros para sua seleção", MsgBoxStyle.Information, "Mensagem do Sistema")
                FileClose(iFileNo)
            End If
            Cursor = Cursors.Default
        Catch ex As Exception
            ' Closes the file if it was opened, which leaves a partly written file on disk holding
            ' whatever lines had been written.
            If iFileNo > 0 Then FileClose(iFileNo)
            Cursor = Cursors.Default
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GerarArquivoRemessaBoleto", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cbSalvarArq_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSalvarArq.Click
        'Componente para Gerar as Pastas 
        Try
            If fbdBanco.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' Unlike Load, this puts a backslash between folder and name. It uses the derived
                ' name when there is one, without the Seq prefix that the selection handler may
                ' add.
                txtDir.Text = fbdBanco.SelectedPath & "\" & IIf(strNomeArquivo = "", strNomeArquivoSecundario, strNomeArquivo)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cbSalvarArq_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Leave
        'Tem-se q manter assim pois reformata toda vez q eh modificada a data
        Try
            txtMesAno.Text = fdataBanco(txtMesAno.Text)

            ' An empty result from fdataBanco keeps focus in the box. Otherwise the bank data are
            ' loaded again and the sequence box is refreshed.
            If Len(Trim(txtMesAno.Text)) < 1 Then
                MsgBox("Mês/ano inválidos!", MsgBoxStyle.Exclamation, "Aviso !")
                txtMesAno.Focus()
            ElseIf Len(Trim(txtMesAno.Text)) > 0 Then

                ' The reload is skipped when the bank list has no text, as in the disabled "N"
                ' mode; txtSequencial is still refreshed from the last value loaded.
                If cbxBanco.Text <> "" Then
                    iintBanID = VB6.GetItemData(cbxBanco, cbxBanco.SelectedIndex)
                    Call Buscadados()
                End If

                txtSequencial.Text = Trim(Str(lngSequencial))

                If Not istrMesAnoAnt = txtMesAno.Text Then
                    istrMesAnoAnt = txtMesAno.Text
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtMesAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMesAno.Enter
        Try

            With txtMesAno
                ' Selects the whole month text on entry, so typing replaces it before the Leave
                ' handler reformats it.
                .SelectionStart = 0
                .SelectionLength = Len(txtMesAno.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtMesAno_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
