' Builds the annual DMR submission from the rows returned by Retorna_DMR_Anual, grouping them by
' cod_uc into consumer units, each holding a list of invoices and a list of distinct
' beneficiaries, then serializes the result to XML through GeraXML. If any row has neither a
' codfam nor a bpc, no file is written; those rows are handed back through shared form fields for
' the caller to report. A second routine exports a separate query straight to CSV, and a helper
' sets the alignment of the dgvConsumidores grid columns.
Imports dalmera.DMR
Imports dalmera.ENTIDADE
Imports System.Data.SqlClient
Imports dalmera.BLL
Imports System.Threading.Thread
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Reflection

Partial Friend Class frmEmissaoTseeDmr_v2
    Inherits System.Windows.Forms.Form

#Region "Gera Arquivo XML DMR Anual"

    Private Sub Gera_Arquivo_XML_DMR_Anual()
        Try
            Dim faturas As New DataTable
            faturas = Retorna_DMR_Anual()
            ' Field(Of String) yields Nothing for a DBNull cell, and VB's string = treats Nothing
            ' as equal to "", so a null codfam or bpc counts as missing just like an empty one.
            Dim rows_add_cod_benef = CType(faturas.AsEnumerable().Where(Function(row) row.Field(Of String)("codfam") = "" AndAlso row.Field(Of String)("bpc") = "").ToList(), Object)
            If rows_add_cod_benef.count > 0 Then
                Dim faturas_sem_cod = CType(faturas.AsEnumerable.Where(Function(row) row.Field(Of String)("codfam") = "" AndAlso row.Field(Of String)("bpc") = "").CopyToDataTable(), Object)
                ' The flag and table are the only signal to the caller that generation stopped.
                ' This method sets the flag to True but never clears it, while it does clear the
                ' table below.
                boolean_uc_sem_codigo_beneficio = True
                faturasSemCodigoBeneficio = faturas_sem_cod
                Exit Sub
            End If
            faturasSemCodigoBeneficio = Nothing

            Dim DMR As New DMR_Anual_XML() 'cria classe DMR
            DMR.distribuidora = New DMR_Anual_Distribuidora
            DMR.distribuidora.nomearq = "anual"
            ' The agent code is left-padded with zeros to four characters, so a configured "12"
            ' becomes "0012". The same padding is repeated in the file name.
            DMR.distribuidora.idagente = CStr(GetConfig("aneel.codigo_distribuidora").PADLEFT(4, ("0")))
            DMR.distribuidora.sigla = CStr(GetConfig("aneel.sigla_distribuidora"))
            DMR.distribuidora.competencia = dtpMesAno.Value.ToString("MM/yyyy")
            DMR.distribuidora.parte = "01de01"
            DMR.unidadesconsumidoras = New DMR_Anual_Unidades_Consumidoras
            DMR.unidadesconsumidoras.unidadeconsumidora = New List(Of DMR_Anual_Unidade_Consumidora) ' aqui
            ' Declared as Object, so calls on it are late-bound; it is assigned to the XML model
            ' only after every unit is built.
            Dim consumidoresZ As Object = New List(Of DMR_Anual_Unidade_Consumidora)
            'para cada cod_uc

            Dim codigos_uc As Object = (From row In faturas Select row.Field(Of String)("cod_uc")).Distinct

            For Each codigo_uc As String In codigos_uc

                Dim consumidorLoop As Object = New DMR_Anual_Unidade_Consumidora
                ' This filter cannot come back empty, because every code was taken from this same
                ' table, so CopyToDataTable and Rows(0) below always have a row.
                Dim fats As Object = faturas.AsEnumerable().Where(Function(row) row.Field(Of String)("cod_uc") = codigo_uc).CopyToDataTable()

                ' Address and subclass come from the first row of the unit only, so rows of one
                ' cod_uc are expected to agree on these fields.
                consumidorLoop.cod_uc = fats.Rows(0)("cod_uc").ToString.Trim()
                consumidorLoop.cod_ibge_mun = fats.Rows(0)("cod_ibge_mun").ToString.Trim()
                consumidorLoop.CEP = fats.Rows(0)("CEP").ToString.Trim()
                consumidorLoop.logradouro = fats.Rows(0)("logradouro").ToString.Trim()
                consumidorLoop.bairro = fats.Rows(0)("bairro").ToString.Trim()
                consumidorLoop.subclasse = fats.Rows(0)("subclasse").ToString.Trim()

                consumidorLoop.faturas = New List(Of DMR_Anual_Faturas)
                consumidorLoop.beneficiarios = New List(Of DMR_Anual_Beneficiarios)

                For Each fatura As DataRow In fats.Rows 'aqui

                    Dim fatAdd As Object = New DMR_Anual_Faturas

                    ' tipo_fat is first in this array, so it is already set on fatAdd when
                    ' consumo_fat and valor_fat are reached and the check below can read it.
                    Dim faturaColunaFatura = {"tipo_fat", "numnf", "ref_fatura", "ref_anterior", "consumo_fat", "valor_fat", "vdmr"}

                    For Each propriedadeFatura In faturaColunaFatura

                        ' For an invoice whose tipo_fat is 1, consumption and value are written as
                        ' empty strings whatever the row holds.
                        If (propriedadeFatura = "consumo_fat" Or propriedadeFatura = "valor_fat") And fatAdd.tipo_fat = 1 Then
                            fatAdd.GetType().GetProperty(propriedadeFatura).SetValue(fatAdd, If(fatura.Item(propriedadeFatura) IsNot DBNull.Value, "", ""))
                        Else
                            ' Each column is copied by reflection into the property of the same
                            ' name, so every name in the array must exist as a property on
                            ' DMR_Anual_Faturas. DBNull becomes "".
                            fatAdd.GetType().GetProperty(propriedadeFatura).SetValue(fatAdd, If(fatura.Item(propriedadeFatura) IsNot DBNull.Value, fatura.Item(propriedadeFatura).ToString.Trim(), ""))
                        End If
                    Next

                    ' Contains relies on the equality that DMR_Anual_Faturas defines to skip an
                    ' invoice already added for this unit.
                    If Not consumidorLoop.faturas.Contains(fatAdd) Then
                        consumidorLoop.faturas.Add(fatAdd)
                    End If

                    Dim benef As Object = New DMR_Anual_Beneficiarios

                    Dim beneficiarioColunas =
                        {"nome", "codfam", "bpc", "cpf", "rani", "usa_aparelho", "data_concessao", "tipo_mf", "data_atual_mf"}

                    For Each propriedade In beneficiarioColunas
                        ' Beneficiary fields are repeated on every invoice row, so one beneficiary
                        ' would otherwise be added once per invoice.
                        benef.GetType().GetProperty(propriedade).SetValue(benef, If(fatura.Item(propriedade) IsNot DBNull.Value, fatura.Item(propriedade).ToString().Trim(), ""))
                    Next

                    Dim teste As Boolean = False
                    For Each beneficiarioConsumidor As DMR_Anual_Beneficiarios In consumidorLoop.beneficiarios
                        ' A beneficiary counts as a duplicate only when all nine properties match
                        ' an existing one. Two rows that differ in any single field, such as cpf,
                        ' both get kept.
                        Dim result As Boolean = beneficiarioColunas.All(Function(indexPropriedades) benef.GetType().GetProperty(indexPropriedades).GetValue(beneficiarioConsumidor) = benef.GetType().GetProperty(indexPropriedades).GetValue(benef))
                        If result Then
                            teste = True
                            Exit For
                        End If

                    Next

                    If teste = False Then
                        consumidorLoop.beneficiarios.Add(benef)
                    End If

                Next

                consumidoresZ.Add(consumidorLoop)
            Next

            DMR.unidadesconsumidoras.unidadeconsumidora = consumidoresZ

            Dim texto As String = ""

            ' Name pattern: "/APLSCS" + padded code + "_DMRANUAL_01DE01_" + month and year as
            ' MMyyyy + "_S001.xml". For code "12" this gives "/APLSCS0012_DMRANUAL_01DE01_" +
            ' MMyyyy + "_S001.xml". Part "01DE01" matches distribuidora.parte.
            texto = "/APLSCS" & GetConfig("aneel.codigo_distribuidora").PADLEFT(4, ("0")) & "_DMRANUAL_" &
                            "01DE01" & "_" & dtpMesAno.Value.ToString("MMyyyy") & "_" & "S001" & ".xml"

            ' The target path is the text box value, then nome_pasta, then the file name, joined
            ' by plain concatenation.
            GeraXML(DMR, txtArquivo.Text & nome_pasta & texto)

        Catch e As Exception
            ' Any failure, including one from GeraXML, reaches the caller as a plain Exception
            ' whose message carries Err.Description and this routine's name.
            Throw New Exception("Ocorreu o Erro: " + Err.Description + " - Rotina: Gera_Arquivo_XML_DMR_Anual" & vbNullString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when every named property gives the same string on both objects, and stops
    ''' at the first difference.
    ''' </summary>
    Function CompararBeneficiarios(b1 As DMR_Anual_Beneficiarios, b2 As DMR_Anual_Beneficiarios, properties() As String) As Boolean
        For Each prop In properties
            Dim value1 As Object = b1.GetType().GetProperty(prop).GetValue(b1).ToString()
            Dim value2 As Object = b2.GetType().GetProperty(prop).GetValue(b2).ToString()
            If value1 <> value2 Then
                Return False
            End If
        Next
        Return True
    End Function

#End Region

#Region "Gera Arquivo CSV DMR Anual"
    Private Sub Gera_Arquivo_CSV_DMR_Anual()
        ' The data comes from Retorna_DMR_Novo, not the annual query, and goes unchanged to
        ' ExportToCSV under a fixed file name in the same folder as the XML.
        Dim dmr As DataTable = Retorna_DMR_Novo()
        Dim texto As Object

        texto = "/LUZDOPOVO" & ".csv"

        ExportToCSV(dmr, txtArquivo.Text & nome_pasta & texto)
    End Sub
#End Region

#Region "Gera Arquivo CSV DMR Mensal"

    Private Sub Gera_Arquivo_CSV_DMR_Mensal()
    End Sub

#End Region

#Region "Alinha dados dgvConsumidores"

    ''' <summary>
    ''' Each named column must exist in dgvConsumidores. Columns(name) gives Nothing for an unknown
    ''' name, and setting its style would then throw, so call this only after the grid is bound to
    ''' data with these columns.
    ''' </summary>
    Private Sub AlinharColunasGrid()
        With dgvConsumidores
            ' Codes and numeric amounts are aligned right, while names, addresses, references and
            ' dates are aligned left.
            .Columns("cod_uc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("numnf").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("cod_ibge_mun").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("CEP").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("logradouro").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("bairro").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("subclasse").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("tipo_fat").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ref_fatura").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("ref_anterior").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("consumo_fat").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("valor_fat").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("vdmr").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("nome").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("codfam").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("bpc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("cpf").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("rani").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("usa_aparelho").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("data_concessao").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("tipo_mf").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("data_atual_mf").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
    End Sub
#End Region

End Class
