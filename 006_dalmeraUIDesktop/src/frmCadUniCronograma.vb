''' <summary>
''' A data-entry window for records of the caduni_cronograma table. Each step is handed to shared
''' ctrl_form_ helpers: clearing fields, reading key columns, saving, deleting and loading a record.
''' Load sets the table name, a fresh DataTable and the primary and foreign key names, which Save,
''' Delete and SetaCodigo reuse later, so Load must run before them. iblnNovo is the shared
''' insert/update flag: Novo sets it True and SetaCodigo sets it False for this table's own records.
''' SetaParametros disables the calling form until FormClosed re-enables it.
''' </summary>
Friend Class frmCadUniCronograma
    Inherits System.Windows.Forms.Form

    '- formulario que esta chamando
    Private ifrmQuemChama As System.Windows.Forms.Form
    '- formulario de localizar registros
    Private ifrmLocalizar As frmLocalizadorGeral
    '- variável de inclusão. TRUE = inclusão ; FALSE = alteração
    Private iblnNovo As Boolean
    '- nome desta tabela
    Private istrTabela As String
    '- nome da chave primária
    Private istrPriKey() As String
    '- nome da chave estrangeira
    Private istrForKey() As String
    '- RecordSet desta tabela
    Private irstTabela As System.Data.DataTable

    ''' <summary>
    ''' Deletes the current record through the shared helper, found by the table name and the
    ''' primary key column names read in Load.
    ''' </summary>
    Private Sub cmdExcluir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExcluir.Click
        Try

            Call ctrl_form_ExcluirRegistros(Me, istrTabela, istrPriKey)

        Catch excep As System.Exception
            ' Inside a Catch block Err.Description holds the caught exception's message. Errors
            ' are shown to the user and not rethrown, so the form stays open.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdExcluir_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        Try

            ' This uses the default form instance of frmLocalizadorGeral, not the ifrmLocalizar
            ' field. It passes this window's caption as the title and Me as the caller, and the
            ' last argument is empty.
            Call frmLocalizadorGeral.Show()
            Call frmLocalizadorGeral.SetParametros(istrTabela, Text, Me, "")

        Catch excep As System.Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocalizar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Puts the form in insert mode, so the next Save passes True for iblnNovo and the helper
    ''' treats the record as new.
    ''' </summary>
    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        Try
            '- variável de inclusão: 'TRUE' = inclusão ; 'FALSE' = alteração
            iblnNovo = True
            '- limpa os objetos da tela
            Call ctrl_form_LimpaCamposPadrao(Me)

            '- atribui valores padrões

            txtAno.Focus()
            ' Fills the year field with the current year as text, for example four digits such as
            ' those from Year(Date.Now).
            txtAno.Text = CStr(Year(Date.Now))

        Catch excep As System.Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdNovo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click

        Try

            ' Passes the DataTable created in Load and filled by SetaCodigo, together with the
            ' insert/update flag from Novo or SetaCodigo.
            Call ctrl_form_SalvarRegistro(Me, istrTabela, istrPriKey, irstTabela, iblnNovo)

        Catch excep As System.Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdSalvar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadUniCronograma_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' The key is turned into a numeric code so the shared helper can change it through
        ' KeyAscii. The code is then written back as a character, and a zero code marks the key as
        ' handled so it is suppressed.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        Try

            Call ctrl_form_FormKeyPress(Me, KeyAscii)

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch excep As System.Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmCadUniCronograma_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadUniCronograma_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim strAux As String
        Dim intAux As Short
        Dim oCtrl As Control

        Try

            ' This name must match the first branch of SetaCodigo for a record of this table to
            ' load in edit mode.
            istrTabela = "caduni_cronograma"
            irstTabela = New DataTable

            Call ctrl_form_LimpaCamposPadrao(Me)

            '- pega a chave primária
            istrPriKey = ctrl_form_GetChavesKeyTable(istrTabela, "PRIMARY")
            '- pega a chave estrangeira
            istrForKey = ctrl_form_GetChavesKeyTable(istrTabela, "FOREIGN")
            '- monta a chave primária
            strAux = ctrl_form_MontaPrimaryKeyTable(Me, istrPriKey, False, "")

            intAux = 0

        Catch excep As System.Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmCadUniCronograma_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCadUniCronograma_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try

            ' The caller is re-enabled only if SetaParametros stored one. The reference is then
            ' cleared in either case.
            If Not (ifrmQuemChama Is Nothing) Then

                ifrmQuemChama.Enabled = True

            End If

            ifrmQuemChama = Nothing

        Catch excep As System.Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmCadUniCronograma_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '- altera o código deste formulário
    Public Sub SetaCodigo(ByVal astrTabela As String, ByRef astrPriKey As String)
        Dim strAux As String = Nothing

        Try

            ' Branches on the table the id came from. An id from this table loads an existing
            ' record and switches to update mode. Ids from the processos or grupos tables only
            ' fill their foreign key text box and build the key with the auxiliary flag True and
            ' that table's name.
            If astrTabela = "caduni_cronograma" Then

                iblnNovo = False
                txtId.Text = astrPriKey
                '- atualiza o novo id nas chaves primárias
                strAux = ctrl_form_MontaPrimaryKeyTable(Me, istrPriKey, False, "")
            ElseIf astrTabela = "caduni_processos" Then
                txtId_Caduni_Processos.Text = astrPriKey
                Dim strInAuxTable As String
                strInAuxTable = "caduni_processos"
                '- atualiza o novo id nas chaves primárias
                strAux = ctrl_form_MontaPrimaryKeyTable(Me, istrPriKey, True, strInAuxTable)
            ElseIf astrTabela = "caduni_grupos" Then
                txtId_Caduni_Grupos.Text = astrPriKey
                Dim strInAuxTable As String
                strInAuxTable = "caduni_grupos"
                '- atualiza o novo id nas chaves primárias
                strAux = ctrl_form_MontaPrimaryKeyTable(Me, istrPriKey, True, strInAuxTable)
            End If

            ' When the table name matches no branch, strAux is still Nothing when it reaches the
            ' helper.
            Call ctrl_form_SetaCodigo(Me, astrTabela, istrTabela, strAux, irstTabela, True)

        Catch excep As System.Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaCodigo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '- inclui parametro(s) recebido(s)
    Public Sub SetaParametros(ByRef afrmQuemChama As System.Windows.Forms.Form)
        Try

            '- joga o form para a variável Private
            ifrmQuemChama = afrmQuemChama
            '- desabilita o form que chama
            ifrmQuemChama.Enabled = False

        Catch excep As System.Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaParametros", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizarProcessos_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLocalizarProcessos.Click
        Try

            frmLocalizadorGeral.Show()
            ' Opens the locator on the processos table. SetaCodigo has a branch for this table
            ' name that puts the id into txtId_Caduni_Processos.
            frmLocalizadorGeral.SetParametros("caduni_processos", "Cadastro único - processos", Me, "")

        Catch excep As System.Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocalizarProcessos_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdLocalizarGrupos_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLocalizarGrupos.Click
        Try

            frmLocalizadorGeral.Show()
            ' Works like the processos search but for the grupos table. The matching SetaCodigo
            ' branch fills txtId_Caduni_Grupos.
            frmLocalizadorGeral.SetParametros("caduni_grupos", "Cadastro único - grupos", Me, "")

        Catch excep As System.Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdLocalizarGrupos_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
