Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `convenios`: amounts billed or credited to the accounts over a period. Where callers pass a quoted list of
    ''' states in SIT, it goes into the SQL as given (IN or NOT IN, as each method's callers mean it). Callers reuse one
    ''' entity across rows, so each method reads only its own fields.
    ''' </summary>
    Public Class repositorioConvenios
        Inherits repositorioBase

        ''' <summary>The columns the entity writes; NUMNF and ANOMES_FAT are stored as numnf_gerou and anomes_fat_gerou (read back as numnf and anomes_fat).</summary>
        Private Shared ReadOnly Colunas As String() = {"ID", "ID_ANTIGO", "ZONA", "LIVRO", "CONTA", "CONS_ID", "UNID_ID", "CONVENIO", "VALOR", "REF", "SIT",
                                                       "DT_INI", "DT_FIM", "DT_CADASTRO", "DT_ALTERACAO", "USUARIO_CADASTRO", "NUMNF", "ANOMES_FAT", "BANARREC", "BANIDENT"}
        Private Const Lidos As String = "`convenios` `c`"
        Private Const Conta As String = "`zona` = @ZONA AND `livro` = @LIVRO AND `conta` = @CONTA"
        Private Const EmVigor As String = " AND @DT_INI BETWEEN `dt_ini` AND `dt_fim`"
        Private Const Abertos As String = " AND `sit` IN ('Novo', 'Alterado')"

        ''' <summary>The set fields that are columns (of those named in somente, when given), under their column names; a date or VALOR left at its default is unset.</summary>
        Private Shared Function Gravaveis(obj As entidadeConvenios, ParamArray somente() As String) As Dictionary(Of String, Object)
            Dim campos As New Dictionary(Of String, Object)
            For Each c In CamposDefinidos(obj)
                If Not Colunas.Contains(c.Key) OrElse (somente.Length > 0 AndAlso Not somente.Contains(c.Key)) OrElse c.Value.Equals(Date.MinValue) OrElse (c.Key = "VALOR" AndAlso c.Value.Equals(0.0)) Then Continue For
                campos(If(c.Key = "NUMNF", "numnf_gerou", If(c.Key = "ANOMES_FAT", "anomes_fat_gerou", c.Key))) = c.Value
            Next
            Return campos
        End Function

        ''' <summary>UPDATE convenios SET the writable set fields other than the keys WHERE each key (a column name) equals its value, and extra.</summary>
        Private Shared Sub AtualizarPor(obj As entidadeConvenios, extra As String, ParamArray chaves() As String)
            Dim campos = Gravaveis(obj)
            Dim valores = campos.Where(Function(c) Not chaves.Contains(c.Key)).Select(Function(c) "`" & c.Key & "` = @" & c.Key)
            Executar("UPDATE `convenios` SET " & String.Join(", ", valores) & " WHERE " & String.Join(" AND ", chaves.Select(Function(c) "`" & c & "` = @" & c)) & extra, campos)
        End Sub

        ''' <summary>The agreements that match the set fields (the month close passes none: all).</summary>
        Public Function [Select](obj As entidadeConvenios) As List(Of entidadeConvenios)
            Dim campos = Gravaveis(obj)
            Return Consultar(Of entidadeConvenios)("SELECT * FROM " & Lidos & If(campos.Count > 0, " WHERE " & String.Join(" AND ", campos.Select(Function(c) "`" & c.Key & "` = @" & c.Key)), "") &
                                                   " ORDER BY `id`", campos)
        End Function

        ''' <summary>The open (Novo, Alterado) agreements of the account in force on DT_INI.</summary>
        Public Function Select_1(obj As entidadeConvenios) As List(Of entidadeConvenios)
            Return Consultar(Of entidadeConvenios)("SELECT * FROM " & Lidos & " WHERE " & Conta & EmVigor & Abertos & " ORDER BY `id`", Gravaveis(obj, "ZONA", "LIVRO", "CONTA", "DT_INI"))
        End Function

        ''' <summary>The agreements of the unit in the states listed in SIT in force on DT_INI, readable as a table or as entities.</summary>
        Public Function Select_2(obj As entidadeConvenios) As TabelaEntidades(Of entidadeConvenios)
            Return New TabelaEntidades(Of entidadeConvenios)(ConsultarTabela(DaUnidade(obj), Gravaveis(obj, "ZONA", "LIVRO", "CONTA", "CONS_ID", "UNID_ID", "DT_INI")))
        End Function

        ''' <summary>The same, as entities: the agreements to bill.</summary>
        Public Function Select_3(obj As entidadeConvenios) As List(Of entidadeConvenios)
            Return Consultar(Of entidadeConvenios)(DaUnidade(obj), Gravaveis(obj, "ZONA", "LIVRO", "CONTA", "CONS_ID", "UNID_ID", "DT_INI"))
        End Function

        Private Shared Function DaUnidade(obj As entidadeConvenios) As String
            Return "SELECT * FROM " & Lidos & " WHERE " & Conta & " AND `cons_id` = @CONS_ID AND `unid_id` = @UNID_ID AND `sit` IN (" & obj.SIT & ")" & EmVigor & " ORDER BY `id`"
        End Function

        ''' <summary>One row, one column: how many agreements match the set fields.</summary>
        Public Function SelectCount(obj As entidadeConvenios) As DataTable
            Return Contar("convenios", Gravaveis(obj))
        End Function

        Public Function SelectCount_1(obj As entidadeConvenios) As DataTable
            Return SelectCount(obj)
        End Function

        ''' <summary>How many agreements CONVENIO the account has for the period DT_INI to DT_FIM.</summary>
        Public Function SelectCount_2(obj As entidadeConvenios) As DataTable
            Return Contar("convenios", Gravaveis(obj, "ZONA", "LIVRO", "CONTA", "CONVENIO", "DT_INI", "DT_FIM"))
        End Function

        ''' <summary>How many agreements CONVENIO came from the invoice NUMNF of the account on the day DT_CADASTRO (a refund already recorded).</summary>
        Public Function SelectCount_3(obj As entidadeConvenios) As DataTable
            Return ConsultarTabela("SELECT COUNT(*) AS `total` FROM `convenios` WHERE " & Conta & " AND `numnf_gerou` = @numnf_gerou AND `convenio` = @CONVENIO " &
                                   "AND DATE(`dt_cadastro`) = DATE(@DT_CADASTRO)", Gravaveis(obj, "ZONA", "LIVRO", "CONTA", "NUMNF", "CONVENIO", "DT_CADASTRO"))
        End Function

        Public Sub Insert(obj As entidadeConvenios)
            Inserir("convenios", Gravaveis(obj))
        End Sub

        Public Sub Insert_1(obj As entidadeConvenios)
            Insert(obj)
        End Sub

        Public Sub Insert_2(obj As entidadeConvenios)
            Insert(obj)
        End Sub

        Public Sub Insert_3(obj As entidadeConvenios)
            Insert(obj)
        End Sub

        Public Sub Insert_4(obj As entidadeConvenios)
            Insert(obj)
        End Sub

        ''' <summary>The month close: the open agreements of the unit move to the period DT_INI to DT_FIM (DT_ALTERACAO the closed month).</summary>
        Public Sub Update(obj As entidadeConvenios)
            Executar("UPDATE `convenios` SET `dt_ini` = @DT_INI, `dt_fim` = @DT_FIM, `dt_alteracao` = @DT_ALTERACAO WHERE " & Conta &
                     " AND `cons_id` = @CONS_ID AND `unid_id` = @UNID_ID" & Abertos, Gravaveis(obj, "ZONA", "LIVRO", "CONTA", "CONS_ID", "UNID_ID", "DT_INI", "DT_FIM", "DT_ALTERACAO"))
        End Sub

        ''' <summary>The sundry invoice billed the open agreements of the account in force on DT_INI: their state becomes SIT (a quoted value).</summary>
        Public Sub Update_1(obj As entidadeConvenios)
            Executar("UPDATE `convenios` SET `sit` = " & obj.SIT & " WHERE " & Conta & EmVigor & Abertos, Gravaveis(obj, "ZONA", "LIVRO", "CONTA", "DT_INI"))
        End Sub

        ''' <summary>Writes the set fields over the agreement CONVENIO of the account for the period DT_INI to DT_FIM.</summary>
        Public Sub Update_2(obj As entidadeConvenios)
            AtualizarPor(obj, "", "ZONA", "LIVRO", "CONTA", "CONVENIO", "DT_INI", "DT_FIM")
        End Sub

        ''' <summary>
        ''' Before billing: the unit's agreements whose period ended before the billing month (DT_INI to DT_FIM), in no
        ''' state listed in SIT (paid, cancelled, removed), move into the billing month.
        ''' </summary>
        Public Sub Update_3(obj As entidadeConvenios)
            Executar("UPDATE `convenios` SET `dt_ini` = @DT_INI, `dt_fim` = @DT_FIM WHERE " & Conta & " AND `cons_id` = @CONS_ID AND `unid_id` = @UNID_ID " &
                     "AND `sit` NOT IN (" & obj.SIT & ") AND `dt_fim` < @DT_INI", Gravaveis(obj, "ZONA", "LIVRO", "CONTA", "CONS_ID", "UNID_ID", "DT_INI", "DT_FIM"))
        End Sub

        ''' <summary>
        ''' After billing: the unit's agreement CONVENIO in force on DT_INI, in no state listed in SIT, takes the state REF
        ''' ("Pago") and the invoice NUMNF of ANOMES_FAT where set.
        ''' </summary>
        Public Sub Update_4(obj As entidadeConvenios)
            Executar("UPDATE `convenios` SET `sit` = @REF, `numnf_gerou` = IFNULL(@numnf_gerou, `numnf_gerou`), `anomes_fat_gerou` = IFNULL(@anomes_fat_gerou, `anomes_fat_gerou`) " &
                     "WHERE " & Conta & " AND `cons_id` = @CONS_ID AND `unid_id` = @UNID_ID AND `convenio` = @CONVENIO AND `sit` NOT IN (" & obj.SIT & ")" & EmVigor,
                     Gravaveis(obj, "ZONA", "LIVRO", "CONTA", "CONS_ID", "UNID_ID", "CONVENIO", "REF", "NUMNF", "ANOMES_FAT", "DT_INI"))
        End Sub

        ''' <summary>Writes the set fields over the agreement ID.</summary>
        Public Sub Update_5(obj As entidadeConvenios)
            AtualizarPor(obj, "", "ID")
        End Sub

        ''' <summary>Settles the agreement ID: its state SIT and the invoice NUMNF of ANOMES_FAT.</summary>
        Public Sub Update_6(obj As entidadeConvenios)
            AtualizarPor(New entidadeConvenios With {.ID = obj.ID, .SIT = obj.SIT, .NUMNF = obj.NUMNF, .ANOMES_FAT = obj.ANOMES_FAT}, "", "ID")
        End Sub

        Public Sub Delete(obj As entidadeConvenios)
            Excluir("convenios", New With {obj.ID})
        End Sub
    End Class
End Namespace
