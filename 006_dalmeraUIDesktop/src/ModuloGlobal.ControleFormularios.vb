' Binds Windows Forms controls to database table columns by a naming rule: a control's name from
' its fourth character on, in lower case, is the column name. ctrl_form_GetChavesKeyTable reads
' key columns from key_column_usage, and ctrl_form_MontaPrimaryKeyTable turns the matching key
' TextBoxes into a WHERE clause. ctrl_form_SalvarRegistro and ctrl_form_ExcluirRegistros build
' that clause themselves, while ctrl_form_SetaCodigo takes a ready one and fills the controls from
' the rows it selects. ctrl_form_LimpaCamposPadrao resets the form for a new record, and two
' stand-alone routines update a uc row's status and look up a description column. All SQL is
' concatenated MySQL-style text run through repositorioAtualizaBancoDados, and most routines show
' errors in a message box instead of rethrowing them.
Imports MetroFramework
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Management
Imports MailKit
Imports MimeKit
Imports MailKit.Net.Smtp
Imports MailKit.Security
Imports MetroFramework.Controls
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports zxing
Imports zxing.common
Imports zxing.rgb.RGBLuminanceSource
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports Newtonsoft.Json
Imports dalmera.SuiteClient.Manager
Imports dalmera.BarcodeLib.Barcode
Imports Microsoft.Identity.Client
Imports dalmera.Util
Imports dalmera.Domain
Imports dalmera.Facade
Imports System.Data.SqlClient

Partial Module ModuloGlobal

#Region "Funções da Tabela uc"

    ''' <summary>
    ''' Sets situacao on one uc row found by unid_id_fatwin and grupo, plus at most one date column
    ''' chosen from astrTipo and astrSituacao; adteAuxiliar is written date-only as yyyy-MM-dd.
    ''' Errors end in a message box and are not rethrown, so the caller cannot tell a failed update
    ''' from a successful one.
    ''' </summary>
    Public Sub AtualizaSituacaoUnidadeLC(ByVal alngUnidId As Long, ByVal astrGrupo As String, ByVal astrSituacao As String, ByVal adteAuxiliar As Date, Optional ByVal astrTipo As String = "OS", Optional ByVal astrRetiraMedidor As String = "N")

        Dim strSQL As String
        Dim objCon As New entidadeAtualizaBancoDados

        ' instancia objetos de repositórios
        Dim conAtualizaBancoDados As New repositorioAtualizaBancoDados

        Try

            strSQL = ""
            strSQL = strSQL & "UPDATE " & gstrBDCMelreLia & ".`uc` "
            strSQL = strSQL & "   SET situacao = '" & EscapaTextoSQL(astrSituacao) & "' "
            ' The dates and the meter follow the situation and type as AtualizaSituacaoUnidade writes
            ' them on uc_faturamento; uc keeps one meter number for both groups.
            If astrTipo = "NO" Then
                ' Type "NO" is tested before any situation, so a new connection writes only
                ' data_ligacao; for example situacao "L" with type "NO" leaves data_religacao and
                ' data_corte untouched.
                strSQL = strSQL & ", data_ligacao = '" & Format(adteAuxiliar, "yyyy-MM-dd") & "' "
            ElseIf astrSituacao = "L" Then
                ' Reconnection also nulls data_corte, so a unit back in situation L carries no cut
                ' date.
                strSQL = strSQL & ", data_religacao = '" & Format(adteAuxiliar, "yyyy-MM-dd") & "', data_corte = NULL "
            ElseIf astrSituacao = "D" Or astrSituacao = "I" Then
                strSQL = strSQL & ", data_desligamento = '" & Format(adteAuxiliar, "yyyy-MM-dd") & "' "
                If astrRetiraMedidor = "S" Then strSQL = strSQL & ", numero_medidor = '' "
            ElseIf astrSituacao = "C" Then
                strSQL = strSQL & ", data_corte = '" & Format(adteAuxiliar, "yyyy-MM-dd") & "' "
            End If
            ' Both the unit id and the escaped group must match, so an unknown pair matches no
            ' row.
            strSQL = strSQL & " WHERE unid_id_fatwin = " & alngUnidId & " "
            strSQL = strSQL & "   AND grupo = '" & EscapaTextoSQL(astrGrupo) & "' "

            ' executa QUERY
            objCon.QUERY_NAME = strSQL
            conAtualizaBancoDados.Execute(objCon)

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AtualizaSituacaoUnidadeLC" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "Funções da Tabela key_column_usage"

#End Region

#Region "Funções da Tabela index_statistics"

#End Region

#Region "Funções da Tabela cm_local_cm_controle_selos_consumo"

#End Region

#Region "Funções da Tabela cm_local_cm_documento_cabecalho"

#End Region

#Region "Funções da Tabela cm_local_cm_documento_item"

#End Region



#Region "Função de Controle de Formulários e Campos Data Field"

    ''' <summary>
    ''' Reads a table by one id column and returns the trimmed value of astrCampoDescricao. A
    ''' non-empty astrCodigo is used as a quoted text key and alngCodigo is ignored; otherwise the
    ''' numeric alngCodigo is used. It returns "" when no row matches or the value is DBNull. There
    ''' is no Try here, so query errors and unknown column names reach the caller.
    ''' </summary>
    Public Function BuscaCampoDescricaoTabela(ByVal astrTabela As String, _
                                              ByVal astrCampoDescricao As String, _
                                              ByVal astrCampoId As String, _
                                              ByVal alngCodigo As Long, _
                                              Optional astrCampoIdSistema As String = "", _
                                              Optional ByRef alngCodigoSistema As Long = 0, _
                                              Optional ByRef astrCodigo As String = "") As String

        Dim strNome As String
        Dim strSQL As String
        Dim conLinLancamentos As DataTable

        Dim objCon As New entidadeAtualizaBancoDados

        ' instancia objetos de repositórios
        Dim conAtualizaBancoDados As New repositorioAtualizaBancoDados

        strNome = ""
        strSQL = ""
        strSQL = strSQL & "SELECT * " & vbNewLine
        strSQL = strSQL & "  FROM `" & astrTabela & "` " & vbNewLine
        ' Table and column names go in raw inside backticks; only the compared value passes
        ' through EscapaTextoSQL.
        If astrCodigo <> "" Then
            strSQL = strSQL & " WHERE `" & astrCampoId & "` = '" & EscapaTextoSQL(astrCodigo) & "'"
        Else
            strSQL = strSQL & " WHERE `" & astrCampoId & "` = " & alngCodigo
        End If

        ' executa QUERY
        objCon.QUERY_NAME = strSQL
        conLinLancamentos = conAtualizaBancoDados.Consultar(objCon)

        If conLinLancamentos.Rows.Count > 0 Then

            ' When several rows match, the last one wins for both the description and the system
            ' code.
            For Each row As DataRow In conLinLancamentos.Rows

                strNome = Trim(IIf(IsDBNull(row(astrCampoDescricao)) = True, "", row(astrCampoDescricao)))

                ' alngCodigoSistema is written only when a column name is given and a row is
                ' found, with DBNull becoming 0; otherwise it keeps the caller's value.
                If astrCampoIdSistema <> "" Then
                    alngCodigoSistema = IIf(IsDBNull(row(astrCampoIdSistema)) = True, 0, row(astrCampoIdSistema))
                End If

            Next row

        End If

        BuscaCampoDescricaoTabela = strNome

    End Function

    ''' <summary>
    ''' Builds a WHERE clause from the key TextBoxes. Each control name is cut from its fourth
    ''' character and lower-cased, then compared to the key name as given, so key names must be
    ''' lower case. Only controls directly in afrmParent.Controls are seen, not those inside panels.
    ''' Example: keys {"id","grupo"} with txtId = "5" and txtGrupo = "A" give id = 5 AND grupo =
    ''' 'A'.
    ''' </summary>
    Public Function ctrl_form_MontaPrimaryKeyTable(ByVal afrmParent As Form, _
                                                   ByVal astrPriKey As Object, Optional ByVal bTabDif As Boolean = False, Optional ByVal sTabDif As String = "") As String

        Try

            Dim I As Short
            Dim ControlName As Control
            Dim strWhere As String

            strWhere = ""
            ' astrPriKey is a late-bound array, such as the one returned by
            ' ctrl_form_GetChavesKeyTable; the outer loop runs over the keys, so clause order
            ' follows key order and not control order.
            For I = LBound(astrPriKey) To UBound(astrPriKey)

                For Each ControlName In afrmParent.Controls

                    If ctrl_form_TiposValidosCamposDatafield(ControlName) Then

                        ' With bTabDif the control must be named key_suffix: key "id" with sTabDif
                        ' "cliente" matches txtid_cliente, but the clause still uses the bare
                        ' column id.
                        If Not bTabDif Then

                            If LCase(Mid(ControlName.Name, 4)) = astrPriKey(I) Then
                                'TextBox
                                If TypeOf ControlName Is TextBox Then
                                    'Primary Key
                                    If Len(Trim(strWhere)) > 0 Then strWhere = strWhere & " AND "
                                    ' Numeric text is left unquoted and any other text is escaped
                                    ' and quoted: "5" gives id = 5, "A1" gives id = 'A1'. Empty
                                    ' text is not numeric, so it becomes id = ''.
                                    strWhere = strWhere & astrPriKey(I) & " = " & IIf(IsNumeric(ControlName.Text), "", "'") & EscapaTextoSQL(ControlName.Text) & IIf(IsNumeric(ControlName.Text), "", "'")
                                End If
                            End If

                        Else

                            If LCase(Mid(ControlName.Name, 4)) = (astrPriKey(I) & "_" & sTabDif) Then
                                'TextBox
                                If TypeOf ControlName Is TextBox Then
                                    'Primary Key
                                    If Len(Trim(strWhere)) > 0 Then strWhere = strWhere & " AND "
                                    strWhere = strWhere & astrPriKey(I) & " = " & IIf(IsNumeric(ControlName.Text), "", "'") & EscapaTextoSQL(ControlName.Text) & IIf(IsNumeric(ControlName.Text), "", "'")
                                End If
                            End If

                        End If

                    End If
                Next ControlName
            Next I

            ' Returns "" when no key control matched, and callers treat that as no record
            ' selected. After an exception the result is Nothing.
            ctrl_form_MontaPrimaryKeyTable = strWhere

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ctrl_form_MontaPrimaryKeyTable" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Lists a table's key columns from key_column_usage in gstrDBEsquema, limited to schema
    ''' gstrDataBase. The value "PRIMARY" selects columns of the PRIMARY constraint; any other value
    ''' selects columns that reference another table, that is foreign key columns.
    ''' </summary>
    Public Function ctrl_form_GetChavesKeyTable(ByVal astrTabela As String, ByVal astrTipoKey As String) As String()

        Try

            Dim strConstraint As String
            Dim strReferenceTable As String
            Dim strReferenceColumn As String
            Dim II As Short
            Dim strKeyPrimary() As String
            Dim strSQL As String
            Dim conFieldsTabela As DataTable

            Dim objCon As New entidadeAtualizaBancoDados

            ' instancia objetos de repositórios
            Dim conAtualizaBancoDados As New repositorioAtualizaBancoDados

            strSQL = ""
            strSQL = strSQL & "SELECT `COLUMN_NAME`, `CONSTRAINT_NAME`, `REFERENCED_TABLE_NAME`, `REFERENCED_COLUMN_NAME` "
            strSQL = strSQL & "  FROM " & gstrDBEsquema & ".`key_column_usage` "
            strSQL = strSQL & " WHERE `TABLE_SCHEMA` = '" & EscapaTextoSQL(gstrDataBase) & "' "
            strSQL = strSQL & "   AND `TABLE_NAME` = '" & EscapaTextoSQL(astrTabela) & "' "

            ' executa QUERY
            objCon.QUERY_NAME = strSQL
            conFieldsTabela = conAtualizaBancoDados.Consultar(objCon)

            If conFieldsTabela.Rows.Count > 0 Then

                II = 0
                ' The array is sized to all usage rows and II advances on every row, so
                ' non-matching rows leave Nothing at their index; rows id (PRIMARY) and cliente_id
                ' (referencing cliente) with "PRIMARY" yield {"id", Nothing}.
                ReDim Preserve strKeyPrimary(0 To conFieldsTabela.Rows.Count - 1)

                For Each row As DataRow In conFieldsTabela.Rows

                    strConstraint = IIf(IsDBNull(row("CONSTRAINT_NAME")) = True, "", row("CONSTRAINT_NAME"))
                    strReferenceTable = IIf(IsDBNull(row("REFERENCED_TABLE_NAME")) = True, "", row("REFERENCED_TABLE_NAME"))
                    strReferenceColumn = IIf(IsDBNull(row("REFERENCED_COLUMN_NAME")) = True, "", row("REFERENCED_COLUMN_NAME"))

                    If astrTipoKey = "PRIMARY" Then
                        If strConstraint = astrTipoKey Then
                            strKeyPrimary(II) = IIf(IsDBNull(row("COLUMN_NAME")) = True, "", row("COLUMN_NAME"))
                        End If
                    Else
                        If strReferenceTable <> "" Then
                            strKeyPrimary(II) = IIf(IsDBNull(row("COLUMN_NAME")) = True, "", row("COLUMN_NAME"))
                        End If
                    End If

                    II = II + 1

                Next row

            End If

            ' With no usage rows the array is never allocated and Nothing is returned, as it also
            ' is after an error.
            ctrl_form_GetChavesKeyTable = strKeyPrimary

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ctrl_form_GetChavesKeyTable" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    ''' <summary>
    ''' True for TextBox, CheckBox, DateTimePicker or any subclass of them, the three control kinds
    ''' the load and key routines read.
    ''' </summary>
    Public Function ctrl_form_TiposValidosCamposDatafield(ByVal Controle As Control) As Boolean

        Try
            Dim blnTipoCampo As Boolean

            blnTipoCampo = False
            If TypeOf Controle Is TextBox Then
                blnTipoCampo = True
            ElseIf TypeOf Controle Is CheckBox Then
                blnTipoCampo = True
            ElseIf TypeOf Controle Is DateTimePicker Then
                blnTipoCampo = True
            End If

            ctrl_form_TiposValidosCamposDatafield = blnTipoCampo

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ctrl_form_TiposValidosCamposDatafield" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Public Sub ctrl_form_FormataCampos(ByVal DataTipo As DataTable, ByRef FormatoCampo As Control, Optional ByVal alngPrecision As Integer = 0)

        Try

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ctrl_form_FormataCampos" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes or deactivates the record identified by the form's key TextBoxes. With no key
    ''' control matched, strWhere is empty and nothing runs, so a key-less form never reaches the
    ''' DELETE.
    ''' </summary>
    Public Sub ctrl_form_ExcluirRegistros(ByRef afrmAux As Form, _
                                          ByVal astrTabela As String, _
                                          ByRef astrPriKey As Object)

        Try

            Dim strWhere As String
            Dim strSQL As String

            Dim objCon As New entidadeAtualizaBancoDados

            ' instancia objetos de repositórios
            Dim conAtualizaBancoDados As New repositorioAtualizaBancoDados

            strWhere = ctrl_form_MontaPrimaryKeyTable(afrmAux, astrPriKey)
            If strWhere <> "" Then
                ' No is the default button; answering No leads to a second prompt offering to
                ' deactivate with ativo = 0, and a second No leaves the row unchanged.
                If MsgBox("Deseja realmente excluir este registro!", vbYesNo + vbDefaultButton2, "Mensagem do Sistema") = vbYes Then

                    strSQL = "DELETE FROM " & astrTabela & " WHERE " & strWhere

                    ' executa QUERY
                    objCon.QUERY_NAME = strSQL
                    conAtualizaBancoDados.Execute(objCon)

                    ' In MySQL, an AUTO_INCREMENT value at or below the current maximum is raised
                    ' to that maximum plus one, so this returns the counter to just above the
                    ' highest remaining id.
                    strSQL = "ALTER TABLE " & astrTabela & " AUTO_INCREMENT = 1"

                    ' executa QUERY
                    objCon.QUERY_NAME = strSQL
                    conAtualizaBancoDados.Execute(objCon)

                    ' Only the delete path clears the form; deactivation keeps the fields and
                    ' shows no confirmation.
                    ctrl_form_LimpaCamposPadrao(afrmAux)
                    MsgBox("Registro eliminado!", vbInformation, "Mensagem do Sistema")

                ElseIf MsgBox("Deseja desativar este registro!", vbYesNo + vbDefaultButton2, "Mensagem do Sistema") = vbYes Then

                    ' The table needs an ativo column; without one the UPDATE fails and the error
                    ' message is shown.
                    strSQL = "UPDATE " & astrTabela & " SET `ativo` = 0 WHERE " & strWhere

                    ' executa QUERY
                    objCon.QUERY_NAME = strSQL
                    conAtualizaBancoDados.Execute(objCon)

                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ctrl_form_ExcluirRegistros" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the form's top-level controls for a new record. TextBoxes whose fourth and fifth
    ''' characters are "id" (txtId, txtid_cliente) get "0", which ctrl_form_MontaPrimaryKeyTable
    ''' then emits as a numeric key. All other TextBoxes are emptied, and DateTimePickers are set to
    ''' the current time.
    ''' </summary>
    Public Sub ctrl_form_LimpaCamposPadrao(ByRef afrmAux As Form)

        Try

            Dim ControlName As Control

            For Each ControlName In afrmAux.Controls

                If TypeOf ControlName Is TextBox Then
                    If LCase(Mid(ControlName.Name, 4, 2)) = "id" Then
                        ControlName.Text = "0"
                    Else
                        ControlName.Text = ""
                    End If

                ElseIf TypeOf ControlName Is CheckBox Then
                    ' Every CheckBox is unchecked, then those whose name contains "Ativo" (binary
                    ' compare by default, so case matters) are checked again, so new records
                    ' default to active. Reflection is used because the variable is typed as
                    ' Control.
                    ControlName.GetType().GetProperty("Checked").SetValue(ControlName, False, Nothing)
                    If InStr(1, ControlName.Name, "Ativo") > 0 Then ControlName.GetType().GetProperty("Checked").SetValue(ControlName, True, Nothing)

                ElseIf TypeOf ControlName Is DateTimePicker Then
                    ControlName.GetType().GetProperty("Value").SetValue(ControlName, Now, Nothing)

                End If

            Next ControlName

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ctrl_form_LimpaCamposPadrao" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' astrPriKey is a ready WHERE clause, such as the output of ctrl_form_MontaPrimaryKeyTable,
    ''' not a key list. When astrTabela equals astrTabPri, the form's own fields are filled by
    ''' column name. Otherwise only lookup TextBoxes named column_table are filled. When no row
    ''' matches, every control keeps its previous value.
    ''' </summary>
    Public Sub ctrl_form_SetaCodigo(ByRef afrmAux As Form, _
                                    ByVal astrTabela As String, _
                                    ByVal astrTabPri As String, _
                                    ByRef astrPriKey As String, _
                                    ByRef arstTabela As DataTable, _
                                    Optional ByVal ablnAtivo As Boolean = True)

        Try

            Dim I As Short
            Dim ControlName As Control
            Dim strSQL As String
            Dim conCamposTabela As DataTable

            Dim objCon As New entidadeAtualizaBancoDados

            ' instancia objetos de repositórios
            Dim conAtualizaBancoDados As New repositorioAtualizaBancoDados

            If (astrPriKey <> "") Then

                If (astrTabela <> "") Then

                    ' se ablnAtivo = true só mostra registros ativos
                    strSQL = ""
                    ' With the default ablnAtivo = True only ativo = 1 rows load, so the table
                    ' needs that column and an inactive record looks like a missing one.
                    strSQL = "SELECT * FROM `" & astrTabela & "` WHERE " & astrPriKey & IIf(ablnAtivo, " AND `ativo` = 1 ", "")

                    ' executa QUERY
                    objCon.QUERY_NAME = strSQL
                    conCamposTabela = conAtualizaBancoDados.Consultar(objCon)

                    With arstTabela
                        If conCamposTabela.Rows.Count > 0 Then

                            For Each row As DataRow In conCamposTabela.Rows

                                ' rindo cada campo da tabela carregado na SQL
                                For Each column As DataColumn In conCamposTabela.Columns
                                    I = column.Ordinal

                                    For Each ControlName In afrmAux.Controls

                                        If ctrl_form_TiposValidosCamposDatafield(ControlName) Then
                                            If astrTabela = astrTabPri Then
                                                ' comparando o nome do campo da tabela com o campo do form
                                                If LCase(Mid(ControlName.Name, 4)) = LCase(column.ColumnName) Then

                                                    If TypeOf ControlName Is TextBox Then
                                                        ControlName.Text = row(I)
                                                        'campo preenchido
                                                        I = I + 1

                                                    ElseIf TypeOf ControlName Is CheckBox Then
                                                        ' Any non-zero or True value checks the box.
                                                        ControlName.GetType().GetProperty("Checked").SetValue(ControlName, IIf(row(I), True, False), Nothing)
                                                        'campo preenchido
                                                        I = I + 1

                                                    ElseIf TypeOf ControlName Is DateTimePicker Then
                                                        ControlName.GetType().GetProperty("Value").SetValue(ControlName, row(I), Nothing)
                                                        'campo preenchido
                                                        I = I + 1

                                                    End If

                                                End If

                                            Else

                                                ' comparando o nome do campo da tabela com o campo do form
                                                If LCase(Mid(ControlName.Name, 4)) = (LCase(column.ColumnName) & "_" & astrTabela) Then

                                                    ' Related-table branch: column nome of table cliente
                                                    ' fills txtnome_cliente, and an empty or DBNull
                                                    ' value shows "não existe registro".
                                                    If TypeOf ControlName Is TextBox Then
                                                        ControlName.Text = IIf(IsDBNull(row(column)) = True, "", row(column))
                                                        'campo preenchido
                                                        I = I + 1
                                                        If ControlName.Text = "" Then ControlName.Text = "não existe registro"
                                                        ' The row's Ativo value decides the colour, with
                                                        ' DBNull treated as active and inactive rows shown
                                                        ' in red. With ablnAtivo True only ativo = 1 rows
                                                        ' arrive, so red appears only when the caller passes
                                                        ' False. A table without Ativo throws here and ends
                                                        ' in the error message.
                                                        If IIf(IsDBNull(row("Ativo")) = True, 1, row("Ativo")) Then
                                                            ControlName.ForeColor = SystemColors.WindowText
                                                        Else
                                                            ControlName.ForeColor = Color.Red
                                                        End If
                                                        I = I + 1
                                                    End If

                                                End If

                                            End If

                                        End If

                                    Next ControlName

                                Next column

                            Next row

                        End If
                    End With

                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ctrl_form_SetaCodigo" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Saves every top-level TextBox, CheckBox and DateTimePicker as column = value, with the
    ''' column name taken from the control name from its fourth character and lower-cased. ablnNovo
    ''' True gives an INSERT, and False gives an UPDATE limited by the key clause. After success
    ''' ablnNovo is set to False, so the next save updates the same record.
    ''' </summary>
    Public Sub ctrl_form_SalvarRegistro(ByRef afrmAux As Form, _
                                        ByVal astrTabela As String, _
                                        ByRef astrPriKey As Object, _
                                        ByRef arstTabela As DataTable, _
                                        ByRef ablnNovo As Boolean)

        Try

            Dim ControlName As Control
            Dim strSQL As String
            Dim strCampo As String
            Dim strWhere As String

            Dim objCon As New entidadeAtualizaBancoDados

            ' instancia objetos de repositórios
            Dim conAtualizaBancoDados As New repositorioAtualizaBancoDados

            ' The key clause is built from the key TextBoxes' current text before any field is
            ' read, and it is used only on update.
            strWhere = ctrl_form_MontaPrimaryKeyTable(afrmAux, astrPriKey)
            'trata os campos
            strCampo = ""

            For Each ControlName In afrmAux.Controls

                If TypeOf ControlName Is TextBox Then
                    Dim htmlDecode As String
                    htmlDecode = ControlName.Text
                    ' Numeric text with a decimal comma is sent with a dot, so "3,5" is written as
                    ' '3.5'. Every TextBox value is quoted, numeric ones included.
                    If IsNumeric(htmlDecode) Then
                        If InStr(htmlDecode, ",") > 0 Then htmlDecode = Replace(htmlDecode, ",", ".")
                    End If
                    strCampo = strCampo & "`" & LCase(Mid(ControlName.Name, 4)) & "` = '" & EscapaTextoSQL(htmlDecode) & "',"

                ElseIf TypeOf ControlName Is CheckBox Then
                    ' A checked box is written as 1 and an unchecked one as 0.
                    strCampo = strCampo & "`" & LCase(Mid(ControlName.Name, 4)) & "` = " & IIf(ControlName.GetType().GetProperty("Checked").GetValue(ControlName, Nothing) = True, 1, 0) & ","

                ElseIf TypeOf ControlName Is DateTimePicker Then
                    ' Only the date part is kept, so any time in the picker is dropped.
                    strCampo = strCampo & "`" & LCase(Mid(ControlName.Name, 4)) & "` = '" & Format(DirectCast(ControlName, DateTimePicker).Value, "yyyy-MM-dd") & "',"

                End If

            Next ControlName

            ' Drops the trailing comma. With no matching controls strCampo is empty, Left with
            ' length -1 throws, and the error message appears with nothing saved.
            strCampo = Left(strCampo, Len(strCampo) - 1)


            ' MySQL accepts INSERT ... SET, so the same column list serves both INSERT and UPDATE.
            strSQL = (astrTabela & " SET " & vbNewLine) & strCampo

            If ablnNovo Then
                strSQL = "INSERT INTO " & strSQL
            Else
                strSQL = "UPDATE " & strSQL
            End If

            If Not ablnNovo Then
                strSQL = strSQL & vbNewLine & " WHERE " & strWhere
            End If

            ' executa QUERY
            objCon.QUERY_NAME = strSQL
            conAtualizaBancoDados.Execute(objCon)

            MsgBox("As informações foram salvas com sucesso.", vbInformation, "Mensagem do Sistema")

            ' Reached only when Execute did not throw, so after an error ablnNovo keeps its
            ' earlier value.
            ablnNovo = False

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ctrl_form_SalvarRegistro" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

End Module
