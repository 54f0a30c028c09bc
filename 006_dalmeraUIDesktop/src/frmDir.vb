''' <summary>
''' Directory picker: on load it titles itself from intTipo and seeds the drive and directory lists
''' from vfrmOld's txtDir text, falling back to the C: root when that text is empty. Changing the
''' drive repoints the directory list. OK writes the chosen path back to vfrmOld.txtDir and closes,
''' while Cancel only closes. Any close sets vfrmOld.Enabled to True, and each event handler reports
''' exceptions with the same generic error box.
''' </summary>
Friend Class frmDir
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Set this before the form loads, because Load reads it once: 0 gives the title "Abrir" and
	''' any other value gives "Salvar".
	''' </summary>
	Public intTipo As Short

	Private Sub frmDir_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
            If intTipo = 0 Then
                Me.Text = "Abrir"
            Else
                Me.Text = "Salvar"
            End If

			' When vfrmOld is Nothing, both lists keep their designer defaults.
			If vfrmOld IsNot Nothing Then
				If vfrmOld.txtDir.Text = String.Empty Then
					drlbUnidades.Drive = "c:"
					dirlbLista.Path = "\"
				Else
					drlbUnidades.Drive = vfrmOld.txtDir.Text
					dirlbLista.Path = vfrmOld.txtDir.Text
				End If
			End If
		Catch ex As System.Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub drlbUnidades_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles drlbUnidades.SelectedIndexChanged
		Try
			' Assigning the drive string as Path moves the directory list onto the newly chosen
			' drive.
			dirlbLista.Path = drlbUnidades.Drive
		Catch ex As System.Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmdCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelar.Click
		Try
			lClose()
		Catch ex As System.Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		Try
			vfrmOld.txtDir.Text = dirlbLista.Path
			vfrmOld.txtDir.Refresh()
			Me.Close()
		Catch ex As System.Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub frmDir_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Try
			' This runs after OK, Cancel or the window's own close button, so every exit path sets
			' vfrmOld.Enabled to True.
			If vfrmOld IsNot Nothing Then
				vfrmOld.Enabled = True
			End If
		Catch ex As System.Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Any exception from Close is swallowed here without a message.
	''' </summary>
	Private Sub lClose()
		Try
			Me.Close()
		Catch ex As System.Exception
		End Try
	End Sub
End Class
