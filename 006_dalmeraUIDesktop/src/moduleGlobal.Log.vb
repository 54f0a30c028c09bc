' Writes audit records for changes to monthly reading records and to notes. SetLogLeimensal
' compares a before and an after copy of a monthly reading record, property by property through
' reflection. On the first difference it inserts one row into log_leitmensal holding the old and
' new value of every tracked column, stamped with the current user, the configured billing month
' and the server time. SetLogNF copies its arguments into a log entity and hands it to its
' repository for insertion, showing any failure in a message box instead of throwing. Neither
' method returns a result, so callers cannot tell whether a row was written.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports System.Data
Imports MetroFramework
Imports Newtonsoft.Json

Partial Public Module moduleGlobal


    ''' <summary>
    ''' Call with the record as it was loaded and as it is about to be saved. Both are used without
    ''' checks, so neither may be Nothing. Differences only decide whether to log at all. The logged
    ''' row always carries the full old/new snapshot, so one call writes zero or one rows, however
    ''' many fields changed.
    ''' </summary>
    Public Sub SetLogLeimensal(ByVal obj_Old_Leitmensal As dalmera.ENTIDADE.entidadeLeitmensal, ByVal obj_New_Leitmensal As dalmera.ENTIDADE.entidadeLeitmensal)
        ' Accumulates the SQL text. It is filled only inside the branch that also executes and
        ' exits, so it never holds more than one statement.
        Dim SQL_Query_Name As String = ""
        ' Declared as Object, so the concatenations and the Split below are resolved late-bound at
        ' run time. A + between an Object holding a String and a String literal yields string
        ' concatenation.
        Dim strListaCampos As Object = ""

        ' Property names of the reading entity, in the order they are compared. A name with no
        ' matching property is skipped. The order only decides which field triggers the write, not
        ' what the written row contains.
        strListaCampos = strListaCampos + "VERIFICADO, MEDIA_CRITICA, MEDIDOR, LEIT_ANT, LEIT_ATUAL, MEDKVARH, KVARH, KVARHATUAL, OCORRENC, RESIDUO, "
        strListaCampos = strListaCampos + "DT_LEIT, DT_LEITANT, LEIT_REVERSO_ANT, LEIT_REVERSO_ANT, LEIT_REVERSO_ATUAL, KWH_REVERSO, "
        strListaCampos = strListaCampos + "KWH_REVERSO_RES, LEIT_IRRIGANTE_ANT, LEIT_IRRIGANTE_ATUAL, KWH_IRRIGANTE, KWH_IRRIGANTE_RES, "
        strListaCampos = strListaCampos + "LEITURA_ANT_PONTA, LEITURA_ATUAL_PONTA, LEITURA_ANT_INTERMEDIARIO, LEITURA_ATUAL_INTERMEDIARIO, "
        strListaCampos = strListaCampos + "LEITURA_ANT_FORA_PONTA, LEITURA_ATUAL_FORA_PONTA, KWH_PONTA, KWH_INTERMEDIARIO, KWH_FORA_PONTA, "
        strListaCampos = strListaCampos + "RESIDUO_PONTA, RESIDUO_INTERMEDIARIO, RESIDUO_FORA_PONTA, MEDIA, INT_MICRO_GERACAO, "
        strListaCampos = strListaCampos + "LEIT_ANTERIOR_REVERSO_PONTA, LEIT_ATUAL_REVERSO_PONTA, RESIDUO_REVERSO_PONTA, KWH_REVERSO_PONTA, "
        strListaCampos = strListaCampos + "LEIT_ANTERIOR_REVERSO_INTERMEDIARIO, LEIT_ATUAL_REVERSO_INTERMEDIARIO, RESIDUO_REVERSO_INTERMEDIARIO, KWH_REVERSO_INTERMEDIARIO, "
        strListaCampos = strListaCampos + "LEIT_ANTERIOR_REVERSO_FORA_PONTA, LEIT_ATUAL_REVERSO_FORA_PONTA, RESIDUO_REVERSO_FORA_PONTA, KWH_REVERSO_FORA_PONTA "

        ' Pieces can carry spaces from the list, and the last name ends with a trailing space, so
        ' each name is trimmed before the property lookup.
        Dim arrListaCampos = strListaCampos.Split(", ") 'possui um string com vírgula  

        ' Scans the names in list order. When no property differs, the loop ends without touching
        ' the database.
        For Each linha As String In arrListaCampos 'gravardo cada linha 
            ' The PropertyInfo comes from the old object's runtime type and is reused on the new
            ' object, so both objects must expose this property. GetProperty(String) matches names
            ' case-sensitively.
            Dim propriedade = obj_Old_Leitmensal.GetType().GetProperty(linha.Trim)

            ' A name that does not exist on the type returns Nothing here and is ignored rather
            ' than raising an error.
            If Not propriedade Is Nothing Then 'se o valor não estiver no objeto ou seja return Nullo 


                ' Values are converted to String implicitly. A Boolean becomes True or False,
                ' numbers and dates become culture-formatted text, and Nothing stays Nothing.
                Dim VALOR_Linha_Old As String = propriedade.GetValue(obj_Old_Leitmensal, Nothing)
                Dim VALOR_Linha_New As String = propriedade.GetValue(obj_New_Leitmensal, Nothing)


                ' Nothing is treated as an empty string and every space is removed before
                ' comparing, so space-only edits don't count. Example: an old LEIT_ATUAL of 1520
                ' and a new 1530 give "1520" vs "1530", which differ and trigger the insert. An
                ' old MEDIDOR of "AB 12" and a new "AB12" compare equal, and so do Nothing and "".
                If Not Equals(If(VALOR_Linha_Old, "").Replace(" ", ""), If(VALOR_Linha_New, "").Replace(" ", "")) Then
                    ' INSERT ... SET with backtick-quoted identifiers and NOW() is MySQL syntax.
                    ' The statement stores the whole before/after snapshot, not just the property
                    ' that differed.
                    SQL_Query_Name += " INSERT INTO `log_leitmensal` " & vbNewLine
                    SQL_Query_Name += " SET " & vbNewLine

                    ' The identifying columns are bound from the new object only. The old object's
                    ' key values are not recorded.
                    SQL_Query_Name += " `zona` = @zona, " & vbNewLine
                    SQL_Query_Name += " `livro` = @livro, " & vbNewLine
                    SQL_Query_Name += " `conta` = @conta, " & vbNewLine
                    SQL_Query_Name += " `rota` = @rota, " & vbNewLine
                    SQL_Query_Name += " `seq` = @seq, " & vbNewLine
                    SQL_Query_Name += " `unid_id` = @unid_id, " & vbNewLine
                    SQL_Query_Name += " `cons_id` = @cons_id, " & vbNewLine
                    ' Bound to the mes.ano.faturamento configuration value, not to either record.
                    ' It therefore reflects the billing period configured at logging time.
                    SQL_Query_Name += " `ano_mes` = @ano_mes, " & vbNewLine

                    ' The user is read from vUsuario.LOGIN. The timestamp on the next line comes
                    ' from the database server's NOW(), not the client clock.
                    SQL_Query_Name += " `usuario_alteracao` = @usuario_alteracao, " & vbNewLine
                    SQL_Query_Name += " `data_alteracao` = NOW(), " & vbNewLine

                    ' The two bit columns are written as literals, b'1' for True and b'0' for
                    ' False, built straight from the Booleans rather than bound as parameters.
                    SQL_Query_Name += " `verificado_antigo`                  = b'" & If(obj_Old_Leitmensal.VERIFICADO, 1, 0) & "', " & vbNewLine
                    SQL_Query_Name += " `verificado_novo`                    = b'" & If(obj_New_Leitmensal.VERIFICADO, 1, 0) & "', " & vbNewLine
                    SQL_Query_Name += " `media_critica_antigo`               = b'" & If(obj_Old_Leitmensal.MEDIA_CRITICA, 1, 0) & "', " & vbNewLine
                    SQL_Query_Name += " `media_critica_novo`                 = b'" & If(obj_New_Leitmensal.MEDIA_CRITICA, 1, 0) & "', " & vbNewLine
                    ' The remaining columns come in _antigo/_novo pairs. Each is bound to a
                    ' dictionary entry of the same name without the @. Adding a column means
                    ' adding the SET line and both dictionary entries; otherwise the placeholder
                    ' is left unbound.
                    SQL_Query_Name += " `medidor_antigo`                     = @medidor_antigo, " & vbNewLine
                    SQL_Query_Name += " `medidor_novo`                       = @medidor_novo, " & vbNewLine
                    SQL_Query_Name += " `leit_ant_antigo`                    = @leit_ant_antigo, " & vbNewLine
                    SQL_Query_Name += " `leit_ant_novo`                      = @leit_ant_novo, " & vbNewLine
                    SQL_Query_Name += " `leit_atual_antigo`                  = @leit_atual_antigo, " & vbNewLine
                    SQL_Query_Name += " `leit_atual_novo`                    = @leit_atual_novo, " & vbNewLine
                    SQL_Query_Name += " `medkvarh_antigo`                    = @medkvarh_antigo, " & vbNewLine
                    SQL_Query_Name += " `medkvarh_novo`                      = @medkvarh_novo, " & vbNewLine
                    SQL_Query_Name += " `kvarh_antigo`                       = @kvarh_antigo, " & vbNewLine
                    SQL_Query_Name += " `kvarh_novo`                         = @kvarh_novo, " & vbNewLine
                    SQL_Query_Name += " `kvarhatual_antigo`                  = @kvarhatual_antigo, " & vbNewLine
                    SQL_Query_Name += " `kvarhatual_novo`                    = @kvarhatual_novo, " & vbNewLine
                    SQL_Query_Name += " `ocorrenc_antigo`                    = @ocorrenc_antigo, " & vbNewLine
                    SQL_Query_Name += " `ocorrenc_novo`                      = @ocorrenc_novo, " & vbNewLine
                    SQL_Query_Name += " `residuo_antigo`                     = @residuo_antigo, " & vbNewLine
                    SQL_Query_Name += " `residuo_novo`                       = @residuo_novo, " & vbNewLine
                    SQL_Query_Name += " `dt_leit_antigo`                     = @dt_leit_antigo, " & vbNewLine
                    SQL_Query_Name += " `dt_leit_novo`                       = @dt_leit_novo, " & vbNewLine
                    SQL_Query_Name += " `dt_leitant_antigo`                  = @dt_leitant_antigo, " & vbNewLine
                    SQL_Query_Name += " `dt_leitant_novo`                    = @dt_leitant_novo, " & vbNewLine
                    SQL_Query_Name += " `leit_reverso_ant_antigo`            = @leit_reverso_ant_antigo, " & vbNewLine
                    SQL_Query_Name += " `leit_reverso_ant_novo`              = @leit_reverso_ant_novo, " & vbNewLine
                    SQL_Query_Name += " `leit_reverso_atual_antigo`          = @leit_reverso_atual_antigo, " & vbNewLine
                    SQL_Query_Name += " `leit_reverso_atual_novo`            = @leit_reverso_atual_novo, " & vbNewLine
                    SQL_Query_Name += " `kwh_reverso_antigo`                 = @kwh_reverso_antigo, " & vbNewLine
                    SQL_Query_Name += " `kwh_reverso_novo`                   = @kwh_reverso_novo, " & vbNewLine
                    SQL_Query_Name += " `kwh_reverso_res_antigo`             = @kwh_reverso_res_antigo, " & vbNewLine
                    SQL_Query_Name += " `kwh_reverso_res_novo`               = @kwh_reverso_res_novo, " & vbNewLine
                    SQL_Query_Name += " `leit_irrigante_ant_antigo`          = @leit_irrigante_ant_antigo, " & vbNewLine
                    SQL_Query_Name += " `leit_irrigante_ant_novo`            = @leit_irrigante_ant_novo, " & vbNewLine
                    SQL_Query_Name += " `leit_irrigante_atual_antigo`        = @leit_irrigante_atual_antigo, " & vbNewLine
                    SQL_Query_Name += " `leit_irrigante_atual_novo`          = @leit_irrigante_atual_novo, " & vbNewLine
                    SQL_Query_Name += " `kwh_irrigante_antigo`               = @kwh_irrigante_antigo, " & vbNewLine
                    SQL_Query_Name += " `kwh_irrigante_novo`                 = @kwh_irrigante_novo, " & vbNewLine
                    SQL_Query_Name += " `kwh_irrigante_res_antigo`           = @kwh_irrigante_res_antigo, " & vbNewLine
                    SQL_Query_Name += " `kwh_irrigante_res_novo`             = @kwh_irrigante_res_novo, " & vbNewLine
                    SQL_Query_Name += " `leitura_ant_ponta_antigo`           = @leitura_ant_ponta_antigo, " & vbNewLine
                    SQL_Query_Name += " `leitura_ant_ponta_novo`             = @leitura_ant_ponta_novo, " & vbNewLine
                    SQL_Query_Name += " `leitura_atual_ponta_antigo`         = @leitura_atual_ponta_antigo, " & vbNewLine
                    SQL_Query_Name += " `leitura_atual_ponta_novo`           = @leitura_atual_ponta_novo, " & vbNewLine
                    SQL_Query_Name += " `leitura_ant_intermediario_antigo`   = @leitura_ant_intermediario_antigo, " & vbNewLine
                    SQL_Query_Name += " `leitura_ant_intermediario_novo`     = @leitura_ant_intermediario_novo, " & vbNewLine
                    SQL_Query_Name += " `leitura_atual_intermediario_antigo` = @leitura_atual_intermediario_antigo, " & vbNewLine
                    SQL_Query_Name += " `leitura_atual_intermediario_novo`   = @leitura_atual_intermediario_novo, " & vbNewLine
                    SQL_Query_Name += " `leitura_ant_fora_ponta_antigo`      = @leitura_ant_fora_ponta_antigo, " & vbNewLine
                    SQL_Query_Name += " `leitura_ant_fora_ponta_novo`        = @leitura_ant_fora_ponta_novo, " & vbNewLine
                    SQL_Query_Name += " `leitura_atual_fora_ponta_antigo`    = @leitura_atual_fora_ponta_antigo, " & vbNewLine
                    SQL_Query_Name += " `leitura_atual_fora_ponta_novo`      = @leitura_atual_fora_ponta_novo, " & vbNewLine
                    SQL_Query_Name += " `kwh_ponta_antigo`                   = @kwh_ponta_antigo, " & vbNewLine
                    SQL_Query_Name += " `kwh_ponta_novo`                     = @kwh_ponta_novo, " & vbNewLine
                    SQL_Query_Name += " `kwh_intermediario_antigo`           = @kwh_intermediario_antigo, " & vbNewLine
                    SQL_Query_Name += " `kwh_intermediario_novo`             = @kwh_intermediario_novo, " & vbNewLine
                    SQL_Query_Name += " `kwh_fora_ponta_antigo`              = @kwh_fora_ponta_antigo, " & vbNewLine
                    SQL_Query_Name += " `kwh_fora_ponta_novo`                = @kwh_fora_ponta_novo, " & vbNewLine
                    SQL_Query_Name += " `residuo_ponta_antigo`               = @residuo_ponta_antigo, " & vbNewLine
                    SQL_Query_Name += " `residuo_ponta_novo`                 = @residuo_ponta_novo, " & vbNewLine
                    SQL_Query_Name += " `residuo_intermediario_antigo`       = @residuo_intermediario_antigo, " & vbNewLine
                    SQL_Query_Name += " `residuo_intermediario_novo`         = @residuo_intermediario_novo, " & vbNewLine
                    SQL_Query_Name += " `residuo_fora_ponta_antigo`          = @residuo_fora_ponta_antigo, " & vbNewLine
                    SQL_Query_Name += " `residuo_fora_ponta_novo`            = @residuo_fora_ponta_novo, " & vbNewLine
                    SQL_Query_Name += " `media_antigo`                       = @media_antigo, " & vbNewLine
                    SQL_Query_Name += " `media_novo`                         = @media_novo, " & vbNewLine
                    SQL_Query_Name += " `int_micro_geracao_antigo`           = @int_micro_geracao_antigo, " & vbNewLine
                    SQL_Query_Name += " `int_micro_geracao_novo`             = @int_micro_geracao_novo, " & vbNewLine
                    SQL_Query_Name += " `leit_anterior_reverso_ponta_antigo` = @leit_anterior_reverso_ponta_antigo, " & vbNewLine
                    SQL_Query_Name += " `leit_anterior_reverso_ponta_novo`   = @leit_anterior_reverso_ponta_novo, " & vbNewLine
                    SQL_Query_Name += " `leit_atual_reverso_ponta_antigo`    = @leit_atual_reverso_ponta_antigo, " & vbNewLine
                    SQL_Query_Name += " `leit_atual_reverso_ponta_novo`      = @leit_atual_reverso_ponta_novo, " & vbNewLine
                    SQL_Query_Name += " `residuo_reverso_ponta_antigo`       = @residuo_reverso_ponta_antigo, " & vbNewLine
                    SQL_Query_Name += " `residuo_reverso_ponta_novo`         = @residuo_reverso_ponta_novo, " & vbNewLine
                    SQL_Query_Name += " `kwh_reverso_ponta_antigo`           = @kwh_reverso_ponta_antigo, " & vbNewLine
                    SQL_Query_Name += " `kwh_reverso_ponta_novo`             = @kwh_reverso_ponta_novo, " & vbNewLine
                    SQL_Query_Name += " `leit_anterior_reverso_intermediario_antigo` = @leit_anterior_reverso_intermediario_antigo, " & vbNewLine
                    SQL_Query_Name += " `leit_anterior_reverso_intermediario_novo`   = @leit_anterior_reverso_intermediario_novo, " & vbNewLine
                    SQL_Query_Name += " `leit_atual_reverso_intermediario_antigo`    = @leit_atual_reverso_intermediario_antigo, " & vbNewLine
                    SQL_Query_Name += " `leit_atual_reverso_intermediario_novo`      = @leit_atual_reverso_intermediario_novo, " & vbNewLine
                    SQL_Query_Name += " `residuo_reverso_intermediario_antigo`       = @residuo_reverso_intermediario_antigo, " & vbNewLine
                    SQL_Query_Name += " `residuo_reverso_intermediario_novo`         = @residuo_reverso_intermediario_novo, " & vbNewLine
                    SQL_Query_Name += " `kwh_reverso_intermediario_antigo`           = @kwh_reverso_intermediario_antigo, " & vbNewLine
                    SQL_Query_Name += " `kwh_reverso_intermediario_novo`             = @kwh_reverso_intermediario_novo, " & vbNewLine
                    SQL_Query_Name += " `leit_anterior_reverso_fora_ponta_antigo` = @leit_anterior_reverso_fora_ponta_antigo, " & vbNewLine
                    SQL_Query_Name += " `leit_anterior_reverso_fora_ponta_novo`   = @leit_anterior_reverso_fora_ponta_novo, " & vbNewLine
                    SQL_Query_Name += " `leit_atual_reverso_fora_ponta_antigo`    = @leit_atual_reverso_fora_ponta_antigo, " & vbNewLine
                    SQL_Query_Name += " `leit_atual_reverso_fora_ponta_novo`      = @leit_atual_reverso_fora_ponta_novo, " & vbNewLine
                    SQL_Query_Name += " `residuo_reverso_fora_ponta_antigo`       = @residuo_reverso_fora_ponta_antigo, " & vbNewLine
                    SQL_Query_Name += " `residuo_reverso_fora_ponta_novo`         = @residuo_reverso_fora_ponta_novo, " & vbNewLine
                    SQL_Query_Name += " `kwh_reverso_fora_ponta_antigo`           = @kwh_reverso_fora_ponta_antigo, " & vbNewLine
                    ' This last assignment ends with a semicolon instead of a comma. Any column
                    ' appended after it must move the semicolon.
                    SQL_Query_Name += " `kwh_reverso_fora_ponta_novo`             = @kwh_reverso_fora_ponta_novo; " & vbNewLine

                    ' Dictionary keys are written without the @ that the SQL placeholders carry.
                    ' Old dates are formatted directly, while new dates pass through CDate first,
                    ' so a new date value must be convertible to Date. Both end up as yyyy-MM-dd
                    ' text.
                    Dim parametros As New Dictionary(Of String, Object) From {
                        {"zona", obj_New_Leitmensal.ZONA}, {"livro", obj_New_Leitmensal.LIVRO},
                        {"conta", obj_New_Leitmensal.CONTA}, {"rota", obj_New_Leitmensal.ROTA},
                        {"seq", obj_New_Leitmensal.SEQ}, {"unid_id", obj_New_Leitmensal.UNID_ID},
                        {"cons_id", obj_New_Leitmensal.CONS_ID}, {"ano_mes", GetConfig("mes.ano.faturamento", Nothing, Nothing, "")},
                        {"usuario_alteracao", vUsuario.LOGIN},
                        {"medidor_antigo", obj_Old_Leitmensal.MEDIDOR}, {"medidor_novo", obj_New_Leitmensal.MEDIDOR},
                        {"leit_ant_antigo", obj_Old_Leitmensal.LEIT_ANT}, {"leit_ant_novo", obj_New_Leitmensal.LEIT_ANT},
                        {"leit_atual_antigo", obj_Old_Leitmensal.LEIT_ATUAL}, {"leit_atual_novo", obj_New_Leitmensal.LEIT_ATUAL},
                        {"medkvarh_antigo", obj_Old_Leitmensal.MEDKVARH}, {"medkvarh_novo", obj_New_Leitmensal.MEDKVARH},
                        {"kvarh_antigo", obj_Old_Leitmensal.KVARH}, {"kvarh_novo", obj_New_Leitmensal.KVARH},
                        {"kvarhatual_antigo", obj_Old_Leitmensal.KVARHATUAL}, {"kvarhatual_novo", obj_New_Leitmensal.KVARHATUAL},
                        {"ocorrenc_antigo", obj_Old_Leitmensal.OCORRENC}, {"ocorrenc_novo", obj_New_Leitmensal.OCORRENC},
                        {"residuo_antigo", obj_Old_Leitmensal.RESIDUO}, {"residuo_novo", obj_New_Leitmensal.RESIDUO},
                        {"dt_leit_antigo", Format(obj_Old_Leitmensal.DT_LEIT, "yyyy-MM-dd")}, {"dt_leit_novo", Format(CDate(obj_New_Leitmensal.DT_LEIT), "yyyy-MM-dd")},
                        {"dt_leitant_antigo", Format(obj_Old_Leitmensal.DT_LEITANT, "yyyy-MM-dd")}, {"dt_leitant_novo", Format(CDate(obj_New_Leitmensal.DT_LEITANT), "yyyy-MM-dd")},
                        {"leit_reverso_ant_antigo", obj_Old_Leitmensal.LEIT_REVERSO_ANT}, {"leit_reverso_ant_novo", obj_New_Leitmensal.LEIT_REVERSO_ANT},
                        {"leit_reverso_atual_antigo", obj_Old_Leitmensal.LEIT_REVERSO_ATUAL}, {"leit_reverso_atual_novo", obj_New_Leitmensal.LEIT_REVERSO_ATUAL},
                        {"kwh_reverso_antigo", obj_Old_Leitmensal.KWH_REVERSO}, {"kwh_reverso_novo", obj_New_Leitmensal.KWH_REVERSO},
                        {"kwh_reverso_res_antigo", obj_Old_Leitmensal.KWH_REVERSO_RES}, {"kwh_reverso_res_novo", obj_New_Leitmensal.KWH_REVERSO_RES},
                        {"leit_irrigante_ant_antigo", obj_Old_Leitmensal.LEIT_IRRIGANTE_ANT}, {"leit_irrigante_ant_novo", obj_New_Leitmensal.LEIT_IRRIGANTE_ANT},
                        {"leit_irrigante_atual_antigo", obj_Old_Leitmensal.LEIT_IRRIGANTE_ATUAL}, {"leit_irrigante_atual_novo", obj_New_Leitmensal.LEIT_IRRIGANTE_ATUAL},
                        {"kwh_irrigante_antigo", obj_Old_Leitmensal.KWH_IRRIGANTE}, {"kwh_irrigante_novo", obj_New_Leitmensal.KWH_IRRIGANTE},
                        {"kwh_irrigante_res_antigo", obj_Old_Leitmensal.KWH_IRRIGANTE_RES}, {"kwh_irrigante_res_novo", obj_New_Leitmensal.KWH_IRRIGANTE_RES},
                        {"leitura_ant_ponta_antigo", obj_Old_Leitmensal.LEITURA_ANT_PONTA}, {"leitura_ant_ponta_novo", obj_New_Leitmensal.LEITURA_ANT_PONTA},
                        {"leitura_atual_ponta_antigo", obj_Old_Leitmensal.LEITURA_ATUAL_PONTA}, {"leitura_atual_ponta_novo", obj_New_Leitmensal.LEITURA_ATUAL_PONTA},
                        {"leitura_ant_intermediario_antigo", obj_Old_Leitmensal.LEITURA_ANT_INTERMEDIARIO}, {"leitura_ant_intermediario_novo", obj_New_Leitmensal.LEITURA_ANT_INTERMEDIARIO},
                        {"leitura_atual_intermediario_antigo", obj_Old_Leitmensal.LEITURA_ATUAL_INTERMEDIARIO}, {"leitura_atual_intermediario_novo", obj_New_Leitmensal.LEITURA_ATUAL_INTERMEDIARIO},
                        {"leitura_ant_fora_ponta_antigo", obj_Old_Leitmensal.LEITURA_ANT_FORA_PONTA}, {"leitura_ant_fora_ponta_novo", obj_New_Leitmensal.LEITURA_ANT_FORA_PONTA},
                        {"leitura_atual_fora_ponta_antigo", obj_Old_Leitmensal.LEITURA_ATUAL_FORA_PONTA}, {"leitura_atual_fora_ponta_novo", obj_New_Leitmensal.LEITURA_ATUAL_FORA_PONTA},
                        {"kwh_ponta_antigo", obj_Old_Leitmensal.KWH_PONTA}, {"kwh_ponta_novo", obj_New_Leitmensal.KWH_PONTA},
                        {"kwh_intermediario_antigo", obj_Old_Leitmensal.KWH_INTERMEDIARIO}, {"kwh_intermediario_novo", obj_New_Leitmensal.KWH_INTERMEDIARIO},
                        {"kwh_fora_ponta_antigo", obj_Old_Leitmensal.KWH_FORA_PONTA}, {"kwh_fora_ponta_novo", obj_New_Leitmensal.KWH_FORA_PONTA},
                        {"residuo_ponta_antigo", obj_Old_Leitmensal.RESIDUO_PONTA}, {"residuo_ponta_novo", obj_New_Leitmensal.RESIDUO_PONTA},
                        {"residuo_intermediario_antigo", obj_Old_Leitmensal.RESIDUO_INTERMEDIARIO}, {"residuo_intermediario_novo", obj_New_Leitmensal.RESIDUO_INTERMEDIARIO},
                        {"residuo_fora_ponta_antigo", obj_Old_Leitmensal.RESIDUO_FORA_PONTA}, {"residuo_fora_ponta_novo", obj_New_Leitmensal.RESIDUO_FORA_PONTA},
                        {"media_antigo", obj_Old_Leitmensal.MEDIA}, {"media_novo", obj_New_Leitmensal.MEDIA},
                        {"int_micro_geracao_antigo", obj_Old_Leitmensal.INT_MICRO_GERACAO}, {"int_micro_geracao_novo", obj_New_Leitmensal.INT_MICRO_GERACAO},
                        {"leit_anterior_reverso_ponta_antigo", obj_Old_Leitmensal.LEIT_ANTERIOR_REVERSO_PONTA}, {"leit_anterior_reverso_ponta_novo", obj_New_Leitmensal.LEIT_ANTERIOR_REVERSO_PONTA},
                        {"leit_atual_reverso_ponta_antigo", obj_Old_Leitmensal.LEIT_ATUAL_REVERSO_PONTA}, {"leit_atual_reverso_ponta_novo", obj_New_Leitmensal.LEIT_ATUAL_REVERSO_PONTA},
                        {"residuo_reverso_ponta_antigo", obj_Old_Leitmensal.RESIDUO_REVERSO_PONTA}, {"residuo_reverso_ponta_novo", obj_New_Leitmensal.RESIDUO_REVERSO_PONTA},
                        {"kwh_reverso_ponta_antigo", obj_Old_Leitmensal.KWH_REVERSO_PONTA}, {"kwh_reverso_ponta_novo", obj_New_Leitmensal.KWH_REVERSO_PONTA},
                        {"leit_anterior_reverso_intermediario_antigo", obj_Old_Leitmensal.LEIT_ANTERIOR_REVERSO_INTERMEDIARIO}, {"leit_anterior_reverso_intermediario_novo", obj_New_Leitmensal.LEIT_ANTERIOR_REVERSO_INTERMEDIARIO},
                        {"leit_atual_reverso_intermediario_antigo", obj_Old_Leitmensal.LEIT_ATUAL_REVERSO_INTERMEDIARIO}, {"leit_atual_reverso_intermediario_novo", obj_New_Leitmensal.LEIT_ATUAL_REVERSO_INTERMEDIARIO},
                        {"residuo_reverso_intermediario_antigo", obj_Old_Leitmensal.RESIDUO_REVERSO_INTERMEDIARIO}, {"residuo_reverso_intermediario_novo", obj_New_Leitmensal.RESIDUO_REVERSO_INTERMEDIARIO},
                        {"kwh_reverso_intermediario_antigo", obj_Old_Leitmensal.KWH_REVERSO_INTERMEDIARIO}, {"kwh_reverso_intermediario_novo", obj_New_Leitmensal.KWH_REVERSO_INTERMEDIARIO},
                        {"leit_anterior_reverso_fora_ponta_antigo", obj_Old_Leitmensal.LEIT_ANTERIOR_REVERSO_FORA_PONTA}, {"leit_anterior_reverso_fora_ponta_novo", obj_New_Leitmensal.LEIT_ANTERIOR_REVERSO_FORA_PONTA},
                        {"leit_atual_reverso_fora_ponta_antigo", obj_Old_Leitmensal.LEIT_ATUAL_REVERSO_FORA_PONTA}, {"leit_atual_reverso_fora_ponta_novo", obj_New_Leitmensal.LEIT_ATUAL_REVERSO_FORA_PONTA},
                        {"residuo_reverso_fora_ponta_antigo", obj_Old_Leitmensal.RESIDUO_REVERSO_FORA_PONTA}, {"residuo_reverso_fora_ponta_novo", obj_New_Leitmensal.RESIDUO_REVERSO_FORA_PONTA},
                        {"kwh_reverso_fora_ponta_antigo", obj_Old_Leitmensal.KWH_REVERSO_FORA_PONTA}, {"kwh_reverso_fora_ponta_novo", obj_New_Leitmensal.KWH_REVERSO_FORA_PONTA}
                    }
                    ' Runs the single insert through the shared repository together with the
                    ' parameter dictionary.
                    repositorioBase.Executar(SQL_Query_Name, parametros)
                    ' Leaving here stops the scan at the first differing property, which is what
                    ' limits the log to one row per call.
                    Exit Sub
                End If
            End If
        Next


    End Sub
    ''' <summary>
    ''' Builds one note log entry from the screen, location fields, user, note number and value,
    ''' period, group, remark and type. DataHora is taken from the caller rather than from the
    ''' server clock.
    ''' </summary>
    Public Sub SetLogNF(ByVal Tela As String, ByVal Zona As String, ByVal Livro As String, Conta As String, Usuario As String, NumeroNota As Double, ValorNota As Decimal, AnoMes As Integer, Grupo As String, Observacao As String, Tipo As String, DataHora As DateTime)

        ' A new entity and a new repository are created on each call; nothing is kept between
        ' calls.
        Dim objEntidadeLogNF As New entidadeLog_NF()
        Dim objRepositorio As New repositorioLog_NF()

        ' Failures anywhere in the copy or the insert are caught here and only shown to the user.
        ' The calling code then carries on as if logging had succeeded.
        Try

            ' If any String argument is Nothing, its ToString call throws a
            ' NullReferenceException. That exception lands in the Catch, and no row is written.
            objEntidadeLogNF.Tela = Tela.ToString()
            objEntidadeLogNF.Zona = Zona.ToString()
            objEntidadeLogNF.Livro = Livro.ToString()
            objEntidadeLogNF.Conta = Conta.ToString()
            objEntidadeLogNF.Usuario = Usuario.ToString()
            ' These conversions receive values already of the target type, so they pass them
            ' through unchanged.
            objEntidadeLogNF.NumeroNota = Convert.ToDouble(NumeroNota)
            objEntidadeLogNF.ValorNota = Convert.ToDecimal(ValorNota)
            objEntidadeLogNF.AnoMes = Convert.ToInt32(AnoMes)
            objEntidadeLogNF.Grupo = Grupo.ToString()
            objEntidadeLogNF.Observacao = Observacao.ToString()
            objEntidadeLogNF.Tipo = Tipo.ToString()
            objEntidadeLogNF.DataHora = Convert.ToDateTime(DataHora)

            ' Insertion is delegated to repositorioLog_NF with the fully populated entity.
            Call objRepositorio.Insert(objEntidadeLogNF)
        Catch ex As Exception
            ' Inside a Catch, Visual Basic fills Err from the caught exception, so Err.Description
            ' shows that exception's message. The text also names the routine, to help locate
            ' where the failure occurred.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: SetLogNF" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


End Module
