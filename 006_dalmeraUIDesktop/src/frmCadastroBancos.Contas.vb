' Backs the bank registration form. It toggles whether the bank's input fields can be edited and
' sets their background colour to match. It switches between the search panel and the registration
' panel. It fills the credit and debit account boxes from the chart-of-accounts repository by id,
' and it builds a bank entity from the form fields to insert through the bank repository. The
' Localizar methods write the account code and mask boxes that lInsert later reads back into
' ID_CONTA_* and CONTA_*. Each method wraps its body in Try and reports failures in a message box
' naming the routine, so callers get no exception.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio

Partial Friend Class frmCadastroBancos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enables or disables the bank data fields together. An enabled box gets the Window system
    ''' colour and a disabled one the Control colour, passed through OLE colour values because IIf
    ''' returns Object.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)

        Try

            txtBanId.Enabled = ablnModo
            txtBanId.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(ablnModo, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            txtNrBco.Enabled = ablnModo
            txtNrBco.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(ablnModo, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            txtAgencia.Enabled = ablnModo
            txtAgencia.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(ablnModo, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            txtNmBco.Enabled = ablnModo
            txtNmBco.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(ablnModo, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            txtEndereco.Enabled = ablnModo
            txtEndereco.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(ablnModo, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            txtBairro.Enabled = ablnModo
            txtBairro.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(ablnModo, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            txtCidade.Enabled = ablnModo
            txtCidade.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(ablnModo, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            txtUf.Enabled = ablnModo
            txtUf.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(ablnModo, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            txtConvenio.Enabled = ablnModo
            txtConvenio.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(ablnModo, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            txtDddTel.Enabled = ablnModo
            txtDddTel.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(ablnModo, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            txtTelefone.Enabled = ablnModo
            txtTelefone.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(ablnModo, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            chkDebito.Enabled = ablnModo
            ' The sequence, file name, extension and mask boxes follow whether chkDebito is
            ' checked (CheckState 1), not ablnModo. They stay editable with ablnModo False if the
            ' box is checked, and stay disabled with ablnModo True if it is unchecked.
            txtSequencial.Enabled = chkDebito.CheckState = 1
            txtSequencial.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(chkDebito.CheckState = 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            txtNmArquivo.Enabled = chkDebito.CheckState = 1
            txtNmArquivo.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(chkDebito.CheckState = 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
            txtNmArqExtensao.Enabled = chkDebito.CheckState = 1
            txtNmArqExtensao.BackColor = System.Drawing.ColorTranslator.FromOle(IIf(chkDebito.CheckState = 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))

            ' The range here is fixed at indexes 0 to 13, whereas lInsert reads txtB04 up to its
            ' UBound.
            For ibaixa As Short = 0 To 13

                txtB04(ibaixa).Enabled = chkDebito.CheckState = 1
                txtB04(ibaixa).BackColor = System.Drawing.ColorTranslator.FromOle(IIf(chkDebito.CheckState = 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))

            Next

            ' The account boxes and the three flag checkboxes change only Enabled, not BackColor.
            mskContaCredito.Enabled = ablnModo
            mskContaDebito.Enabled = ablnModo
            txtcoddeb.Enabled = ablnModo
            txtcodcred.Enabled = ablnModo
            chkAtivo.Enabled = ablnModo
            chkComercio.Enabled = ablnModo
            chkContabiliza.Enabled = ablnModo


        Catch ex As Exception

            ' Err.Description carries the message of the exception just caught.
            MessageBox.Show($"Ocorreu o Erro: {Err.Description} - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub

    ''' <summary>
    ''' True shows and enables the search panel and disables the registration panel. False hides
    ''' search and enables registration, so both panels are never enabled at once.
    ''' </summary>
    Private Sub LigDesFrame(ByVal ablnModo As Boolean)

        Try

            fmePesquisa.Visible = ablnModo
            fmePesquisa.Enabled = ablnModo
            fmeCadastro.Enabled = Not ablnModo

        Catch ex As Exception

            MessageBox.Show($"Ocorreu o Erro: {Err.Description} - Rotina: LigDesFrame", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Looks up a chart-of-accounts entry by id and shows its account number without dots in
    ''' mskContaCredito, so "1.1.02" becomes "1102". txtcodcred receives the id only when the lookup
    ''' returns rows.
    ''' </summary>
    Public Sub LocalizarContaCred(ByVal id As Double)
        Dim Response As Object
        Dim lista As Object
        Dim strvalor As String

        Dim planocontas As New entidadePlanoContas
        Dim planocontasRepositorio As New repositorioPlanoContas

        Try
            ' The filter carries an empty CONTA, the given ID and ATIVO 1. Which of these fields
            ' narrow the query is up to repositorioPlanoContas.Select.
            planocontas.CONTA = String.Empty
            planocontas.ID = id
            planocontas.ATIVO = 1

            Response = Nothing

            Response = planocontasRepositorio.Select(planocontas)

            ' Response is declared as Object, so Count and the enumeration are late-bound. If
            ' several rows come back, each overwrites the boxes and the last one stays.
            If Response.Count > 0 Then
                For Each item As entidadePlanoContas In Response
                    txtcodcred.Text = id
                    strvalor = Trim$(IIf(IsDBNull(item.CONTA), String.Empty, item.CONTA))
                    strvalor = Replace(strvalor, ".", "")

                    mskContaCredito.Text = strvalor
                Next
            Else
                ' With no match only the mask box is cleared; txtcodcred keeps whatever text it
                ' had before.
                mskContaCredito.Text = ""
            End If


        Catch ex As Exception

            MessageBox.Show($"Ocorreu o Erro: {Err.Description} - Rotina: LocalizarContaCred", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Same lookup as LocalizarContaCred, but it fills txtcoddeb and mskContaDebito for the debit
    ''' side.
    ''' </summary>
    Public Sub LocalizarContaDeb(ByVal id As Double)
        Dim Response As Object
        Dim lista As Object
        Dim strvalor As String

        Dim planocontas As New entidadePlanoContas
        Dim planocontasRepositorio As New repositorioPlanoContas

        Try
            planocontas.CONTA = String.Empty
            planocontas.ID = id
            planocontas.ATIVO = 1

            Response = Nothing

            Response = planocontasRepositorio.Select(planocontas)

            If Response.Count > 0 Then
                For Each item As entidadePlanoContas In Response
                    txtcoddeb.Text = id
                    strvalor = Trim$(IIf(IsDBNull(item.CONTA), String.Empty, item.CONTA))
                    strvalor = Replace(strvalor, ".", "")

                    mskContaDebito.Text = strvalor
                Next
            Else
                mskContaDebito.Text = ""
            End If


        Catch ex As Exception

            MessageBox.Show($"Ocorreu o Erro: {Err.Description} - Rotina: LocalizarContaDeb", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Copies every form field into a new entidadeBanco and inserts it. It returns True after
    ''' Insert completes, and False if any conversion or the insert throws, after showing the error.
    ''' </summary>
    Private Function lInsert() As Boolean

        Dim banco As New entidadeBanco
        Dim bancoRepositorio As New repositorioBanco
        Dim strmask As String = ""

        Try

            ' The account mask is the upper-cased text of all txtB04 boxes joined in index order,
            ' so boxes "x" and "9" give "X9".
            For i As Short = 0 To txtB04.UBound
                strmask = strmask & UCase(txtB04(i).Text)
            Next i

            ' Empty numeric boxes default to "0". Empty text boxes default to one space, which
            ' Trim$ then reduces to an empty string.
            banco.BAN_ID = Convert.ToInt32(Trim$(IIf(String.IsNullOrEmpty(txtBanId.Text), "0", txtBanId.Text)))
            ' The bank number is padded to three digits, so "1" becomes "001". Non-numeric text
            ' makes Convert.ToInt64 throw, which lands in the Catch and returns False.
            banco.NRBCO = Format(Convert.ToInt64(Trim$(IIf(String.IsNullOrEmpty(txtNrBco.Text), "0", txtNrBco.Text))), "000")
            banco.NRAG = Trim$(IIf(String.IsNullOrEmpty(txtAgencia.Text), " ", txtAgencia.Text))
            banco.NMBCO = Trim$(IIf(String.IsNullOrEmpty(txtNmBco.Text), " ", txtNmBco.Text))
            banco.ENDER = Trim$(IIf(String.IsNullOrEmpty(txtEndereco.Text), " ", txtEndereco.Text))
            banco.BAIRRO = Trim$(IIf(String.IsNullOrEmpty(txtBairro.Text), " ", txtBairro.Text))
            banco.CIDADE = Trim$(IIf(String.IsNullOrEmpty(txtCidade.Text), " ", txtCidade.Text))
            banco.UF = Trim$(IIf(String.IsNullOrEmpty(txtUf.Text), " ", txtUf.Text))
            ' Dots and dashes are removed from the CEP, but it is not trimmed, so an empty mask
            ' box stores a single space here.
            banco.CEP = Replace(Replace(IIf(String.IsNullOrEmpty(mskcep.Text), " ", mskcep.Text), ".", ""), "-", "")
            ' The area code is padded to two digits, so "7" becomes "07".
            banco.DDDTEL = Format(Convert.ToInt64(Trim$(IIf(String.IsNullOrEmpty(txtDddTel.Text), "0", txtDddTel.Text))), "00")
            ' The " - " separator is removed before the number is padded to eight digits, so "1234
            ' - 5678" becomes "12345678". Any other separator left in the text makes the
            ' conversion throw.
            banco.TEL = Format(Convert.ToInt64(Replace(Trim$(IIf(String.IsNullOrEmpty(txtTelefone.Text), "0", txtTelefone.Text)), " - ", "")), "00000000")
            banco.CONVENIO = Trim$(IIf(String.IsNullOrEmpty(txtConvenio.Text), " ", txtConvenio.Text))
            banco.SEQUENCIAL = Convert.ToInt64(Trim$(IIf(String.IsNullOrEmpty(txtSequencial.Text), "0", txtSequencial.Text)))
            banco.NMARQUIVO = Trim$(IIf(String.IsNullOrEmpty(txtNmArquivo.Text), " ", txtNmArquivo.Text))
            banco.NMARQEXTESAO = Trim$(IIf(String.IsNullOrEmpty(txtNmArqExtensao.Text), " ", txtNmArqExtensao.Text))
            ' A checked chkDebito gives TPMOVTO "D" and GRUPO "C"; an unchecked one gives "N" and
            ' "G".
            banco.TPMOVTO = IIf(chkDebito.CheckState = 1, "D", "N")
            banco.GRUPO = IIf(chkDebito.CheckState = 1, "C", "G")
            banco.MASC_CONTA = strmask
            ' Commas in the account mask text are turned into dots before trimming.
            banco.CONTA_DEBITO = Trim$(IIf(String.IsNullOrEmpty(mskContaDebito.Text), " ", Replace(mskContaDebito.Text, ",", ".")))
            banco.CONTA_CREDITO = Trim$(IIf(String.IsNullOrEmpty(mskContaCredito.Text), " ", Replace(mskContaCredito.Text, ",", ".")))
            ' Checkbox flags are stored as "S" when checked and "N" otherwise.
            banco.ATIVO = IIf(chkAtivo.CheckState = 1, "S", "N")
            banco.COMERCIO = IIf(chkComercio.CheckState = 1, "S", "N")
            banco.CONTABILIZA = IIf(chkContabiliza.CheckState = 1, "S", "N")
            ' The account ids come from the code boxes that the Localizar methods fill, defaulting
            ' to 0 when those boxes are empty.
            banco.ID_CONTA_DEBITO = Convert.ToInt64(Trim$(IIf(String.IsNullOrEmpty(txtcoddeb.Text), "0", txtcoddeb.Text)))
            banco.ID_CONTA_CREDITO = Convert.ToInt64(Trim$(IIf(String.IsNullOrEmpty(txtcodcred.Text), "0", txtcodcred.Text)))

            ' Insert runs only after every field has converted. Any failure before or during it
            ' skips the True result.
            bancoRepositorio.Insert(banco)
            lInsert = True
        Catch ex As Exception
            MessageBox.Show($"Ocorreu o Erro: {Err.Description} - Rotina: lInsert", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            lInsert = False
        End Try

    End Function


End Class
