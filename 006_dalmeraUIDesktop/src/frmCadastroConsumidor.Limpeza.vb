' Helpers for the consumer registration form: they reset input controls, fill the lookup combo
' boxes and switch between person and company document fields. lClear picks which controls to
' reset by the last character of each top-level control's name. From inside that same loop it also
' walks the pages of TabConsum and TabUnidCons, so page contents are reset only when at least one
' top-level control matches a branch. PreencheCombobox loads lists from SQL text through
' sCarregaComboConsumidor and from fixed literals. LigDesFisJur enables or disables fields and
' sets their background to match. Each routine catches its own exceptions and reports them in a
' message box that names the routine.
Imports System.Math
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports GemBox.Spreadsheet
Imports dalmera.Facade

Partial Friend Class frmCadastroConsumidor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets controls chosen by astrTipo, which is read but never changed despite being ByRef. A
    ''' control is picked when its name's last character equals astrTipo; for example, "txtNomeC"
    ''' matches "C". The value "T" picks every top-level control. The tab-page clearing sits inside
    ''' the loop over Me.Controls, so it runs again for each matching top-level control. If no
    ''' control matches, pages are left untouched, but the vZona, vLivro and vConta fields are still
    ''' emptied.
    ''' </summary>
    Private Sub lClear(ByRef astrTipo As String)
        Dim ctl As Control
        Dim ctn As Control

        Try

            For Each ctl In Me.Controls
                ' This branch wins whenever the suffix matches, even when astrTipo is "U". The
                ' narrower "U" branch below therefore runs only for controls whose suffix is not
                ' "U".
                If Microsoft.VisualBasic.Right(ctl.Name, 1) = astrTipo Or astrTipo = "T" Then
                    If TypeOf ctl Is TextBox Then
                        Dim MyControl As TextBox
                        MyControl = ctl
                        MyControl.Text = System.String.Empty
                    End If
                    If TypeOf ctl Is ComboBox Then
                        Dim MyControl As ComboBox
                        MyControl = ctl
                        ' cmbBancoU is skipped everywhere in this routine, so the chosen bank
                        ' survives a reset.
                        If MyControl.Name <> "cmbBancoU" Then
                            ' Setting SelectedIndex to -1 removes the selection without removing
                            ' items. The Items.Count check limits this to combos that hold at
                            ' least one item.
                            If MyControl.Items.Count > 0 Then
                                MyControl.SelectedIndex = -1
                            End If
                        End If
                    End If
                    If TypeOf ctl Is CheckBox Then
                        Dim MyControl As CheckBox
                        MyControl = ctl
                        MyControl.Checked = False
                    End If
                    'Clear controls of Fisico tab
                    For Each grPgTP As TabPage In TabConsum.TabPages
                        For Each ctrGbTP As Control In grPgTP.Controls
                            If TypeOf ctrGbTP Is GroupBox Then
                                Dim MyControl As GroupBox
                                MyControl = ctrGbTP
                                ' Inside a group box, only text boxes and combo boxes are reset;
                                ' check boxes there keep their state.
                                For Each ctn In MyControl.Controls
                                    If TypeOf ctn Is TextBox Then
                                        ctn.Text = System.String.Empty
                                    End If
                                    If TypeOf ctn Is ComboBox Then
                                        Dim MyControl2 As ComboBox
                                        MyControl2 = ctn
                                        If MyControl2.Name <> "cmbBancoU" Then
                                            If MyControl2.Items.Count > 0 Then
                                                MyControl2.SelectedIndex = -1
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            ' The checks that follow handle text boxes, combo boxes and check
                            ' boxes placed straight on the tab page, outside any group box.
                            If TypeOf ctrGbTP Is TextBox Then
                                Dim MyControl As TextBox
                                MyControl = ctrGbTP
                                MyControl.Text = System.String.Empty
                            End If
                            If TypeOf ctrGbTP Is ComboBox Then
                                Dim MyControl As ComboBox
                                MyControl = ctrGbTP
                                If MyControl.Name <> "cmbBancoU" Then
                                    If MyControl.Items.Count > 0 Then
                                        MyControl.SelectedIndex = -1
                                    End If
                                End If
                            End If
                            If TypeOf ctrGbTP Is CheckBox Then
                                Dim MyControl As CheckBox
                                MyControl = ctrGbTP
                                MyControl.Checked = False
                            End If
                        Next
                    Next

                    'Clear controls of InsrUniCons tab
                    For Each grPgTPI As TabPage In TabUnidCons.TabPages
                        For Each ctrGbTPI As Control In grPgTPI.Controls
                            If TypeOf ctrGbTPI Is GroupBox Then
                                Dim MyControl As GroupBox
                                MyControl = ctrGbTPI
                                For Each ctn In MyControl.Controls
                                    ' The single-line If sets Text through the base Control type,
                                    ' so no cast is needed for text boxes here.
                                    If TypeOf ctn Is TextBox Then ctn.Text = System.String.Empty
                                    If TypeOf ctn Is ComboBox Then
                                        Dim MyControl2 As ComboBox
                                        MyControl2 = ctn
                                        If MyControl2.Name <> "cmbBancoU" Then
                                            If MyControl2.Items.Count > 0 Then
                                                MyControl2.SelectedIndex = -1
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            If TypeOf ctrGbTPI Is TextBox Then
                                Dim MyControl As TextBox
                                MyControl = ctrGbTPI
                                MyControl.Text = System.String.Empty
                            End If
                            If TypeOf ctrGbTPI Is ComboBox Then
                                Dim MyControl As ComboBox
                                MyControl = ctrGbTPI
                                If MyControl.Name <> "cmbBancoU" Then
                                    If MyControl.Items.Count > 0 Then
                                        MyControl.SelectedIndex = -1
                                    End If
                                End If
                            End If
                            If TypeOf ctrGbTPI Is CheckBox Then
                                Dim MyControl As CheckBox
                                MyControl = ctrGbTPI
                                MyControl.Checked = False
                            End If
                        Next
                    Next
                ElseIf Microsoft.VisualBasic.Right(ctl.Name, 1) = astrTipo Or astrTipo = "U" Then
                    For Each grPgTP As TabPage In TabConsum.TabPages
                        For Each ctrGbTP As Control In grPgTP.Controls
                            If TypeOf ctrGbTP Is GroupBox Then
                                Dim MyControl As GroupBox
                                MyControl = ctrGbTP
                                'Nao Limpa os campos da Unidade de Leitura
                                For Each ctn In MyControl.Controls
                                Next
                            End If
                            If TypeOf ctrGbTP Is TextBox Then
                                Dim MyControl As TextBox
                                MyControl = ctrGbTP
                                ' Text boxes with any other name, including ones on the same page,
                                ' keep their contents in this branch.
                                If MyControl.Name = "txtUnidIDU" Or MyControl.Name = "txtNomeU" Or MyControl.Name = "txtZonaU" Or MyControl.Name = "txtLivroU" Or MyControl.Name = "txtContaU" Or MyControl.Name = "txtRotaU" Or MyControl.Name = "txtSgd" Then
                                    MyControl.Text = System.String.Empty
                                End If
                            End If
                            If TypeOf ctrGbTP Is ComboBox Then
                                Dim MyControl As ComboBox
                                MyControl = ctrGbTP
                                ' Only the situation combo is reset here. Any other combo directly
                                ' on a TabConsum page, cmbBancoU included, keeps its selection.
                                If MyControl.Name = "cmbSituacaoU" Then
                                    If MyControl.Items.Count > 0 Then
                                        MyControl.SelectedIndex = -1
                                    End If
                                End If
                            End If
                        Next
                    Next

                    'Clear controls of InsrUniCons tab
                    For Each grPgTPI As TabPage In TabUnidCons.TabPages
                        For Each ctrGbTPI As Control In grPgTPI.Controls
                            If TypeOf ctrGbTPI Is GroupBox Then
                                Dim MyControl As GroupBox
                                MyControl = ctrGbTPI
                                For Each ctn In MyControl.Controls
                                    If TypeOf ctn Is TextBox Then ctn.Text = System.String.Empty
                                    If TypeOf ctn Is ComboBox Then
                                        Dim MyControl2 As ComboBox
                                        MyControl2 = ctn
                                        If MyControl2.Name <> "cmbBancoU" Then
                                            If MyControl2.Items.Count > 0 Then
                                                MyControl2.SelectedIndex = -1
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            If TypeOf ctrGbTPI Is TextBox Then
                                Dim MyControl As TextBox
                                MyControl = ctrGbTPI
                                MyControl.Text = System.String.Empty
                            End If
                            If TypeOf ctrGbTPI Is ComboBox Then
                                Dim MyControl As ComboBox
                                MyControl = ctrGbTPI
                                If MyControl.Name <> "cmbBancoU" Then
                                    If MyControl.Items.Count > 0 Then
                                        MyControl.SelectedIndex = -1
                                    End If
                                End If
                            End If
                            If TypeOf ctrGbTPI Is CheckBox Then
                                Dim MyControl As CheckBox
                                MyControl = ctrGbTPI
                                MyControl.Checked = False
                            End If
                        Next
                    Next
                End If
            Next

            ' These three fields are emptied once, after the loop, whatever astrTipo selected. If
            ' an exception is raised inside the loop, they are not reset.
            vZona = System.String.Empty
            vLivro = System.String.Empty
            vConta = System.String.Empty
        Catch ex As Exception
            ' Inside a Catch block, Err.Description carries the caught exception's message. The
            ' routine name is appended so the message shows where the error came from.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClear", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Closes the form. If closing raises an exception, it is shown in a message box rather than
    ''' passed to the caller.
    ''' </summary>
    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClose", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the form's lookup combos. Situation, due day and supply voltage come from dedicated
    ''' fill routines. The others come from SQL text passed to sCarregaComboConsumidor. Every query
    ''' aliases its key column as codigo and its display text as Descricao, which is that loader's
    ''' expected shape. Tariff group and phase lists are fixed literals. Items.Add appends without
    ''' clearing first, so a second call would list those fixed entries twice.
    ''' </summary>
    Private Sub PreencheCombobox()
        Try
            Dim astrSQL As String
            Call PreencherTipoSituacao(cmbSituacaoU)
            Call PreencherDatasVencimento(cmbDiaVencU)
            Call PreencherTensaoFornec(cmbTensao)

            astrSQL = ""
            ' The display text joins code and description, for example CODIGO 1000 becomes "1000 -
            ' " followed by its description. Sorting by this text orders by code first. Classes
            ' 9100, 9102, 9104 and 9106 are left out of the list.
            astrSQL = "Select CODIGO as codigo, CONCAT(CODIGO,' - ', DESCRICAO) AS Descricao From CLASSE Where CODIGO not in('9100','9102','9104','9106') Order By Descricao ASC "
            Call sCarregaComboConsumidor(astrSQL, cmbClasseU)

            astrSQL = ""
            astrSQL = "Select CODIGO as codigo, CONCAT(CODIGO,' - ', DESCRICAO) AS Descricao From AGRUPA Order By Descricao ASC "
            Call sCarregaComboConsumidor(astrSQL, cmbAgrupa)

            astrSQL = ""
            astrSQL = "Select ID as codigo, CONCAT(ID,' - ', DESCRICAO) AS Descricao From Tipo_Medidor Order By Descricao ASC "
            Call sCarregaComboConsumidor(astrSQL, cmbTipoMedidor)

            astrSQL = ""
            astrSQL = "Select ID as codigo, CONCAT(ID,' - ', DESCRICAO) AS Descricao From Condutor Order By Descricao ASC "
            Call sCarregaComboConsumidor(astrSQL, cmbCondutor)

            astrSQL = ""
            astrSQL = "Select ID as codigo, CONCAT(ID,' - ', DESCRICAO) AS Descricao From Corrente Order By Descricao ASC "
            Call sCarregaComboConsumidor(astrSQL, cmbCorrente)

            astrSQL = ""
            astrSQL = "Select ID as codigo, CONCAT(ID,' - ', DESCRICAO) AS Descricao From Tipo_Padrao_Medicao Order By Descricao ASC "
            Call sCarregaComboConsumidor(astrSQL, cmbTipoPadraoMedicao)

            astrSQL = ""
            astrSQL = "Select ID as codigo, CONCAT(ID,' - ', DESCRICAO) AS Descricao From Alimentador Order By Descricao ASC "
            Call sCarregaComboConsumidor(astrSQL, cmbAlimentador)

            astrSQL = ""
            ' Conjunto uses ID_Conjunto as the key and Nome as the label. The other tables here
            ' use ID or CODIGO with DESCRICAO.
            astrSQL = "Select ID_Conjunto as codigo, CONCAT(ID_Conjunto,' - ', Nome) AS Descricao From Conjunto Order By Descricao ASC "
            Call sCarregaComboConsumidor(astrSQL, cmbConjuntoU)

            astrSQL = ""
            ' Here the display is the bare Uf column, keyed by CodNum, with no code prefix.
            astrSQL = "Select CodNum as codigo, Uf AS Descricao From UF Order By Descricao ASC "
            Call sCarregaComboConsumidor(astrSQL, cmbUfEntregaU)

            astrSQL = ""
            ' Only banks with TPMOVTO = 'D' are listed. A name stored as a single space is shown
            ' as "(NENHUM)", so that row still has a readable label after the bank number. lClear
            ' never resets this combo.
            astrSQL = "Select BAN_ID as Codigo, CONCAT(NRBCO, ' - ', CASE WHEN NMBCO = ' ' THEN '(NENHUM)' ELSE NMBCO END)  AS Descricao From bancos where TPMOVTO = 'D' Order By Descricao ASC  "
            Call sCarregaComboConsumidor(astrSQL, cmbBancoU)

            ' Group A tariff options. The two-letter prefix before " - " is part of the item text
            ' itself; no separate key is stored.
            With cmbTarifaGrAU
                .Items.Add("A4 - Convencional")
                .Items.Add("AS - Convencional Suprimento")
                .Items.Add("AA - Horo Sazonal Azul")
                .Items.Add("AV - Horo Sazonal Verde")
                .Items.Add("AL - Consumidor Livre")
                .Items.Add("AP - Auto Produtor")
                .Items.Add("AX - Grupo A Horo-sazonal Suprimento")
            End With

            ' Group B tariff options, stored as plain text items in the same "code - label" style.
            With cmbTarifaGrBU
                .Items.Add("B1 - Residencial e Baixa Renda")
                .Items.Add("B2 - Rural, Cooperativa de Eletrificação Rural e Serviço Público de Irrigação")
                .Items.Add("B3 - Demais Classes")
                .Items.Add("B4 - Iluminação Pública")
            End With

            ' Connection phase options as plain strings. Each one lists the phases in use followed
            ' by N.
            With cmbFaseLigU
                .Items.Add("AN")
                .Items.Add("BN")
                .Items.Add("CN")
                .Items.Add("ABN")
                .Items.Add("ACN")
                .Items.Add("BCN")
                .Items.Add("ABCN")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: PreencheCombobox", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Enables fields by consumer type. With astrTipo "C" it switches the consumer tab's personal
    ''' fields and the company field. With "U" it switches the unit's fields. Any other value
    ''' changes nothing. The two flags are independent, so both groups can be enabled or both
    ''' disabled together. astrClasse affects only the CNAE field and its button.
    ''' </summary>
    Private Sub LigDesFisJur(ByRef abModeFisica As Boolean, ByRef abModeJuridica As Boolean, ByRef astrTipo As String, Optional ByVal astrClasse As String = "")
        Dim iTagTm As Short
        Try
            If astrTipo = "C" Then
                With txtCpfC
                    .Enabled = abModeFisica
                    ' Each disabled field gets a grey background to match its state:
                    ' SystemColors.Window when enabled, SystemColors.Control when disabled. The
                    ' colour passes through an OLE value because IIf returns Object. This pattern
                    ' repeats for every field below and must follow the Enabled assignment,
                    ' because it reads .Enabled.
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                End With
                With txtRgC
                    .Enabled = abModeFisica
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                End With
                With txtCtpsC
                    .Enabled = abModeFisica
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                End With
                With txtTituloEleitorC
                    .Enabled = abModeFisica
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                End With
                With txtNomePaiC
                    .Enabled = abModeFisica
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                End With
                With txtNomeMaeC
                    .Enabled = abModeFisica
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                End With
                With txtConjuge
                    .Enabled = abModeFisica
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                End With
                With txtDtNasctoC
                    .Enabled = abModeFisica
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                End With
                With txtDDDCelC
                    .Enabled = abModeFisica
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                End With
                With txtCelC
                    .Enabled = abModeFisica
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                End With
                ' The company registration field follows abModeJuridica, not abModeFisica, unlike
                ' the personal fields above it.
                With txtCgcC
                    .Enabled = abModeJuridica
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                End With
            ElseIf astrTipo = "U" Then
                With txtCpfU
                    .Enabled = abModeFisica
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                End With
                With txtRgU
                    .Enabled = abModeFisica
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                End With
                With txtCdCnae
                    ' CNAE is enabled for a company, or for any class code starting with "5". For
                    ' example, astrClasse "5101" with abModeJuridica False still enables it, while
                    ' "1000" does not. With the default empty astrClasse, Left returns "", so only
                    ' abModeJuridica decides.
                    .Enabled = IIf(abModeJuridica Or Microsoft.VisualBasic.Left(astrClasse, 1) = "5", True, False)
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                End With
                ' The CNAE lookup button uses the same condition as the CNAE field. It gets no
                ' colour change.
                cmdLocCnae.Enabled = IIf(abModeJuridica Or Microsoft.VisualBasic.Left(astrClasse, 1) = "5", True, False)
                ' The unit's company registration field follows abModeJuridica alone; class "5"
                ' does not enable it.
                With txtCnpjU
                    .Enabled = abModeJuridica
                    .BackColor = System.Drawing.ColorTranslator.FromOle(IIf(.Enabled, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control)))
                End With
            End If
        Catch ex As Exception
            ' Any failure while toggling fields is reported here, and the fields changed before
            ' the error keep their new state.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDesFisJur", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
