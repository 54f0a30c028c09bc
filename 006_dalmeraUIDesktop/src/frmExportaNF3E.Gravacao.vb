' Gives the export form its detail-panel toggle, a pass-through for rejection text and a family of
' write helpers for the unit's bill, its consumption history and the NF3e work tables. Each write
' helper creates a new repository, wraps one insert, update or delete in a lambda and hands it to
' Grava. Grava runs the lambda, reports any exception in a message box labelled with the routine
' name, and returns False instead of rethrowing. Callers must therefore check the Boolean to learn
' whether the write happened. The overload that runs is chosen by the entity type passed in, so
' the same name reaches a different table for each argument type.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Public Class frmExportaNF3E

    ''' <summary>The invoice numbers picked in lvwEnviarNF3e ("1,2,3"); empty sends every pending one.</summary>
    Private listNF3eSelecionada As String = String.Empty
    ''' <summary>The group being exported ("A" or "B").</summary>
    Private istrGrupo As String

    ''' <summary>Shows (True) or hides the detail panel; the rest of the screen waits while it shows.</summary>
    Private Sub SetaFrameDados(ByVal modo As Boolean)
        ' The panel follows modo while the list, buttons and frames take Not modo, so the panel
        ' and these controls are never enabled at the same time.
        Try
            Me.frameDados1.Enabled = modo
            Me.frameDados1.Visible = modo

            lvwEnviarNF3e.Enabled = Not modo
            btn_Exportar.Enabled = Not modo
            btn_Fechar.Enabled = Not modo
            fmeReferencia.Enabled = Not modo
            fmeGrupo.Enabled = Not modo
            fmeAux.Enabled = Not modo
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetaFrameDados" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lClose()
        Me.Close()
    End Sub

    ''' <summary>The rejection text as frmSubstituirNF3e words it.</summary>
    Private Function MensagemRetorno(strMensagem As String, strConta As String, strNome As String) As String
        ' Delegating to frmSubstituirNF3e keeps the rejection wording the same on both forms.
        Return frmSubstituirNF3e.MensagemRetorno(strMensagem, strConta, strNome)
    End Function

    ' The writes of the unit's bill, its consumption history and the NF3e work tables. Each returns False
    ' (after telling the user) when the repository fails.

    Private Function lUpdate(ByVal objConcorte As entidadeConcorte) As Boolean
        ' A new repository is created on every call, so no repository state is kept between
        ' writes.
        Return Grava(Sub() Call New repositorioConcorte().Update(objConcorte), "lUpdate - Concorte")
    End Function

    Private Function lInsert(ByVal objConsumos As entidadeConsumos) As Boolean
        Return Grava(Sub() Call New repositorioConsumos().Insert_1(objConsumos), "lInsert - Consumos")
    End Function

    Private Function lDelete(ByVal objConsumos As entidadeConsumos) As Boolean
        Return Grava(Sub() Call New repositorioConsumos().Delete(objConsumos), "lDelete - Consumos")
    End Function

    Private Function lInsert(ByVal objTempFaturaNF3EA As entidadeTempFaturaNF3EA) As Boolean
        Return Grava(Sub() Call New repositorioTempFaturaNF3EA().Insert(objTempFaturaNF3EA), "lInsert - TempFaturaNF3EA")
    End Function

    Private Function lUpdate(ByVal objTempFaturaNF3EA As entidadeTempFaturaNF3EA) As Boolean
        Return Grava(Sub() Call New repositorioTempFaturaNF3EA().Update_1(objTempFaturaNF3EA), "lUpdate - TempFaturaNF3EA")
    End Function

    Private Function lDelete(ByVal objTempFaturaNF3EA As entidadeTempFaturaNF3EA) As Boolean
        Return Grava(Sub() Call New repositorioTempFaturaNF3EA().Delete(objTempFaturaNF3EA), "lDelete - TempFaturaNF3EA")
    End Function

    ''' <summary>
    ''' This helper takes the same parameter type as lDelete, so it needs its own name. The only
    ''' difference is that it calls Delete_1 on the repository.
    ''' </summary>
    Private Function lDelete_1(ByVal objTempFaturaNF3EA As entidadeTempFaturaNF3EA) As Boolean
        Return Grava(Sub() Call New repositorioTempFaturaNF3EA().Delete_1(objTempFaturaNF3EA), "lDelete_1 - TempFaturaNF3EA")
    End Function

    Private Function lDelete(ByVal objTempHistFaturaNF3EA As entidadeTempHistFaturaNF3EA) As Boolean
        Return Grava(Sub() Call New repositorioTempHistFaturaNF3EA().Delete(objTempHistFaturaNF3EA), "lDelete - TempHistFaturaNF3EA")
    End Function

    Private Function lInsert(ByVal objTempFaturaNF3EB As entidadeTempFaturaNF3EB) As Boolean
        Return Grava(Sub() Call New repositorioTempFaturaNF3EB().Insert(objTempFaturaNF3EB), "lInsert - TempFaturaNF3EB")
    End Function

    Private Function lUpdate(ByVal objTempFaturaNF3EB As entidadeTempFaturaNF3EB) As Boolean
        Return Grava(Sub() Call New repositorioTempFaturaNF3EB().Update_2(objTempFaturaNF3EB), "lUpdate - TempFaturaNF3EB")
    End Function

    ''' <summary>
    ''' Same pattern as lDelete_1: the separate name reaches Update_3, while lUpdate reaches
    ''' Update_2 for the same entity type.
    ''' </summary>
    Private Function lUpdate_1(ByVal objTempFaturaNF3EB As entidadeTempFaturaNF3EB) As Boolean
        Return Grava(Sub() Call New repositorioTempFaturaNF3EB().Update_3(objTempFaturaNF3EB), "lUpdate_1 - TempFaturaNF3EB")
    End Function

    Private Function lDelete(ByVal objTempFaturaNF3EB As entidadeTempFaturaNF3EB) As Boolean
        Return Grava(Sub() Call New repositorioTempFaturaNF3EB().Delete(objTempFaturaNF3EB), "lDelete - TempFaturaNF3EB")
    End Function

    Private Function lDelete_1(ByVal objTempFaturaNF3EB As entidadeTempFaturaNF3EB) As Boolean
        Return Grava(Sub() Call New repositorioTempFaturaNF3EB().Delete_1(objTempFaturaNF3EB), "lDelete_1 - TempFaturaNF3EB")
    End Function

    ''' <summary>
    ''' The repository call sits inside the lambda, so it runs within this Try and any exception it
    ''' raises is caught here. The rotina label names the write in the message, for example "lInsert
    ''' - Consumos".
    ''' </summary>
    Private Function Grava(acao As Action, rotina As String) As Boolean
        Try
            acao()
            Return True
        Catch ex As Exception
            ' The caller receives only False; the exception itself stops here.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & rotina & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
