' Wraps repository calls so the form can update, delete and insert several billing-related
' entities, and handles two small UI events. Each wrapper builds a new repository from the BLL
' layer for that one call, hands it the entity, and returns True when no exception escapes. On any
' exception it shows a message box with the error text and the routine name, then returns False.
' Callers therefore learn of a failure only through the Boolean, never through an exception. The
' event handlers change only enabled and visible states of controls on the form.
Imports dalmera.BLL

Partial Public Class frmFaturaporEmail
    Inherits System.Windows.Forms.Form

#Region "Funcões de Atualização"

    ''' <summary>
    ''' Overloads of lUpdate are chosen at compile time by the entity type passed in. A fresh
    ''' repository is created on every call, so the wrappers share no state and can be called in any
    ''' order.
    ''' </summary>
    Private Function lUpdate(ByRef objConcorte As ENTIDADE.entidadeConcorte) As Boolean
        Dim objRepositorio As New BLL.Repositorio.repositorioConcorte
        Try
            objRepositorio.Update(objConcorte)

            Return True
        Catch ex As Exception
            ' Inside a Catch block Visual Basic fills the Err object from the caught exception, so
            ' Err.Description holds the same text as ex.Message. The routine name is appended so
            ' the user can tell which wrapper failed, since all the update overloads share it.
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: lUpdate" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as the update above, routed to the repository for entidadeTempFaturaA.
    ''' </summary>
    Private Function lUpdate(ByRef objTempFaturaA As ENTIDADE.entidadeTempFaturaA) As Boolean
        Dim objRepositorio As New BLL.Repositorio.repositorioTempFaturaA
        Try
            objRepositorio.Update(objTempFaturaA)

            Return True
        Catch ex As Exception
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: lUpdate" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Function lUpdate(ByRef objTempFatura As ENTIDADE.entidadeTempFatura) As Boolean
        Dim objRepositorio As New BLL.Repositorio.repositorioTempFatura
        Try
            objRepositorio.Update(objTempFatura)

            Return True
        Catch ex As Exception
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: lUpdate" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Takes the same entity type as the lUpdate just above, so it cannot be another overload and
    ''' needs its own name. It calls the repository's Update_1 instead of Update, and its message
    ''' names lUpdate_1 so the two can be told apart.
    ''' </summary>
    Private Function lUpdate_1(ByRef objTempFatura As ENTIDADE.entidadeTempFatura) As Boolean
        Dim objRepositorio As New BLL.Repositorio.repositorioTempFatura
        Try
            objRepositorio.Update_1(objTempFatura)

            Return True
        Catch ex As Exception
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: lUpdate_1" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Delete wrappers follow the update pattern: True when the repository call completes, False
    ''' after the message box when it throws.
    ''' </summary>
    Private Function lDelete(ByRef objConsumos As ENTIDADE.entidadeConsumos) As Boolean
        Dim objRepositorio As New BLL.Repositorio.repositorioConsumos
        Try
            objRepositorio.Delete(objConsumos)

            Return True
        Catch ex As Exception
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: lDelete" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Function lDelete(ByRef objTempFaturaA As ENTIDADE.entidadeTempFaturaA) As Boolean
        Dim objRepositorio As New BLL.Repositorio.repositorioTempFaturaA
        Try
            objRepositorio.Delete(objTempFaturaA)

            Return True
        Catch ex As Exception
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: lDelete" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Only this overload targets entidadeTempHistFaturaA; it has no matching update or insert
    ''' wrapper here.
    ''' </summary>
    Private Function lDelete(ByRef objTempHistFaturaA As ENTIDADE.entidadeTempHistFaturaA) As Boolean
        Dim objRepositorio As New BLL.Repositorio.repositorioTempHistFaturaA
        Try
            objRepositorio.Delete(objTempHistFaturaA)

            Return True
        Catch ex As Exception
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: lDelete" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Function lDelete(ByRef objTempFatura As ENTIDADE.entidadeTempFatura) As Boolean
        Dim objRepositorio As New BLL.Repositorio.repositorioTempFatura
        Try
            objRepositorio.Delete(objTempFatura)

            Return True
        Catch ex As Exception
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: lDelete" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

#Region "Funcões de Inclusão"

    ''' <summary>
    ''' Unlike the other two insert wrappers, this one calls Insert_1 on the consumos repository
    ''' rather than Insert.
    ''' </summary>
    Private Function lInsert(ByRef objConsumos As ENTIDADE.entidadeConsumos) As Boolean
        Dim objRepositorio As New BLL.Repositorio.repositorioConsumos
        Try
            objRepositorio.Insert_1(objConsumos)

            Return True
        Catch ex As Exception
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: lInsert" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Function lInsert(ByRef objTempFaturaA As ENTIDADE.entidadeTempFaturaA) As Boolean
        Dim objRepositorio As New BLL.Repositorio.repositorioTempFaturaA
        Try
            objRepositorio.Insert(objTempFaturaA)

            Return True
        Catch ex As Exception
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: lInsert" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Function lInsert(ByRef objTempFatura As ENTIDADE.entidadeTempFatura) As Boolean
        Dim objRepositorio As New BLL.Repositorio.repositorioTempFatura
        Try
            objRepositorio.Insert(objTempFatura)

            Return True
        Catch ex As Exception
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: lInsert" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

    ''' <summary>
    ''' The group box's enabled state follows the checkbox, so the controls inside grbRef can be
    ''' edited only while chkref is checked.
    ''' </summary>
    Private Sub chkref_CheckedChanged(sender As Object, e As EventArgs) Handles chkref.CheckedChanged
        Try
            If chkref.Checked Then
                grbRef.Enabled = True
            Else
                grbRef.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show("ocorreu o erro: " & Err.Description & " - rotina: chkref_CheckedChanged" & "", "aviso de erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Hiding the information panel also turns the three command buttons back on. This leaves them
    ''' enabled whatever state they had before the panel was closed.
    ''' </summary>
    Private Sub cmdfecharinfo_Click(sender As Object, e As EventArgs) Handles cmdfecharinfo.Click
        pnlinformacao.Visible = False
        cmdLocalizar.Enabled = True
        cmdGerar.Enabled = True
        cmdLocalizaReimpressao.Enabled = True
    End Sub

    Private Sub lstMail_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lstMail.ItemChecked
    End Sub

End Class
