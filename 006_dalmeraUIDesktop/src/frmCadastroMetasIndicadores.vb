' Loads and saves one yearly set of DEC and FEC target values through the ICReferencia repository,
' keyed by the year typed in txtAno. When the form loads, it puts the current year in txtAno and
' runs the search handler. That handler either fills the six value boxes with two-decimal text or
' clears them and warns that no data was found. Saving checks whether the year already has a
' record: if it does, the record is updated; if not, a new one is inserted only when the previous
' year has a record. The six value boxes share the same keystroke filter, select-all on focus and
' reformat on leave.
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCadastroMetasIndicadores
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Both fields are set by cmdSalvar_Click just before it calls lInsert or lUpdate. Those two
    ''' functions read vAno as the year they write, so it holds nothing meaningful until a save is
    ''' attempted. vAnoOld is only used for the previous-year lookup and its message.
    ''' </summary>
    Private vAno, vAnoOld As Integer

    Private Sub frmCadMetasIndicadores_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Me.txtAno.Text = Date.Now.Year.ToString

            ' Calls the search handler directly so the form opens showing the current year's
            ' values. If that year has no record, the "no data" warning appears as soon as the
            ' form opens.
            Me.cmdBusca_Click(Me.cmdBusca, New System.EventArgs)

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtAno_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAno.Enter
        Try
            With txtAno
                ' Selecting the whole text on focus means the first keystroke replaces the old
                ' value instead of being appended to it.
                .SelectionStart = 0
                .SelectionLength = VB.Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Character filter shared in identical form by the year box and all six value boxes. Backspace
    ''' (8) and the digits 48 to 57 pass unchanged. A period (46) is turned into a comma (44). A
    ''' comma is accepted only if the box has none yet. Any other key is set to 0. For example,
    ''' typing "." into "12" gives "12,", and a second "." is then rejected.
    ''' </summary>
    Private Sub txtAno_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtAno.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            If KeyAscii = 13 Then
                ' Enter (13) is handed to TabEnter together with the event args. KeyAscii is still
                ' written back to KeyChar afterwards, so whatever value it holds when TabEnter
                ' returns decides whether the key is kept.
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                If KeyAscii = 46 Then
                    KeyAscii = 44
                End If

                If KeyAscii = 44 Then
                    If InStr(1, txtAno.Text, ",") > 0 Then
                        KeyAscii = 0
                    End If
                Else
                    KeyAscii = 0
                End If

            End If
            ' Writing Chr(0) and setting Handled is what actually discards a rejected key. Leaving
            ' Handled False would let the original character through.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtAno.Leave
        Try
            With txtAno
                ' Text that is not numeric becomes 0. The "#0" pattern rounds away any fraction,
                ' so "12,7" read as a number is shown as "13". The search and save handlers later
                ' read this text back as the year.
                .Text = Format(Convert.ToDouble(IIf(IsNumeric(.Text), .Text, 0)), "#0")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtDecAnual_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDecAnual.Enter
        Try
            With txtDecAnual
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same filter as the year box, applied to the annual DEC value.
    ''' </summary>
    Private Sub txtDecAnual_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDecAnual.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                If KeyAscii = 46 Then
                    KeyAscii = 44
                End If

                If KeyAscii = 44 Then
                    If InStr(1, txtDecAnual.Text, ",") > 0 Then
                        KeyAscii = 0
                    End If
                Else
                    KeyAscii = 0
                End If

            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtDecAnual_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDecAnual.Leave
        Try
            With txtDecAnual
                ' Rewrites the value with digit grouping and exactly two decimals, and turns empty
                ' or non-numeric text into 0 shown with two decimals. lInsert and lUpdate later
                ' parse this formatted text back through IsNumeric and CDbl.
                .Text = Format(Convert.ToDouble(IIf(IsNumeric(.Text), .Text, 0)), "#,##0.00")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtDecTri_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDecTri.Enter
        Try
            With txtDecTri
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same filter as the year box, applied to the quarterly DEC value.
    ''' </summary>
    Private Sub txtDecTri_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDecTri.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                If KeyAscii = 46 Then
                    KeyAscii = 44
                End If

                If KeyAscii = 44 Then
                    If InStr(1, txtDecTri.Text, ",") > 0 Then
                        KeyAscii = 0
                    End If
                Else
                    KeyAscii = 0
                End If

            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDecTri_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDecTri.Leave
        Try
            With txtDecTri
                ' Same normalisation as the annual box: non-numeric text becomes 0, and every
                ' value is shown with grouping and two decimals.
                .Text = Format(Convert.ToDouble(IIf(IsNumeric(.Text), .Text, 0)), "#,##0.00")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDecMes_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDecMes.Enter
        Try
            With txtDecMes
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same filter as the year box, applied to the monthly DEC value.
    ''' </summary>
    Private Sub txtDecMes_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtDecMes.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                If KeyAscii = 46 Then
                    KeyAscii = 44
                End If

                If KeyAscii = 44 Then
                    If InStr(1, txtDecMes.Text, ",") > 0 Then
                        KeyAscii = 0
                    End If
                Else
                    KeyAscii = 0
                End If

            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtDecMes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtDecMes.Leave
        Try
            With txtDecMes
                .Text = Format(Convert.ToDouble(IIf(IsNumeric(.Text), .Text, 0)), "#,##0.00")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtFecAnual_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFecAnual.Enter
        Try
            With txtFecAnual
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same filter as the year box, applied to the annual FEC value.
    ''' </summary>
    Private Sub txtFecAnual_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFecAnual.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                If KeyAscii = 46 Then
                    KeyAscii = 44
                End If

                If KeyAscii = 44 Then
                    If InStr(1, txtFecAnual.Text, ",") > 0 Then
                        KeyAscii = 0
                    End If
                Else
                    KeyAscii = 0
                End If

            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtFecAnual_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFecAnual.Leave
        Try
            With txtFecAnual
                ' Same two-decimal normalisation as the other value boxes. lInsert and lUpdate
                ' later truncate this annual figure to an integer when saving.
                .Text = Format(Convert.ToDouble(IIf(IsNumeric(.Text), .Text, 0)), "#,##0.00")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub txtFecTri_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFecTri.Enter
        Try
            With txtFecTri
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same filter as the year box, applied to the quarterly FEC value.
    ''' </summary>
    Private Sub txtFecTri_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFecTri.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                If KeyAscii = 46 Then
                    KeyAscii = 44
                End If

                If KeyAscii = 44 Then
                    If InStr(1, txtFecTri.Text, ",") > 0 Then
                        KeyAscii = 0
                    End If
                Else
                    KeyAscii = 0
                End If

            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtFecTri_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFecTri.Leave
        Try
            With txtFecTri
                .Text = Format(Convert.ToDouble(IIf(IsNumeric(.Text), .Text, 0)), "#,##0.00")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtFecMes_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFecMes.Enter
        Try
            With txtFecMes
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same filter as the year box, applied to the monthly FEC value.
    ''' </summary>
    Private Sub txtFecMes_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtFecMes.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            If KeyAscii = 13 Then
                Call TabEnter(KeyAscii, eventArgs)
            ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
                If KeyAscii = 46 Then
                    KeyAscii = 44
                End If

                If KeyAscii = 44 Then
                    If InStr(1, txtFecMes.Text, ",") > 0 Then
                        KeyAscii = 0
                    End If
                Else
                    KeyAscii = 0
                End If

            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtFecMes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFecMes.Leave
        Try
            With txtFecMes
                .Text = Format(Convert.ToDouble(IIf(IsNumeric(.Text), .Text, 0)), "#,##0.00")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the stored values for the typed year into the six boxes. The form's Load handler also
    ''' calls it directly.
    ''' </summary>
    Private Sub cmdBusca_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBusca.Click
        Dim EntidadeICReferencia As New ENTIDADE.entidadeICReferencia
        Dim RepositorioICReferencia As New BLL.Repositorio.repositorioICReferencia
        Dim Ano As Integer
        Try
            ' IIf evaluates both branches, and the chosen text is converted to Integer implicitly.
            ' Empty or non-numeric text gives 0.
            Ano = IIf(IsNumeric(txtAno.Text), txtAno.Text, 0)

            ' A year of 0 or less leaves the boxes untouched and shows no message.
            If Ano > 0 Then

                EntidadeICReferencia.ANO = Ano

                ' Select_1 is queried with only ANO set. The result is typed Object, so Count and
                ' the For Each enumeration are resolved at run time.
                Dim EntidadeICReferenciaColl As Object = RepositorioICReferencia.Select_1(EntidadeICReferencia)

                If EntidadeICReferenciaColl.Count > 0 Then
                    ' Each record returned overwrites all six boxes, so when there are several
                    ' records the last one enumerated is what stays on screen.
                    For Each objEntidadeICReferencia As ENTIDADE.entidadeICReferencia In EntidadeICReferenciaColl
                        ' A DBNull column is shown as 0 with two decimals instead of raising an
                        ' error in the conversion.
                        txtDecAnual.Text = VB6.Format(IIf(IsDBNull(objEntidadeICReferencia.ID_DEC), 0, objEntidadeICReferencia.ID_DEC), "#,##0.00")
                        txtFecAnual.Text = VB6.Format(IIf(IsDBNull(objEntidadeICReferencia.ID_FEC), 0, objEntidadeICReferencia.ID_FEC), "#,##0.00")
                        txtDecTri.Text = VB6.Format(IIf(IsDBNull(objEntidadeICReferencia.DEC_TRIMESTRAL), 0, objEntidadeICReferencia.DEC_TRIMESTRAL), "#,##0.00")
                        txtDecMes.Text = VB6.Format(IIf(IsDBNull(objEntidadeICReferencia.DEC_MENSAL), 0, objEntidadeICReferencia.DEC_MENSAL), "#,##0.00")
                        txtFecTri.Text = VB6.Format(IIf(IsDBNull(objEntidadeICReferencia.FEC_TRIMESTRAL), 0, objEntidadeICReferencia.FEC_TRIMESTRAL), "#,##0.00")
                        txtFecMes.Text = VB6.Format(IIf(IsDBNull(objEntidadeICReferencia.FEC_MENSAL), 0, objEntidadeICReferencia.FEC_MENSAL), "#,##0.00")

                    Next
                Else
                    ' Clears all six value boxes before warning, so figures from a previously
                    ' searched year cannot be mistaken for this year's.
                    txtDecAnual.Text = ""
                    txtFecAnual.Text = ""
                    txtDecTri.Text = ""
                    txtDecMes.Text = ""
                    txtFecTri.Text = ""
                    txtFecMes.Text = ""
                    MessageBox.Show(String.Format("Nenhum dado encontrado para o ano de {0}", Ano), "Informação", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            Call lClose()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdNovo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNovo.Click
        Try
            ' lNew only clears the six value boxes. The year stays, so a following save targets
            ' the same year.
            Call lNew()
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Chooses between update and insert for the typed year. An insert is allowed only when the
    ''' year before it already has a record, so a year N is refused until year N-1 exists.
    ''' </summary>
    Private Sub cmdSalvar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvar.Click
        Dim EntidadeICReferencia As New ENTIDADE.entidadeICReferencia
        Dim RepositorioICReferencia As New BLL.Repositorio.repositorioICReferencia
        Dim Ano As Integer
        Dim Exist As Boolean
        Try

            Ano = IIf(IsNumeric(txtAno.Text), txtAno.Text, 0)
            Exist = False

            ' As in the search handler, a non-numeric or zero year ends the save silently.
            If Ano > 0 Then

                EntidadeICReferencia.ANO = Ano

                ' Only the number of records matters here. The existing record's values are not
                ' read.
                Dim EntidadeICReferenciaColl As Object = RepositorioICReferencia.Select_1(EntidadeICReferencia)

                If EntidadeICReferenciaColl.Count > 0 Then
                    Exist = True

                End If

                ' These fields must be set before lInsert or lUpdate runs, because both take the
                ' year they save from vAno rather than from the text box.
                vAno = Ano
                vAnoOld = Ano - 1

                'Insert or Update

                If Exist = False Then
                    ' Reuses the same entity to query the previous year, which changes its ANO.
                    EntidadeICReferencia.ANO = vAnoOld

                    EntidadeICReferenciaColl = RepositorioICReferencia.Select_1(EntidadeICReferencia)

                    If EntidadeICReferenciaColl.Count > 0 Then
                        ' lInsert is called once for each previous-year record returned. Every
                        ' call writes the values currently on screen for vAno, not the older
                        ' record's values.
                        For Each objEntidadeICReferencia As ENTIDADE.entidadeICReferencia In EntidadeICReferenciaColl

                            If lInsert() Then
                                MessageBox.Show("Metas de DEC e FEC criadas com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                MessageBox.Show("Metas de DEC e FEC não podem ser criadas!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' After the first failed insert, the loop stops and no further
                                ' attempt is made.
                                Exit Sub
                            End If

                        Next
                    Else
                        ' Refuses to create the year and names the previous year that must be
                        ' registered first.
                        MessageBox.Show(String.Format("Cadastre as Metas de DEC e FEC do ano {0} para prosseguir com o processo!", vAnoOld), "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub

                    End If

                Else
                    ' An existing year is updated directly, with no check on the previous year.
                    If lUpdate() Then
                        MessageBox.Show("Metas de DEC e FEC atualizadas com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Metas de DEC e FEC não podem ser atualizadas!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lNew()
        Try
            ' Exceptions are swallowed, so a failure while clearing gives no feedback.
            Call lClear()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Empties only the six value boxes. txtAno and the vAno and vAnoOld fields are left unchanged.
    ''' </summary>
    Private Sub lClear()
        Try
            txtDecAnual.Text = String.Empty
            txtDecTri.Text = String.Empty
            txtDecMes.Text = String.Empty
            txtFecAnual.Text = String.Empty
            txtFecTri.Text = String.Empty
            txtFecMes.Text = String.Empty

        Catch ex As Exception

        End Try
    End Sub
    Private Sub lClose()
        Try
            ' Closing goes through the form's normal Close path. Any exception is discarded here
            ' rather than shown to the user.
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Builds a new record from the six text boxes and vAno and passes it to the repository Insert.
    ''' It returns True only if nothing threw, and cmdSalvar_Click uses that result to pick its
    ''' success or failure message.
    ''' </summary>
    Private Function lInsert() As Boolean
        Dim EntidadeICReferencia As New ENTIDADE.entidadeICReferencia
        Dim RepositorioICReferencia As New BLL.Repositorio.repositorioICReferencia

        Try

            ' The annual values go through CDbl and then CInt, so their decimals are rounded away:
            ' "12,60" read as 12.6 is stored as 13. CInt rounds halves to even, so 12.5 becomes
            ' 12. Text that is not numeric becomes 0.
            EntidadeICReferencia.ID_DEC = CInt(CDbl(IIf(IsNumeric(txtDecAnual.Text), txtDecAnual.Text, 0)))
            EntidadeICReferencia.ID_FEC = CInt(CDbl(IIf(IsNumeric(txtFecAnual.Text), txtFecAnual.Text, 0)))
            ' The quarterly and monthly values keep their decimals as Double.
            EntidadeICReferencia.DEC_TRIMESTRAL = CDbl(IIf(IsNumeric(txtDecTri.Text), txtDecTri.Text, 0))
            EntidadeICReferencia.DEC_MENSAL = CDbl(IIf(IsNumeric(txtDecMes.Text), txtDecMes.Text, 0))
            EntidadeICReferencia.FEC_TRIMESTRAL = CDbl(IIf(IsNumeric(txtFecTri.Text), txtFecTri.Text, 0))
            EntidadeICReferencia.FEC_MENSAL = CDbl(IIf(IsNumeric(txtFecMes.Text), txtFecMes.Text, 0))
            ' The year comes from the field set by cmdSalvar_Click, not from txtAno, so calling
            ' this elsewhere would write a stale or zero year.
            EntidadeICReferencia.ANO = vAno

            RepositorioICReferencia.Insert(EntidadeICReferencia)

            Return True
        Catch ex As Exception

            ' Any failure, including one raised inside the repository, is reported only as False.
            ' The exception itself is dropped.
            Return False

        End Try


    End Function
    ''' <summary>
    ''' Same field mapping and rounding as lInsert, but the entity is passed to the repository
    ''' Update. The repository decides which stored row the year and values are matched to.
    ''' </summary>
    Private Function lUpdate() As Boolean
        Dim EntidadeICReferencia As New ENTIDADE.entidadeICReferencia
        Dim RepositorioICReferencia As New BLL.Repositorio.repositorioICReferencia

        Try
            EntidadeICReferencia.ID_DEC = CInt(CDbl(IIf(IsNumeric(txtDecAnual.Text), txtDecAnual.Text, 0)))
            EntidadeICReferencia.ID_FEC = CInt(CDbl(IIf(IsNumeric(txtFecAnual.Text), txtFecAnual.Text, 0)))
            EntidadeICReferencia.DEC_TRIMESTRAL = CDbl(IIf(IsNumeric(txtDecTri.Text), txtDecTri.Text, 0))
            EntidadeICReferencia.DEC_MENSAL = CDbl(IIf(IsNumeric(txtDecMes.Text), txtDecMes.Text, 0))
            EntidadeICReferencia.FEC_TRIMESTRAL = CDbl(IIf(IsNumeric(txtFecTri.Text), txtFecTri.Text, 0))
            EntidadeICReferencia.FEC_MENSAL = CDbl(IIf(IsNumeric(txtFecMes.Text), txtFecMes.Text, 0))
            EntidadeICReferencia.ANO = vAno

            RepositorioICReferencia.Update(EntidadeICReferencia)

            Return True
        Catch ex As Exception
            ' As in lInsert, a thrown exception turns into False, and the caller shows its "cannot
            ' be updated" message.
            Return False
        End Try

    End Function
End Class
