' Edits a row of group A reading values held in the txtValor text box array, on behalf of a
' calling form. The caller first runs SetaDados, which fills and enables each box, keeps a copy of
' the precision array and disables the caller while this form is open. A form-level key filter
' lets the boxes take only digits, backspace and one decimal comma. OK gathers each box's text, in
' index order, into an array passed back through the caller's RetornoCamposLeituraGrupoA before
' closing, and closing re-enables the caller.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmCadastroConsumidorLeiturasGrupoA
        Inherits System.Windows.Forms.Form
        Dim vPrecisao() As Short

#Region "Control Handlers"
        Private Sub frmCadConsumidorLeiturasGrupoA_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
            Try

                If Not vfrmOld Is Nothing Then vfrmOld.Enabled = True

            Catch ex As Exception
                MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
            Try

                lClose()

            Catch ex As Exception
                MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
            Try

                Dim intCont As Object
                ' The array runs from 0 to txtValor.UBound, so it has one slot per index the loop
                ' fills; with boxes 0 to 3 it holds four strings.
                Dim strValores(txtValor.UBound) As String
                For intCont = txtValor.LBound To txtValor.UBound
                    strValores(intCont) = txtValor.Item(intCont).Text
                Next
                If Not vfrmOld Is Nothing Then
                    ' Values go back as typed text with a comma as decimal mark; nothing here
                    ' converts them to numbers.
                    vfrmOld.RetornoCamposLeituraGrupoA(strValores)
                End If
                lClose()

            Catch ex As Exception
                MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        Private Sub frmCadConsumidorLeiturasGrupoA_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
            ' KeyAscii is rewritten below, and a value of 0 means the key is swallowed.
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            Try

                ' Only text boxes are filtered; keys typed into other controls pass unchanged.
                If TypeOf VB6.GetActiveControl() Is System.Windows.Forms.TextBox Then
                    If KeyAscii = 13 Then 'enter
                        Call TabEnter(KeyAscii, eventArgs)
                    ElseIf (KeyAscii <> 8) And ((KeyAscii < 48) Or (KeyAscii > 57)) Then
                        'numeros
                        If (KeyAscii = 46) Then
                            ' A period becomes a comma, so typing "." in a box holding "12" yields
                            ' "12,"; if the box already holds a comma, the key is dropped instead.
                            KeyAscii = 44
                        End If
                        If KeyAscii <> 44 Then
                            ' Any other non-digit key, such as a letter, is dropped.
                            KeyAscii = 0
                        Else
                            If InStr(1, VB6.GetActiveControl().Text, ",") > 0 Then
                                KeyAscii = 0
                            End If
                        End If
                    End If
                End If
                ' Writing the char back carries the period-to-comma swap into the box, and Handled
                ' then stops a zeroed key from being inserted.
                eventArgs.KeyChar = Chr(KeyAscii)
                If KeyAscii = 0 Then
                    eventArgs.Handled = True
                End If

            Catch ex As Exception
                MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        Private Sub frmCadConsumidorLeiturasGrupoA_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
            Try

                ' FormClosed is raised whether the form closes through OK, Fechar or the window's
                ' close box, so the caller is enabled again however this form ends.
                If Not vfrmOld Is Nothing Then vfrmOld.Enabled = True

            Catch ex As Exception
                MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub
#End Region

#Region "Rotinas Auxiliares"
        Private Sub lClose()
            Try

                ' Exceptions from Close are dropped here without a message, unlike the other
                ' handlers.
                Me.Close()

            Catch ex As Exception
            End Try
        End Sub

        Public Sub SetaDados(ByRef frmOld As Form, ByRef strValores() As String, ByRef intPrecisao() As Short, ByRef blnHabilitado() As Boolean)
            Try

                Dim intCont As Short
                ' The loop takes its bounds from strValores, so txtValor and blnHabilitado need an
                ' entry at every such index, or an exception reaches the catch and the remaining
                ' boxes are left unset.
                For intCont = LBound(strValores) To UBound(strValores)
                    With txtValor.Item(intCont)
                        .Text = strValores(intCont)
                        .Enabled = blnHabilitado(intCont)
                        If .Enabled Then
                            .BackColor = System.Drawing.SystemColors.Window
                        Else
                            ' Disabled boxes take the control face color so they read as locked.
                            .BackColor = System.Drawing.SystemColors.Control
                        End If
                    End With
                Next
                ' CopyArray keeps a separate copy, so later changes to the caller's array don't
                ' reach vPrecisao.
                vPrecisao = VB6.CopyArray(intPrecisao)

                If Not frmOld Is Nothing Then
                    vfrmOld = frmOld
                    ' The caller stays disabled until FormClosed re-enables it.
                    vfrmOld.Enabled = False
                End If

            Catch ex As Exception
                MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub
#End Region

    End Class
