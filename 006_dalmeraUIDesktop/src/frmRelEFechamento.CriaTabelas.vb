' Prepares data for the fechamento report in two parts, each reporting errors in a message box
' instead of throwing. GetFiltroPrefixo reads the checked rows of lsvRotas and turns their numeric
' texts into a two-digit "min-max" prefix range. CriaTabelas can run repository calls on the
' header and item temp-table entities, whose table names come from the form fields istrTabTemp and
' istrTabTempItens. It then builds INSERT headers ending in "VALUES " and hands them back through
' ByRef strings. The caller appends value tuples to those headers.
Option Strict Off
Option Explicit On
Imports System
Imports VB = Microsoft.VisualBasic
Partial Public Class frmRelEFechamento
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Returns the lowest and highest checked prefixes, formatted with two digits; checked rows
	''' "7", "3" and "12" give "03-12". With nothing checked it returns "". If a row's text fails
	''' CInt, a message box is shown and the function returns Nothing.
	''' </summary>
	Private Function GetFiltroPrefixo() As String
		
		Dim strRet As String
		
		Try
			
			Dim pref_min As Integer
			Dim pref_max As Integer
			Dim prefixo As Integer
			Dim tem_pref As Boolean
			Dim i As Integer
			
			strRet = ""
			
			' With these starting bounds, a checked prefix from 0 to 99 sets both min and max.
			pref_min = 99
			pref_max = 0
			tem_pref = False
			
			With lsvRotas
				' The loop counts from 1, so Items is read at i - 1 to match its zero-based index.
				For i = 1 To .Items.Count
					If .Items(i - 1).Checked Then
						tem_pref = True
						prefixo = CInt(.Items(i - 1).Text)
						If prefixo <= pref_min Then pref_min = prefixo
						If prefixo >= pref_max Then pref_max = prefixo
					End If
				Next i
			End With
			
			' The flag tells "no route selected" apart from a real range, so an empty selection
			' gives an empty filter rather than "99-00".
			If tem_pref Then
				strRet = Microsoft.VisualBasic.Compatibility.VB6.Support.Format(pref_min, "00") & "-" & Microsoft.VisualBasic.Compatibility.VB6.Support.Format(pref_max, "00")
			Else
				strRet = ""
			End If
			
			GetFiltroPrefixo = strRet
			
		Catch excExcecao As Exception
			
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GetFiltroPrefixo" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			
		End Try
		
	End Function
	
	''' <summary>
	''' Returns True once the optional table step has finished and the requested SQL headers are
	''' written into the ByRef strings. Strings that were not requested are left as the caller
	''' passed them.
	''' </summary>
	Private Function CriaTabelas(ByRef astrSqlPri As String, ByRef astrSqlIte As String, ByRef aboolCriarTabela As Boolean, ByRef aboolCriarSqlPri As Boolean, ByRef aboolCriarSqlIte As Boolean) As Boolean
		
		Dim boolRet As Boolean
		
		Dim objTempEstatisItens As dalmera.ENTIDADE.entidadeTempEstatisItens
		Dim objRepositorioTempEstatisItens As dalmera.BLL.Repositorio.repositorioTempEstatisItens
		Dim objTempEstatis As dalmera.ENTIDADE.entidadeTempEstatis
		Dim objRepositorioTempEstatis As dalmera.BLL.Repositorio.repositorioTempEstatis
		
		objTempEstatisItens = New dalmera.ENTIDADE.entidadeTempEstatisItens
		objRepositorioTempEstatisItens = New dalmera.BLL.Repositorio.repositorioTempEstatisItens
		
		objTempEstatis = New dalmera.ENTIDADE.entidadeTempEstatis
		objRepositorioTempEstatis = New dalmera.BLL.Repositorio.repositorioTempEstatis
		
		Try
			
			boolRet = False
			
			If aboolCriarTabela Then
				
				' The table names are set on both entities before any repository call uses them.
				objTempEstatis.TABLE = istrTabTemp
				objTempEstatisItens.TABLE = istrTabTempItens
				
				' Execute_1 runs on the header entity and then on the items entity, and only after
				' that does Execute run on both in the same order.
				objRepositorioTempEstatis.Execute_1(objTempEstatis)
				objRepositorioTempEstatisItens.Execute_1(objTempEstatisItens)
				objRepositorioTempEstatis.Execute(objTempEstatis)
				objRepositorioTempEstatisItens.Execute(objTempEstatisItens)
				
				boolRet = True
				
			Else
				
				' Skipping table creation still counts as success, so the SQL headers are still
				' built.
				boolRet = True
				
			End If
			
			If boolRet Then
				
				If aboolCriarSqlIte Then
					
					' The caller must add tuples of five values in the order CODIGO, NOME, VALOR,
					' ZONA, GRUPO.
					astrSqlIte = "INSERT INTO " & istrTabTempItens & " (CODIGO, NOME, VALOR, ZONA, GRUPO) " & "VALUES "
					
				End If
				
				If aboolCriarSqlPri Then
					
					' The column list grows by concatenation. Any row appended after "VALUES "
					' must supply values in exactly this order and count.
					astrSqlPri = "INSERT INTO " & istrTabTemp & " (CLASSE, "
					
					'Quantidades em KWh
					astrSqlPri = astrSqlPri & "QKWH_CONS, QKWH_FAT, QKWH_FAT_BAN, QKW_CONTR, QKW_FAT, "
					
					' Valores em R$
					astrSqlPri = astrSqlPri & "VKWH_CONS, VKWH_FAT, VKWH_FAT_BAN, VKW_FAT, VCONREAT, VDEMREAT, "
					
					' Quantidades em KWh (ponta, intermediário e fora ponta)
					astrSqlPri = astrSqlPri & "QKWH_FAT_P,QKWH_FAT_I, QKWH_FAT_FP, QKWH_FAT_P_BAN, QKWH_FAT_I_BAN, QKWH_FAT_FP_BAN, QKWH_FAT_P_LIV, QKWH_FAT_FP_LIV, "
					astrSqlPri = astrSqlPri & "QKWH_DEV_P, QKWH_DEV_FP, QKWH_UTR_P, QKWH_UTR_FP, QKW_CONTR_P, QKW_CONTR_FP, "
					astrSqlPri = astrSqlPri & "QKW_FAT_P, QKW_FAT_FP, QKW_DIF_FAT_P, QKW_DIF_FAT_FP, QKW_FATU_P, QKW_FATU_FP, "
					
					' Valores em R$ (ponta, intermediário e fora ponta)
					astrSqlPri = astrSqlPri & "VKWH_FAT_P, VKWH_FAT_I, VKWH_FAT_FP, VKWH_FAT_P_BAN, VKWH_FAT_I_BAN, VKWH_FAT_FP_BAN, VKWH_FAT_P_LIV, VKWH_FAT_FP_LIV, "
					astrSqlPri = astrSqlPri & "VKWH_DEV_P, VKWH_DEV_FP, VKWH_UTR_P, VKWH_UTR_FP, VKW_FAT_P, VKW_FAT_FP, VKW_DIF_FAT_P, VKW_DIF_FAT_FP, VKW_FATU_P, VKW_FATU_FP, "
					' Valores em R$ - Notas de crédito e débito agrupadas
					astrSqlPri = astrSqlPri & "VKW_DSC_PROV, VKW_DSC_REAL, VKW_DEV_CCEE, VKW_COB_CCEE,VKWH_DSC_PROV, VKWH_DSC_REAL, VKWH_DEV_CCEE, VKWH_COB_CCEE, "
					
					astrSqlPri = astrSqlPri & "VCONREAT_P, VCONREAT_FP, VDEMREAT_P, VDEMREAT_FP, "
					
					' Quantidades de horas e valores de reversos lançados
					astrSqlPri = astrSqlPri & "QKWH_REVERSOP, QKWH_REVERSOI, QKWH_REVERSOFP, VKWH_REVERSOP, VKWH_REVERSOI, VKWH_REVERSOFP, QKWH_REVERSOP_SEFAZ, QKWH_REVERSOI_SEFAZ, QKWH_REVERSOFP_SEFAZ, VKWH_REVERSOP_SEFAZ, VKWH_REVERSOI_SEFAZ, VKWH_REVERSOFP_SEFAZ," ' BUG#8262 - código para Reversos Sefaz da Micro Geração Distribuída
					
					'Demais campos totais e zerados
					astrSqlPri = astrSqlPri & "TIP, SLD_ARRED, ENC_FINAN, ICMS, PIS, COFINS, "
					astrSqlPri = astrSqlPri & "ICMS_ST, PIS_ST, COFINS_ST, "
					astrSqlPri = astrSqlPri & "BASEICMS, BASEPIS, BASECOFINS, ICMSPISCOF, ISENTOICMS, DIFERIDO, "
					astrSqlPri = astrSqlPri & "DIF_ELTRBR, JUROS, ENCARGO, MUST, TOTAL, TAXADOS, DIVERSOS, CONVENIOS, DESCONTOS, DESCONTOS_1, RETENCAO, FLGMEDFAT, FATURA_FINAL, IRRIGACAO_AQUICULTURA, "
					astrSqlPri = astrSqlPri & "MICRO_GERACAO, MICRO_GERACAO_DISTRIBUIDA, MICRO_GERACAO_CONVENIO_SEFAZ, TARIFA_BRANCA, VKWH_REVERSO_IMPORTE, " ' BUG#8262 - código para Reversos Sefaz da Micro Geração Distribuída
					
					' This closes the column list, and the trailing space after VALUES lets the
					' caller append a tuple directly.
					astrSqlPri = astrSqlPri & "FLGST, FASE, GRUPO, ZONA, LIVRO,CONTA, NOME, GRUPOT, SEQUENCIA, MESANO ) " & "VALUES "
					
				End If
				
			End If
			
			' If an exception is raised, this line is skipped and the function returns the Boolean
			' default, False.
			CriaTabelas = boolRet
			
		Catch excExcecao As Exception
			
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CriaTabelas" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			
		End Try
		
	End Function
	
End Class
