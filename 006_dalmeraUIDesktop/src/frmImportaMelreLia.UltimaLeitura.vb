' Reads a service order's conclusion readings with the previous meter's kWh constant, and records
' a unit's imported last reading as a new row in leituras_unidb_lc. Each method builds a SQL
' string, sets it as QUERY_NAME on a shared query object, and runs it through the matching
' repository, reading results into the form-level dt or dt1 tables. LetUltimaLeituraOsConclusao
' calls GetConstanteMedidor for each conclusion row. GravaMovimentoUltimaLeitura reads leitmensal
' and os before inserting, and passes every text value through EscapaTextoSql. Errors are rethrown
' wrapped with the routine's name.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmImportaMelreLia
    Inherits System.Windows.Forms.Form

    '''--------------------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Processo...: LetUltimaLeituraOsConclusao</para>
    ''' <para>Objetivo...: Obter a última leitura de conclusao da Os</para>
    ''' </summary>
    '''--------------------------------------------------------------------------------------------
    Private Sub LetUltimaLeituraOsConclusao(ByVal adblSequenciaOs As Integer, ByRef leitura As Double, ByRef LeituraAnterior As Double, ByRef Constante As Double)
        Try
            Dim wvarId As Integer
            Dim wvarIdMed As Integer
            Dim wvarIdMedAnterior As Integer
            Dim wvarQuery As String

            ' The join matches each conclusion row to its order by both id and id_sub, so only
            ' conclusions of the order with this sequencia_os are returned.
            wvarQuery = "SELECT c.* FROM " & gstrBDCMelreLia & ".os o, " & gstrBDCMelreLia & ".os_conclusao c "
            wvarQuery = wvarQuery & " WHERE c.id = o.id AND c.id_sub = o.id_sub AND o.sequencia_os = " & adblSequenciaOs & " "
            objAtualizaBancoDados.QUERY_NAME = wvarQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            ' When no row matches, the ByRef arguments keep whatever values the caller passed in.
            If dt.Rows.Count > 0 Then
                ' Each row overwrites the outputs, so when there are several conclusion rows the
                ' last one returned wins.
                For Each dr As DataRow In dt.Rows
                    wvarIdMed = IIf(IsDBNull(dr.Item("id_medidor")), 0, dr.Item("id_medidor"))
                    wvarIdMedAnterior = IIf(IsDBNull(dr.Item("id_medidor_anterior")), 0, dr.Item("id_medidor_anterior"))
                    leitura = IIf(IsDBNull(dr.Item("medidor_leitura_kwh")), 0, dr.Item("medidor_leitura_kwh"))
                    LeituraAnterior = IIf(IsDBNull(dr.Item("medidor_anterior_leitura_kwh")), 0, dr.Item("medidor_anterior_leitura_kwh"))
                    ' The constant comes from the previous meter (id_medidor_anterior), not the
                    ' current one. GetConstanteMedidor reassigns the shared dt field, but this
                    ' loop keeps enumerating the rows of the table it started with.
                    Constante = GetConstanteMedidor(wvarIdMedAnterior)
                Next
            End If
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: LetUltimaLeituraOsConclusao" & "", ex)
        End Try
    End Sub

    Private Function GetConstanteMedidor(ByVal alngIdMedidor As Integer) As Double
        Try
            Dim wvarQuery As String

            ' The meter table is read from the gstrBDMMelreLia database, not the
            ' gstrBDCMelreLia one used for service orders.
            wvarQuery = "SELECT const_kwh FROM " & gstrBDMMelreLia & ".medidor WHERE id = " & alngIdMedidor
            objAtualizaBancoDados.QUERY_NAME = wvarQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            ' When no row matches or const_kwh is NULL, the function's implicit value of 0 is what
            ' gets returned.
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    GetConstanteMedidor = IIf(IsDBNull(dr.Item("const_kwh")), 0, dr.Item("const_kwh"))
                Next
            End If

            Return GetConstanteMedidor
        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: GetConstanteMedidor" & "", ex)
        End Try
    End Function

    '''--------------------------------------------------------------------------------------------
    ''' <summary>
    ''' <para>Processo...: GravaMovimentoUltimaLeitura</para>
    ''' <para>Objetivo...: Gravar a última leitura da Unidade importada do Link Center</para>
    ''' </summary>
    '''--------------------------------------------------------------------------------------------
    Private Sub GravaMovimentoUltimaLeitura(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngUnidId As Integer, ByVal alngConsId As Integer, ByVal astrGrupo As String, ByVal astrSituacao As String, ByVal adblUltLeit As Double, ByVal adblUltLeitDesligado As Double, ByVal adblLeituraLc As Double, ByVal adblLeitAntLc As Double, ByVal adblResiduo As Double, ByVal adblSequenciaOs As Double)
        Try
            Dim wvarLeitAtual As String
            Dim wvarLeitAnt As String
            Dim wvarQuery As String
            Dim wvarIdOs As Double
            Dim wvarIdSubOs As Short
            Dim wvarIdClass As String
            Dim wvarNomeClass As String

            wvarQuery = ""
            ' LIMIT 0, 1 takes at most one leitmensal row for the unit. The unqualified table name
            ' resolves against the connection's default database, unlike os, which is qualified
            ' with gstrBDCMelreLia.
            wvarQuery = "SELECT * FROM `leitmensal` WHERE `unid_id` = " & alngUnidId & " LIMIT 0, 1"
            objAtualizaBancoDados.QUERY_NAME = wvarQuery
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            ' If the unit has no leitmensal row, both notebook readings stay Nothing, and
            ' EscapaTextoSql later turns them into empty strings.
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    wvarLeitAtual = IIf(IsDBNull(dr.Item("leit_atual")), "", dr.Item("leit_atual"))
                    wvarLeitAnt = IIf(IsDBNull(dr.Item("leit_ant")), "", dr.Item("leit_ant"))
                Next
            End If

            wvarIdOs = 0
            wvarIdSubOs = 0
            wvarIdClass = ""
            wvarNomeClass = ""
            ' Without a positive order sequence, the protocol fields are written as 0 and the
            ' commercial class fields as empty text.
            If adblSequenciaOs > 0 Then
                wvarQuery = ""
                wvarQuery = "SELECT * FROM " & gstrBDCMelreLia & ".`os` WHERE `sequencia_os` = " & adblSequenciaOs
                objAtualizaBancoDados.QUERY_NAME = wvarQuery
                dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dt1.Rows.Count > 0 Then
                    For Each dr As DataRow In dt1.Rows
                        wvarIdOs = IIf(IsDBNull(dr.Item("id")), 0, dr.Item("id"))
                        wvarIdSubOs = IIf(IsDBNull(dr.Item("id_sub")), 0, dr.Item("id_sub"))
                        wvarIdClass = IIf(IsDBNull(dr.Item("id_class_comercial")), "", dr.Item("id_class_comercial"))
                        wvarNomeClass = IIf(IsDBNull(dr.Item("descr_class_comercial")), "", dr.Item("descr_class_comercial"))
                    Next
                End If
            End If

            ' This uses MySQL's INSERT ... SET form, where each column is paired with its value,
            ' so the order of the clauses carries no meaning.
            wvarQuery = "INSERT INTO `leituras_unidb_lc` SET "
            ' Prepending zeros and then keeping the rightmost characters fixes the width. Zona "7"
            ' becomes "0007" and then "007", while "1234" is cut to "234". Livro and conta work
            ' the same way with 2 and 6 digits.
            wvarQuery += "`zona` = '" & EscapaTextoSql(Strings.Right("000" & astrZona, 3)) & "', "
            wvarQuery += "`livro` = '" & EscapaTextoSql(Strings.Right("00" & astrLivro, 2)) & "', "
            wvarQuery += "`conta` = '" & EscapaTextoSql(Strings.Right("000000" & astrConta, 6)) & "', "
            wvarQuery += "`unid_id` = " & alngUnidId & ", "
            wvarQuery += "`cons_id` = " & alngConsId & ", "
            wvarQuery += "`grupo` = '" & EscapaTextoSql(astrGrupo) & "', "
            wvarQuery += "`situacao` = '" & EscapaTextoSql(astrSituacao) & "', "
            wvarQuery += "`caderno_leit_atual` = '" & EscapaTextoSql(wvarLeitAtual) & "', "
            wvarQuery += "`caderno_leit_anterior` = '" & EscapaTextoSql(wvarLeitAnt) & "', "
            ' Converting a Double to a string follows the current culture. Swapping the comma for
            ' a dot lets a reading such as 1234,5 reach SQL as 1234.5.
            wvarQuery += "`ultleit` = " & Replace(adblUltLeit, ",", ".") & ", "
            wvarQuery += "`ultleit_desligamento` = " & Replace(adblUltLeitDesligado, ",", ".") & ", "
            wvarQuery += "`leitura_lc` = " & Replace(adblLeituraLc, ",", ".") & ", "
            wvarQuery += "`ultimaleit_lc` = " & Replace(adblLeitAntLc, ",", ".") & ", "
            wvarQuery += "`residuo` = " & Replace(adblResiduo, ",", ".") & ", "
            wvarQuery += "`sequencia_os` = " & adblSequenciaOs & ", "
            wvarQuery += "`protocolo` = " & wvarIdOs & ", "
            wvarQuery += "`protocolo_sub` = " & wvarIdSubOs & ", "
            wvarQuery += "`id_class_comercial` = '" & EscapaTextoSql(wvarIdClass) & "', "
            wvarQuery += "`descr_class_comercial` = '" & EscapaTextoSql(wvarNomeClass) & "', "
            ' In VB6 Format, mm that follows hh is read as minutes, so this yields MySQL-style
            ' datetime text.
            wvarQuery += "`movimento` = '" & VB6.Format(Date.Now(), "yyyy-mm-dd hh:mm:ss") & "', "
            ' The new row starts with a zero update time and every update flag set to 0.
            wvarQuery += "`atualizacao` = '0000-00-00 00:00:00', "
            wvarQuery += "`usa_desligamento` = 0, "
            wvarQuery += "`atualiza_uc` = 0, "
            wvarQuery += "`atualiza_caderno_lat` = 0, "
            wvarQuery += "`atualiza_caderno_lan` = 0"
            objExecAtualizaBancoDados.QUERY_NAME = wvarQuery
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: GravaMovimentoUltimaLeitura" & "", ex)
        End Try
    End Sub

    Private Shared Function EscapaTextoSql(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        ' Backslashes are doubled first so that the backslashes added before single quotes and NUL
        ' characters are not doubled again. A Nothing value yields an empty string.
        Return valor.Replace(Chr(92), Chr(92) & Chr(92)).Replace(Chr(39), Chr(92) & Chr(39)).Replace(Chr(0), Chr(92) & "0")
    End Function

End Class
