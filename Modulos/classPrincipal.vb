Imports System.Configuration

''' <summary>
''' What the screens share: the logged user, the names of the databases (appSettings strBD_Veiculos, strBD_Vida and
''' strBD_FatD of the program's .config; mySqlDataBase is the connection's own), the settings rows, and helpers
''' for SQL text and for forms.
''' </summary>
Public Class classPrincipal

    Public Class DadosUsuario
        Public id As Integer
        Public nome As String = ""
        Public login As String = ""
    End Class

    Public Shared usuario As New DadosUsuario
    Public Shared strTituloMensagem As String = "Atenção"
    Public Shared strBD_Veiculos As String = ConfigurationManager.AppSettings("strBD_Veiculos")
    Public Shared strBD_Vida As String = ConfigurationManager.AppSettings("strBD_Vida")
    Public Shared strBD_FatD As String = ConfigurationManager.AppSettings("strBD_FatD")

    Public Shared ReadOnly Property mySqlDataBase As String
        Get
            Return New Data.Common.DbConnectionStringBuilder() With {.ConnectionString = ConfigurationManager.ConnectionStrings("MySQL").ConnectionString}("Database")
        End Get
    End Property

    ''' <summary>
    ''' The setting pParametro from the table pTabela (configuracoes when empty) of database pBanco_Dados (the
    ''' connection's when empty), typed by its tipo; pRetornoPadrao (or "") when there is no such row.
    ''' </summary>
    Public Shared Function GetConfig(ByVal pParametro As String, Optional ByVal pRetornoPadrao As Object = Nothing, Optional ByVal pBanco_Dados As String = "", Optional ByVal pTabela As String = "") As Object
        Dim cmd As New ADODB.Command
        Dim rs As ADODB.Recordset
        cmd.ActiveConnection = classMySQL.dbConnection
        cmd.CommandText = "SELECT `tipo`, `valor` FROM " & IIf(pBanco_Dados & "" = "", "", pBanco_Dados & ".") & IIf(pTabela & "" = "", "`configuracoes`", pTabela) & " WHERE `nome` = ? LIMIT 1"
        cmd.Parameters.Append(cmd.CreateParameter("nome", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, pParametro))
        rs = cmd.Execute()
        If rs.RecordCount = 0 Then Return IIf(pRetornoPadrao Is Nothing, String.Empty, pRetornoPadrao)
        Dim valor As String = rs.Fields("valor").Value & ""
        Select Case rs.Fields("tipo").Value & ""
            Case "Número Inteiro"
                Return Convert.ToInt32(valor)
            Case "Número Real"
                Return Convert.ToDouble(valor)
            Case "Boolean", "BOOLEAN"
                Return valor = "True" Or valor = "TRUE"
            Case Else
                Return valor
        End Select
    End Function

    ''' <summary>
    ''' pCampo of the first row of pTabela that meets pCriterio (in pOrdem when given); pRetornoPadrao when no row
    ''' or a NULL.
    ''' </summary>
    Public Shared Function GetValorCampoTabela(ByVal pCampo As String, ByVal pTabela As String, ByVal pCriterio As String, Optional ByVal pRetornoPadrao As Object = "", Optional ByVal pMensagemErro As Boolean = True, Optional ByVal pOrdem As String = "") As Object
        Dim rs As New ADODB.Recordset
        Dim sql As String = "SELECT " & pCampo & " FROM " & pTabela & IIf(pCriterio.Trim.Length > 0, " WHERE " & pCriterio, "") & IIf(pOrdem.Trim.Length > 0, " ORDER BY " & pOrdem, "") & " LIMIT 1"
        If classMySQL.Consultar(sql, rs, pMensagemErro, True) Then
            If rs.RecordCount > 0 AndAlso Not IsDBNull(rs.Fields(0).Value) Then Return rs.Fields(0).Value
        End If
        Return pRetornoPadrao
    End Function

    Public Shared Function VerificaRegistroTabela(ByVal pCampo As String, ByVal pTabela As String, ByVal pCriterio As String) As Boolean
        Dim rs As New ADODB.Recordset
        Return classMySQL.Consultar("SELECT " & pCampo & " FROM " & pTabela & " WHERE " & pCriterio & " LIMIT 1", rs, True, True) AndAlso rs.RecordCount > 0
    End Function

    ''' <summary>The id that the connection's last INSERT gave (of pTabela, the one it wrote).</summary>
    Public Shared Function GetLastInsertID(ByVal pTabela As String) As Double
        Dim rs As New ADODB.Recordset
        If classMySQL.Consultar("SELECT LAST_INSERT_ID()", rs, True, True) Then Return CDbl(rs.Fields(0).Value)
        Return 0
    End Function

    ''' <summary>Text for inside '...' in MySQL: backslashes and quotes doubled (upper case when pMaiusculas).</summary>
    Public Shared Function SetStringMySql(ByVal pTexto As String, Optional ByVal pMaiusculas As Boolean = False) As String
        pTexto = Replace(Replace(pTexto & "", "\", "\\"), "'", "''")
        Return IIf(pMaiusculas, UCase(pTexto), pTexto)
    End Function

    ''' <summary>A date as MySQL reads it: yyyy-MM-dd, with the time when pHora.</summary>
    Public Shared Function SetDateMySql(ByVal pData As Date, Optional ByVal pHora As Boolean = False) As String
        Return Format(pData, IIf(pHora, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd"))
    End Function

    ''' <summary>
    ''' An order whose ACOC was emitted (a real date) outside the open month (setting ano_mes, yyyyMM, of
    ''' pBanco_Dados) can no longer take movements.
    ''' </summary>
    Public Shared Function OrdemBloqueada(ByVal pDataAcoc As Date, ByVal pBanco_Dados As String) As Boolean
        If pDataAcoc.Year <= 1 Then Return False
        Return Format(pDataAcoc, "yyyyMM") <> CStr(GetConfig("ano_mes", Nothing, pBanco_Dados, ""))
    End Function

    ''' <summary>Writes pDescricao, the user and the time into the audit trail (table rastreamento).</summary>
    Public Shared Sub GravaRastreamento(ByVal pDescricao As String)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = classMySQL.dbConnection
        cmd.CommandText = "INSERT INTO `rastreamento` SET `data` = CURRENT_TIMESTAMP(), `id_usuario` = ?, `nome_usuario` = ?, `descricao` = ?"
        cmd.Parameters.Append(cmd.CreateParameter("id_usuario", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , usuario.id))
        cmd.Parameters.Append(cmd.CreateParameter("nome_usuario", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, usuario.nome))
        cmd.Parameters.Append(cmd.CreateParameter("descricao", ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 255, pDescricao))
        cmd.Execute()
    End Sub

    ''' <summary>Fills pGrid with the columns and rows of pSql.</summary>
    Public Shared Sub FillDataGrid(ByVal pSql As String, ByVal pGrid As DataGridView)
        Dim rs As New ADODB.Recordset
        pGrid.Rows.Clear()
        If Not classMySQL.Consultar(pSql, rs, True, True) Then Exit Sub
        If pGrid.Columns.Count = 0 Then
            For i As Integer = 0 To rs.Fields.Count - 1
                pGrid.Columns.Add(rs.Fields(i).Name, rs.Fields(i).Name)
            Next
        End If
        Do While Not rs.EOF
            Dim valores(rs.Fields.Count - 1) As Object
            For i As Integer = 0 To valores.Length - 1
                valores(i) = rs.Fields(i).Value
            Next
            pGrid.Rows.Add(valores)
            rs.MoveNext()
        Loop
    End Sub

    ''' <summary>Empties the text boxes, lists, combos and check boxes of pControle and of all it holds.</summary>
    Public Shared Sub LimparForm(ByVal pControle As Control)
        For Each c As Control In pControle.Controls
            If TypeOf c Is TextBoxBase Then
                c.Text = ""
            ElseIf TypeOf c Is ComboBox Then
                CType(c, ComboBox).SelectedIndex = -1
            ElseIf TypeOf c Is CheckBox Then
                CType(c, CheckBox).Checked = False
            ElseIf TypeOf c Is ListView Then
                CType(c, ListView).Items.Clear()
            End If
            If c.HasChildren Then LimparForm(c)
        Next
    End Sub

    ''' <summary>
    ''' A KeyPress filter: digits and control keys pass, and with pDecimal one comma in pTexto; any other key is
    ''' dropped.
    ''' </summary>
    Public Shared Sub SomenteInteger(ByRef pTecla As Char, ByVal pTexto As TextBox, Optional ByVal pDecimal As Boolean = False)
        If Char.IsDigit(pTecla) Or Char.IsControl(pTecla) Then Exit Sub
        If pDecimal And pTecla = ","c And Not pTexto.Text.Contains(",") Then Exit Sub
        pTecla = Nothing
    End Sub

    ''' <summary>
    ''' The required fields of pCampos left empty, one a line by their AccessibleDescription (or name); "" when
    ''' all are filled.
    ''' </summary>
    Public Shared Function TestarCampos(ByVal pCampos() As Control) As String
        Dim faltam As String = ""
        For Each c As Control In pCampos
            If c.Text.Trim.Length = 0 Then faltam &= vbNewLine & "- " & IIf(c.AccessibleDescription & "" = "", c.Name, c.AccessibleDescription)
        Next
        Return IIf(faltam = "", "", "Preencha o(s) campo(s):" & faltam)
    End Function

End Class
