Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports GemBox.Spreadsheet
Imports System.Data.OleDb

Partial Public Class classAPIGerarFaturas

    'Classe TempFaturaA  ----------------------------------------------------------------------------------------

    Private Function lInsert(ByRef objTempFaturaA As entidadeTempFaturaA) As Boolean

        ' Every routine in this file follows one pattern. It returns True only when the
        ' repository call returns without throwing. On an exception it clears the user's
        ' temporary data, shows an error dialog and returns False. Nothing is rethrown, so
        ' callers must check the result.
        Dim objRepositorio As New BLL.Repositorio.repositorioTempFaturaA
        ' Set before the Try so that any path that skips the success assignment returns False.
        lInsert = False

        Try
            objRepositorio.Insert(objTempFaturaA)
            lInsert = True
        Catch ex As Exception
            ' Cleanup runs before the dialog, so rows written by earlier successful calls in
            ' the same run are already gone when the user reads the message. Carrying on after
            ' a False result would work against tables that have already been emptied. If
            ' lDeleteTempAll throws, that exception leaves this Catch, the dialog is skipped
            ' and the caller gets an exception instead of False.
            lDeleteTempAll(istrUsuarioGeradorFatura) 'Se der erro em um NF, os outro em ficam para tras. Ex.: Vai deletar e nao vai ter erro em toda a Temp e depois vai executar de novo da erro, mesmo ja tendo ecxlusao tudo no inicio grava tempT para atualizar o status de fechamend de HOra e NF. 20210317
            ' The dialog is modal, so this call does not return until the user closes it. The
            ' routine and table names in the text are the only indication of which step
            ' failed.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert  - TempFaturaA" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Calls the repository's Update; failure handling is the same as lInsert.
    ''' </summary>
    Private Function lUpdate(ByRef objTempFaturaA As entidadeTempFaturaA) As Boolean

        Dim objRepositorio As New BLL.Repositorio.repositorioTempFaturaA
        lUpdate = False

        Try
            objRepositorio.Update(objTempFaturaA)
            lUpdate = True
        Catch ex As Exception
            lDeleteTempAll(istrUsuarioGeradorFatura) 'Se der erro em um NF, os outro em ficam para tras. Ex.: Vai deletar e nao vai ter erro em toda a Temp e depois vai executar de novo da erro, mesmo ja tendo ecxlusao tudo no inicio grava tempT para atualizar o status de fechamend de HOra e NF. 20210317
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate - TempFaturaA" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Calls Update_1, a different repository method from Update. Failure is handled the same
    ''' way.
    ''' </summary>
    Private Function lUpdate_1(ByRef objTempFaturaA As entidadeTempFaturaA) As Boolean

        Dim objRepositorio As New BLL.Repositorio.repositorioTempFaturaA
        lUpdate_1 = False

        Try
            objRepositorio.Update_1(objTempFaturaA)
            lUpdate_1 = True
        Catch ex As Exception
            lDeleteTempAll(istrUsuarioGeradorFatura) 'Se der erro em um NF, os outro em ficam para tras. Ex.: Vai deletar e nao vai ter erro em toda a Temp e depois vai executar de novo da erro, mesmo ja tendo ecxlusao tudo no inicio grava tempT para atualizar o status de fechamend de HOra e NF. 20210317
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate - TempFaturaA" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' A failure deleting one TempFaturaA row clears all of the user's temporary data, not just
    ''' this table.
    ''' </summary>
    Private Function lDelete(ByRef objTempFaturaA As entidadeTempFaturaA) As Boolean

        Dim objRepositorio As New BLL.Repositorio.repositorioTempFaturaA
        lDelete = False

        Try
            objRepositorio.Delete(objTempFaturaA)
            lDelete = True
        Catch ex As Exception
            lDeleteTempAll(istrUsuarioGeradorFatura) 'Se der erro em um NF, os outro em ficam para tras. Ex.: Vai deletar e nao vai ter erro em toda a Temp e depois vai executar de novo da erro, mesmo ja tendo ecxlusao tudo no inicio grava tempT para atualizar o status de fechamend de HOra e NF. 20210317
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete  - TempFaturaA" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

    End Function
    'END[Classe TempFaturaA]------------------------------------------------------------------------------------------------------



    'Classe TempHistFaturaA  ----------------------------------------------------------------------------------------

    Private Function lDelete(ByRef objTempHistFaturaA As entidadeTempHistFaturaA) As Boolean

        ' This overload is chosen by the argument type. It applies the same failure handling
        ' to the TempHistFaturaA repository.
        Dim objRepositorio As New BLL.Repositorio.repositorioTempHistFaturaA
        lDelete = False

        Try
            objRepositorio.Delete(objTempHistFaturaA)
            lDelete = True
        Catch ex As Exception
            lDeleteTempAll(istrUsuarioGeradorFatura) 'Se der erro em um NF, os outro em ficam para tras. Ex.: Vai deletar e nao vai ter erro em toda a Temp e depois vai executar de novo da erro, mesmo ja tendo ecxlusao tudo no inicio grava tempT para atualizar o status de fechamend de HOra e NF. 20210317
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete  - TempHistFaturaA" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

    End Function
    'END[Classe TempHistFaturaA]------------------------------------------------------------------------------------------------------


    'Classe TempFatura  ----------------------------------------------------------------------------------------

    Private Function lDelete(ByRef objTempFatura As entidadeTempFatura) As Boolean

        ' The TempFatura overloads below map one-to-one onto the repository's Delete, Insert,
        ' Update, Update_1 and Update_2.
        Dim objRepositorio As New BLL.Repositorio.repositorioTempFatura
        lDelete = False

        Try
            objRepositorio.Delete(objTempFatura)
            lDelete = True
        Catch ex As Exception
            lDeleteTempAll(istrUsuarioGeradorFatura) 'Se der erro em um NF, os outro em ficam para tras. Ex.: Vai deletar e nao vai ter erro em toda a Temp e depois vai executar de novo da erro, mesmo ja tendo ecxlusao tudo no inicio grava tempT para atualizar o status de fechamend de HOra e NF. 20210317
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete  - TempFatura" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

    End Function

    Private Function lInsert(ByRef objTempFatura As entidadeTempFatura) As Boolean

        Dim objRepositorio As New BLL.Repositorio.repositorioTempFatura
        lInsert = False

        Try
            objRepositorio.Insert(objTempFatura)
            lInsert = True
        Catch ex As Exception
            lDeleteTempAll(istrUsuarioGeradorFatura) 'Se der erro em um NF, os outro em ficam para tras. Ex.: Vai deletar e nao vai ter erro em toda a Temp e depois vai executar de novo da erro, mesmo ja tendo ecxlusao tudo no inicio grava tempT para atualizar o status de fechamend de HOra e NF. 20210317
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert  - TempFatura" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

    End Function

    Private Function lUpdate(ByRef objTempFatura As entidadeTempFatura) As Boolean

        Dim objRepositorio As New BLL.Repositorio.repositorioTempFatura
        lUpdate = False

        Try
            objRepositorio.Update(objTempFatura)
            lUpdate = True
        Catch ex As Exception
            lDeleteTempAll(istrUsuarioGeradorFatura) 'Se der erro em um NF, os outro em ficam para tras. Ex.: Vai deletar e nao vai ter erro em toda a Temp e depois vai executar de novo da erro, mesmo ja tendo ecxlusao tudo no inicio grava tempT para atualizar o status de fechamend de HOra e NF. 20210317
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate - TempFatura" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

    End Function

    Private Function lUpdate_1(ByRef objTempFatura As entidadeTempFatura) As Boolean

        Dim objRepositorio As New BLL.Repositorio.repositorioTempFatura
        lUpdate_1 = False

        Try
            objRepositorio.Update_1(objTempFatura)
            lUpdate_1 = True
        Catch ex As Exception
            lDeleteTempAll(istrUsuarioGeradorFatura) 'Se der erro em um NF, os outro em ficam para tras. Ex.: Vai deletar e nao vai ter erro em toda a Temp e depois vai executar de novo da erro, mesmo ja tendo ecxlusao tudo no inicio grava tempT para atualizar o status de fechamend de HOra e NF. 20210317
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate_1 - TempFatura" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' Calls Update_2; a failure here discards everything written earlier in the run, exactly
    ''' as the other wrappers do.
    ''' </summary>
    Private Function lUpdate_2(ByRef objTempFatura As entidadeTempFatura) As Boolean

        Dim objRepositorio As New BLL.Repositorio.repositorioTempFatura
        lUpdate_2 = False

        Try
            objRepositorio.Update_2(objTempFatura)
            lUpdate_2 = True
        Catch ex As Exception
            lDeleteTempAll(istrUsuarioGeradorFatura) 'Se der erro em um NF, os outro em ficam para tras. Ex.: Vai deletar e nao vai ter erro em toda a Temp e depois vai executar de novo da erro, mesmo ja tendo ecxlusao tudo no inicio grava tempT para atualizar o status de fechamend de HOra e NF. 20210317
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lUpdate_2 - TempFatura" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

    End Function
    'END[Classe TempFatura]------------------------------------------------------------------------------------------------------


    'Classe TempFaturaImagePIX  ----------------------------------------------------------------------------------------

    Private Function lInsert(ByRef objTempFaturaAImagePixBarras As entidadeTempFaturaAImagePixBarras) As Boolean

        ' The A and B image tables each have their own entity and repository types, so
        ' overload resolution on the argument type alone decides which table is written.
        Dim objRepositorio As New BLL.Repositorio.repositorioTempFaturaAImagePixBarras
        lInsert = False

        Try
            objRepositorio.Insert(objTempFaturaAImagePixBarras)
            lInsert = True
        Catch ex As Exception
            lDeleteTempAll(istrUsuarioGeradorFatura) 'Se der erro em um NF, os outro em ficam para tras. Ex.: Vai deletar e nao vai ter erro em toda a Temp e depois vai executar de novo da erro, mesmo ja tendo ecxlusao tudo no inicio grava tempT para atualizar o status de fechamend de HOra e NF. 20210317
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert  - TempFatura" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

    End Function

    Private Function lInsert(ByRef objTempFaturaBImagePixBarras As entidadeTempFaturaBImagePixBarras) As Boolean

        Dim objRepositorio As New BLL.Repositorio.repositorioTempFaturaBImagePixBarras
        lInsert = False

        Try
            objRepositorio.Insert(objTempFaturaBImagePixBarras)
            lInsert = True
        Catch ex As Exception
            lDeleteTempAll(istrUsuarioGeradorFatura) 'Se der erro em um NF, os outro em ficam para tras. Ex.: Vai deletar e nao vai ter erro em toda a Temp e depois vai executar de novo da erro, mesmo ja tendo ecxlusao tudo no inicio grava tempT para atualizar o status de fechamend de HOra e NF. 20210317
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lInsert  - TempFatura" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

    End Function


    ''' <summary>
    ''' A failed image delete also clears the invoice rows, because the cleanup covers all of
    ''' the user's temporary data.
    ''' </summary>
    Private Function lDelete(ByRef objTempFaturaAImagePixBarras As entidadeTempFaturaAImagePixBarras) As Boolean

        Dim objRepositorio As New BLL.Repositorio.repositorioTempFaturaAImagePixBarras
        lDelete = False

        Try
            objRepositorio.Delete(objTempFaturaAImagePixBarras)
            lDelete = True
        Catch ex As Exception
            lDeleteTempAll(istrUsuarioGeradorFatura) 'Se der erro em um NF, os outro em ficam para tras. Ex.: Vai deletar e nao vai ter erro em toda a Temp e depois vai executar de novo da erro, mesmo ja tendo ecxlusao tudo no inicio grava tempT para atualizar o status de fechamend de HOra e NF. 20210317
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete  - TempFatura" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

    End Function

    Private Function lDelete(ByRef objTempFaturaBImagePixBarras As entidadeTempFaturaBImagePixBarras) As Boolean

        Dim objRepositorio As New BLL.Repositorio.repositorioTempFaturaBImagePixBarras
        lDelete = False

        Try
            objRepositorio.Delete(objTempFaturaBImagePixBarras)
            lDelete = True
        Catch ex As Exception
            lDeleteTempAll(istrUsuarioGeradorFatura) 'Se der erro em um NF, os outro em ficam para tras. Ex.: Vai deletar e nao vai ter erro em toda a Temp e depois vai executar de novo da erro, mesmo ja tendo ecxlusao tudo no inicio grava tempT para atualizar o status de fechamend de HOra e NF. 20210317
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lDelete  - TempFatura" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Function
        End Try

    End Function


End Class
