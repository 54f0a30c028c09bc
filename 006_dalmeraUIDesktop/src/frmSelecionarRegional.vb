' Lets the user pick a company from the databases whose names start with the configured main
' prefix, then points the shared MySQL connection variables at that company and opens the main
' form. On load, listarEmpresas reads each company's connection row, adds a logo and a list item
' per company, and, when exactly one company is listed, selects it by calling btSelecionar_Click
' directly. That handler reloads the connection settings, checks the current user's permission,
' loads company data into frmPrincipal and reads the integration database names. The steps share
' variables defined outside this class (vMySqlHostName, vUsuario, vstrRazaoSocial and others), so
' each step must write them before the next one reads them.
Imports System.Configuration
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.UI.Desktop.frmPrincipal

Public Class frmSelecionarRegional

    ''' <summary>
    ''' Fills the list as soon as the form opens. With a single company, this also runs the whole
    ''' selection, so the form may close during its own Load.
    ''' </summary>
    Private Sub frmSelecionarRegional_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            listarEmpresas()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The select button is usable only with exactly one item selected, since btSelecionar_Click
    ''' reads SelectedItems.Item(0).
    ''' </summary>
    Private Sub lvwEmpresas_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwEmpresas.SelectedIndexChanged
        Try
            If lvwEmpresas.SelectedItems.Count = 1 Then
                btSelecionar.Enabled = True
            Else
                btSelecionar.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Double-click goes through the button so both paths run the same selection code.
    ''' </summary>
    Private Sub lvwEmpresas_DoubleClick(sender As Object, e As EventArgs) Handles lvwEmpresas.DoubleClick
        Try
            If lvwEmpresas.SelectedItems.Count = 1 Then
                btSelecionar.PerformClick()
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lvwEmpresas_KeyDown(sender As Object, e As KeyEventArgs) Handles lvwEmpresas.KeyDown
        Try
            If e.KeyCode = Keys.Return Then
                ' Suppressing the key press keeps Enter from being processed further by the list
                ' after it has triggered the selection.
                e.SuppressKeyPress = True
                If lvwEmpresas.SelectedItems.Count = 1 Then
                    btSelecionar.PerformClick()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btSelecionar_Click(sender As Object, e As EventArgs) Handles btSelecionar.Click
        Dim entCE As New entidadeConfiguracaoEmpresaSistema
        Dim repCE As New repositorioConfiguracaoEmpresaSistema
        Dim oEntidadeUE As entidadeUsuarioEmpresa = New entidadeUsuarioEmpresa
        Dim oRepUE As repositorioUsuarioEmpresa = New repositorioUsuarioEmpresa
        Dim oEntidadeSist As entidadeSistema = New entidadeSistema
        Dim oRepSistema As repositorioSistema = New repositorioSistema
        Try
            Dim dtCE As DataTable
            Dim rowDbAppSettings As DataRow
            ' The list text is already upper case, so for example "XYZ" or "X_YZ" both become the
            ' key "XYZ" that the configuration table is searched by.
            entCE.SIGLA_EMPRESA = lvwEmpresas.SelectedItems.Item(0).Text.ToUpper.Replace("_", "")
            dtCE = repCE.Execute(entCE)
            If dtCE.Rows.Count > 0 Then
                ' For each configuration row, the five connection variables are cleared and
                ' refilled before UpdateAppSettingsBD runs, so that call sees only the values from
                ' this row.
                For Each rowDbAppSettings In dtCE.Rows
                    vMySqlHostName = String.Empty
                    vMySqlUserName = String.Empty
                    vMySqlPassWord = String.Empty
                    vMySqlPort = String.Empty
                    vMySqlDataBase = String.Empty
                    vMySqlHostName = rowDbAppSettings("SERVER")
                    vMySqlUserName = rowDbAppSettings("USER")
                    vMySqlPassWord = rowDbAppSettings("PASSWORD")
                    vMySqlPort = rowDbAppSettings("PORT")
                    vMySqlDataBase = rowDbAppSettings("TABLE")
                    UpdateAppSettingsBD(rowDbAppSettings("SIGLA_SISTEMA"))
                Next
            Else
                ' With no configuration row, only a notice is shown and execution continues to the
                ' permission check with whatever connection values were already set.
                MessageBox.Show(String.Format("Uma ou mais informações referentes ao banco de dados MySQL da empresa {0} estão ausentes.", entCE.SIGLA_EMPRESA) &
                                vbNewLine + vbNewLine + "Por favor, preencha corretamente as informações a seguir.", "Aviso",
                                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' The permission check runs only for user IDs from 1 to 998. Any other ID goes
            ' straight to loading the company data.
            If vUsuario.ID > 0 And vUsuario.ID < 999 Then
                oEntidadeUE.ID_USUARIO = vUsuario.ID
                oEntidadeUE.EMPRESA = LCase(lvwEmpresas.Items(lvwEmpresas.SelectedIndices(0)).Text)
                ' The system lookup uses the main prefix plus an underscore, e.g. prefix "abc"
                ' gives "abc_".
                oEntidadeSist.PREFIXO_TABELAS = System.Configuration.ConfigurationManager.AppSettings("prefixo_bd_principal") & "_"
                Dim oColSistema As Object = oRepSistema.Select(oEntidadeSist)
                If oColSistema.Count <> 0 Then
                    ' If several systems match, the loop leaves the ID of the last one in
                    ' ID_SISTEMA.
                    For Each oS As entidadeSistema In oColSistema
                        oEntidadeUE.ID_SISTEMA = oS.ID
                    Next
                End If
                Dim oCol As Object = oRepUE.Select(oEntidadeUE)
                If oCol.Count <> 0 Then
                    ' A record with a nonzero permission shows and raises the main form and closes
                    ' this one. Me.Close does not leave the method, so the code below still runs.
                    ' A zero permission disables the button and returns before any company data is
                    ' loaded.
                    For Each oUE As entidadeUsuarioEmpresa In oCol
                        If oUE.ID_PERMISSAO <> 0 Then
                            frmPrincipal.Show()
                            frmPrincipal.BringToFront()
                            Me.Close()
                        Else
                            MessageBox.Show("Você não tem permissão para acessar a empresa selecionada!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            btSelecionar.Enabled = False
                            Return
                        End If
                    Next
                Else
                    ' No user-company record at all is treated the same as a zero permission.
                    MessageBox.Show("Você não tem permissão para acessar a empresa selecionada!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    btSelecionar.Enabled = False
                    Return
                End If
            End If
            ' Company name, ID and logo are loaded before the label is set, so the label gets the
            ' freshly read vstrRazaoSocial.
            carregaDadosEmpresa()
            frmPrincipal.labelNomeEmpresa.Text = vstrRazaoSocial
            ' Each integration database name comes from GetConfig with an empty string as the last
            ' argument.
            vstrBD_Almox = GetConfig("integracao.bd.almox", Nothing, Nothing, "")
            vstrBD_ArquivamentoEletronico = GetConfig("integracao.bd.arquivamento_eletronico", Nothing, Nothing, "")
            vstrBD_Contab = GetConfig("integracao.bd.contab", Nothing, Nothing, "")
            vstrBD_FatWin = GetConfig("integracao.bd.fatwin", Nothing, Nothing, "")
            vstrBD_Imob = GetConfig("integracao.bd.imob", Nothing, Nothing, "")
            vstrBD_Medicao = GetConfig("integracao.bd.medicao", Nothing, Nothing, "")
            vstrBD_Veiculos = GetConfig("integracao.bd.veiculos", Nothing, Nothing, "")
            vstrBD_Vida = GetConfig("integracao.bd.vida", Nothing, Nothing, "")
            ' Report temporaries are cleared only after the new company's settings are in place.
            DeletaTemporariasRelatorio()
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' End stops the whole application at once, not just this form.
    ''' </summary>
    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Try
            End
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Whichever way this form closes, the main form is brought to the front.
    ''' </summary>
    Private Sub frmSelecionarRegional_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            frmPrincipal.BringToFront()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the company list from the databases whose names start with the main prefix. Each
    ''' company gets a logo in imgListEmpresa and a list item pointing at that image. Companies
    ''' without a configuration row are reported and skipped. A single listed company is then
    ''' selected automatically.
    ''' </summary>
    Public Sub listarEmpresas()
        Dim i As Integer = 0
        Dim entEmp As New entidadeEmpresa
        Dim repEmp As New repositorioEmpresa
        Dim entConfig As New entidadeConfiguracaoEmpresaSistema
        Dim repConfig As New repositorioConfiguracaoEmpresaSistema
        Try
            Dim objColEmp As Object
            Dim dt As DataTable

            lvwEmpresas.Items.Clear()
            entEmp.NOME = ConfigurationManager.AppSettings("prefixo_bd_principal")
            ' The entity name carries the prefix so SelectOthersTables can match the company
            ' databases by it.
            objColEmp = repEmp.SelectOthersTables(entEmp)

            If objColEmp.Count <> 0 Then
                For Each entEmp In objColEmp
                    ' i counts companies added so far; the item's image index is i - 1, matching
                    ' the position of the image just added to the image list.
                    i = i + 1

                    If (entEmp.NOME.ToString.ToUpper.Remove(0, ConfigurationManager.AppSettings("prefixo_bd_principal").Length) = "_TESTE") Or (entEmp.NOME.ToString.ToUpper.Remove(0, ConfigurationManager.AppSettings("prefixo_bd_principal").Length) <> "_TESTE") Then
                        ' Strips the prefix, then the underscores: with prefix "abc" and name
                        ' "abc_xyz", Remove(0, 3) gives "_XYZ" and Replace gives "XYZ".
                        entConfig.SIGLA_EMPRESA = entEmp.NOME.ToString.ToUpper.Remove(0, ConfigurationManager.AppSettings("prefixo_bd_principal").Length).Replace("_", "")
                        dt = repConfig.Execute(entConfig)
                        If dt.Rows.Count > 0 Then
                            For Each row As DataRow In dt.Rows
                                vMySqlHostName = String.Empty
                                vMySqlUserName = String.Empty
                                vMySqlPassWord = String.Empty
                                vMySqlPort = String.Empty
                                vMySqlDataBase = String.Empty
                                vMySqlHostName = row("SERVER")
                                vMySqlUserName = row("USER")
                                vMySqlPassWord = row("PASSWORD")
                                vMySqlPort = row("PORT")
                                vMySqlDataBase = row("TABLE")
                                ' The connection variables end up holding the settings of the last
                                ' company processed. The single-company branch below loads them
                                ' again for the selected company.
                                UpdateAppSettingsBD(row("SIGLA_SISTEMA"))
                            Next
                            ' Mid starts at prefix length + 2, skipping the prefix and its
                            ' underscore: "abc_xyz" with prefix length 3 starts at position 5,
                            ' giving "xyz", shown as "XYZ".
                            imgListEmpresa.Images.Add(UCase(Mid(entEmp.NOME, Len(ConfigurationManager.AppSettings("prefixo_bd_principal")) + 2)), getLogoEmpresa(Mid(entEmp.NOME, Len(ConfigurationManager.AppSettings("prefixo_bd_principal")) + 2)))
                            lvwEmpresas.Items.Add(UCase(Mid(entEmp.NOME, Len(ConfigurationManager.AppSettings("prefixo_bd_principal")) + 2)), i - 1)
                        Else
                            MessageBox.Show(String.Format("Uma ou mais informações referentes ao banco de dados MySQL da empresa {0} estão ausentes.", entConfig.SIGLA_EMPRESA) &
                            vbNewLine + vbNewLine + "Por favor, preencha corretamente as informações a seguir.", "Aviso",
                                                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' Undoing the increment keeps later image indices aligned. With three
                            ' companies and the second skipped, the images land at 0 and 1, and
                            ' the third item uses index 1.
                            i = i - 1
                        End If
                    End If
                Next
            End If
            ' With no companies listed, this raises and the Catch reports the error, leaving
            ' the list empty.
            lvwEmpresas.Items(0).Selected = True

            ' With exactly one company, the user never has to pick. Its settings are loaded again,
            ' and the selection handler runs as if the button were clicked.
            If lvwEmpresas.Items.Count = 1 And lvwEmpresas.SelectedItems.Count = 1 Then
                entConfig.SIGLA_EMPRESA = lvwEmpresas.SelectedItems.Item(0).Text.ToUpper.Replace("_", "")
                dt = repConfig.Execute(entConfig)

                If dt.Rows.Count > 0 Then
                    For Each row As DataRow In dt.Rows
                        vMySqlHostName = String.Empty
                        vMySqlUserName = String.Empty
                        vMySqlPassWord = String.Empty
                        vMySqlPort = String.Empty
                        vMySqlDataBase = String.Empty
                        vMySqlHostName = row("SERVER")
                        vMySqlUserName = row("USER")
                        vMySqlPassWord = row("PASSWORD")
                        vMySqlPort = row("PORT")
                        vMySqlDataBase = row("TABLE")
                        UpdateAppSettingsBD(row("SIGLA_SISTEMA"))
                    Next
                Else
                    MessageBox.Show(String.Format("Uma ou mais informações referentes ao banco de dados MySQL da empresa {0} estão ausentes.", lvwEmpresas.SelectedItems.Item(0).Text.ToUpper) &
                            vbNewLine + vbNewLine + "Por favor, preencha corretamente as informações a seguir.", "Aviso",
                                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' Calling the handler directly skips the button's Enabled state, so this runs even
                ' though no click happened.
                btSelecionar_Click(btSelecionar, EventArgs.Empty)
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the company record into the shared company ID, name and main form header. If several
    ''' records come back, the last one wins. Any exception is swallowed, leaving the earlier values
    ''' in place.
    ''' </summary>
    Private Sub carregaDadosEmpresa()
        Dim entEmp As New entidadeEmpresa
        Dim repEmp As New repositorioEmpresa
        Try
            Dim objCol As Object = repEmp.Select(entEmp)

            If objCol.Count <> 0 Then
                For Each entEmp In objCol
                    Dim byteImagem As Byte() = entEmp.LOGOTIPO
                    vintIdEmpresa = Convert.ToInt32(entEmp.CODIGO)
                    vstrRazaoSocial = entEmp.NOME
                    frmPrincipal.Text = vstrRazaoSocial
                    frmPrincipal.labelNomeEmpresa.Text = vstrRazaoSocial
                    ' A missing logo leaves the current picture in place.
                    If byteImagem IsNot Nothing Then
                        ' The stream is left open on purpose: an image from Image.FromStream needs
                        ' its stream for as long as the image is used.
                        Dim ms As New System.IO.MemoryStream(byteImagem)
                        frmPrincipal.PictureBox2.Image = Image.FromStream(ms)
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns a 600×202 thumbnail of the logo from the first record that Select returns. It
    ''' returns Nothing when there are no records or when reading or decoding fails.
    ''' </summary>
    Public Function getLogoEmpresa(pNomeEmpresa As String) As Image
        Dim entEmp As New entidadeEmpresa
        Dim repEmp As New repositorioEmpresa

        Try
            Dim objCol = repEmp.Select(entEmp)
            If objCol.Count <> 0 Then
                For Each entEmp In objCol
                    Dim byteImagem As Byte() = entEmp.LOGOTIPO
                    Using ms As New System.IO.MemoryStream(byteImagem)
                        Using img As System.Drawing.Image = Image.FromStream(ms)
                            ' GetThumbnailImage makes a separate image, so the source image and
                            ' its stream can be disposed by the Using blocks without affecting the
                            ' result.
                            getLogoEmpresa = img.GetThumbnailImage(600, 202, Nothing, System.IntPtr.Zero)
                        End Using
                    End Using
                    ' Only the first record's logo is used.
                    Exit For
                Next
            Else
                getLogoEmpresa = Nothing
            End If
        Catch ex As Exception
            getLogoEmpresa = Nothing
        End Try
    End Function

End Class
