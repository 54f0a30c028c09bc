' Manages two scratch tables in the database for this form: a wide summary table of quantities,
' amounts, taxes and flags, and a narrow item table of code, name, value, group and zone. Every
' statement goes through the shared objExecAtualizaBancoDados. Its QUERY_NAME is overwritten and
' the object is then passed to repositorioExecAtualizaBancoDados.Execute, so each statement must
' be fully set before its own Execute call. CriaTabelas can drop and rebuild both tables, and it
' hands back INSERT prefixes through its ByRef arguments for the caller to complete with value
' tuples. Closing the form drops the tables named by istrTabTemp and istrTabTempItens, and
' GetFiltroPrefixo builds a filter prefix string that, as written, comes back empty.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.FACADE
Imports dalmera.CLIENTE_SUITE
Imports dalmera.ENTIDADE.CustomTypes
Imports AutoUpdateBatch
Imports dalmera.FACADE.facadefaturamento
Imports dalmera.UI.Desktop.frmProgress
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmExportaContabilidade
    Inherits System.Windows.Forms.Form

#Region "Eventos"


    ''' <summary>
    ''' On close, both scratch tables are removed so nothing from this run stays in the database.
    ''' The names come from istrTabTemp and istrTabTempItens, the same fields used in the INSERT
    ''' prefixes built by CriaTabelas. The "if exists" clause lets each drop succeed without error
    ''' when the table was never created or is already gone.
    ''' </summary>
    Private Sub frmExportaContabilidade_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' QUERY_NAME is replaced, not appended to, so each drop needs its own Execute before
            ' the next statement is assigned.
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & istrTabTemp
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' This runs only if the first drop did not throw. An exception there jumps straight to
            ' the Catch and leaves the item table in place.
            objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists " & istrTabTempItens
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            ' Any failure is reported in a message box instead of being rethrown, so closing still
            ' goes ahead. Err.Description is filled by Visual Basic from the caught exception.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: FrmRelEFechamento_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Private Function"

    ''' <summary>
    ''' Prepares the scratch tables and the heads of the INSERT statements for them. When
    ''' aboolCriarTabela is True, both tables are dropped and recreated empty; when it is False, the
    ''' existing tables are left untouched. After that, each ByRef string whose flag
    ''' (aboolCriarSqlIte or aboolCriarSqlPri) is True is overwritten with an INSERT prefix ending
    ''' in VALUES, and a string whose flag is False keeps the caller's value. None of the three
    ''' flags is changed, although they are passed ByRef.
    ''' </summary>
    Private Function CriaTabelas(ByRef astrSqlPri As String, ByRef astrSqlIte As String, ByRef aboolCriarTabela As Boolean, ByRef aboolCriarSqlPri As Boolean, ByRef aboolCriarSqlIte As Boolean) As Boolean
        Dim lstrQuerry As String
        Dim lboolRet As Boolean
        Dim lentEstatisItens As New entidadeTempEstatisItens
        Dim lrepTempEstatisItens As New repositorioTempEstatisItens
        Dim lentEstatis As New entidadeTempEstatis
        Dim lrepTempEstatis As New repositorioTempEstatis
        Try

            ' Starts as False so that only a finished create step, or the skip branch, allows the
            ' INSERT prefixes to be built.
            lboolRet = False
            ' Example: called as (s1, s2, False, True, False), no table is touched, the function
            ' returns True, and only s1 is rewritten with the summary prefix.
            If aboolCriarTabela = True Then
                ' Dropping first lets the CREATE below succeed even when a table from an earlier
                ' run exists, and it guarantees the new table starts with no rows. This drop and
                ' the CREATE use the fixed name temp_estatis, while the close handler and the
                ' INSERT prefix use the name held in istrTabTemp.
                objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists temp_estatis"
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                lstrQuerry = ""
                ' The statement is built up line by line. The vbCrLf breaks only make the text
                ' readable and mean nothing to the SQL. The syntax is MySQL style, with backtick
                ' identifiers, TINYINT(1) flag columns and inline KEY clauses. Every column line
                ' ends in a comma because the KEY clauses follow the last column.
                lstrQuerry = lstrQuerry & " CREATE  TABLE temp_estatis(CLASSE       VARCHAR(6), " & vbCrLf
                'Consumo
                lstrQuerry = lstrQuerry & "QKWH_CONS    Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_FAT     Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_FAT_BAN Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKW_CONTR    Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKW_FAT      Double, " & vbCrLf
                'Valores
                lstrQuerry = lstrQuerry & "VKWH_CONS    Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_FAT     Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_FAT_BAN Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VKW_FAT      Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VCONREAT     Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VDEMREAT     Double, " & vbCrLf
                'Consumo
                lstrQuerry = lstrQuerry & "QKWH_FAT_P      Double," & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_FAT_I      Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_FAT_FP     Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_FAT_P_BAN  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_FAT_I_BAN  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_FAT_FP_BAN Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_FAT_P_LIV  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_FAT_FP_LIV Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_DEV_P   Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_DEV_FP  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_UTR_P   Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_UTR_FP  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKW_CONTR_P  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKW_CONTR_FP Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKW_FAT_P    Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKW_FAT_FP   Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKW_DIF_FAT_P    Double," & vbCrLf
                lstrQuerry = lstrQuerry & "QKW_DIF_FAT_FP   Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKW_FATU_P   Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKW_FATU_FP  Double, " & vbCrLf

                'Valores
                lstrQuerry = lstrQuerry & "VKWH_FAT_P      Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_FAT_I      Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_FAT_FP     Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_FAT_P_BAN  Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_FAT_I_BAN  Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_FAT_FP_BAN Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_FAT_P_LIV  Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_FAT_FP_LIV Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_DEV_P   Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_DEV_FP  Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_UTR_P   Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_UTR_FP  Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKW_FAT_P    Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VKW_FAT_FP   Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKW_DIF_FAT_P    Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VKW_DIF_FAT_FP   Double,  " & vbCrLf

                lstrQuerry = lstrQuerry & "VKW_FATU_P   Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKW_FATU_FP  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VKW_DSC_PROV Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKW_DSC_REAL Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VKW_DEV_CCEE Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKW_COB_CCEE Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_DSC_PROV Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_DSC_REAL Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_DEV_CCEE Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_COB_CCEE Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_REVERSOP  Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_REVERSOI  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_REVERSOFP  Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_REVERSOP  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_REVERSOI  Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_REVERSOFP  Double, " & vbCrLf

                lstrQuerry = lstrQuerry & "QKWH_REVERSOP_SEFAZ  Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_REVERSOI_SEFAZ  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "QKWH_REVERSOFP_SEFAZ  Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_REVERSOP_SEFAZ  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_REVERSOI_SEFAZ  Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_REVERSOFP_SEFAZ  Double, " & vbCrLf

                lstrQuerry = lstrQuerry & "VCONREAT_P   Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VCONREAT_FP  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VDEMREAT_P   Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "VDEMREAT_FP  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "TIP          Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "SLD_ARRED    Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ENC_FINAN    Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMS         Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "PIS          Double,  " & vbCrLf
                lstrQuerry = lstrQuerry & "COFINS       Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMS_ST      Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "PIS_ST       Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "COFINS_ST    Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "BASEICMS     Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "BASEPIS      Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "BASECOFINS   Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMSPISCOF   Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ISENTOICMS   Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "DIFERIDO   Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "DIF_ELTRBR   Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "JUROS        Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "MULTA        Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ENCARGO      Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "MUST         Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "TOTAL        Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "TAXADOS      Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "DIVERSOS     Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "CONVENIOS    Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "DEVOLUCOES   Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "DESCONTOS    Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "DESCONTOS_1  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "RETENCAO     Double, " & vbCrLf
                ' From here on, the CHAR and TINYINT(1) columns hold flags and identifiers rather
                ' than amounts. FLGMEDFAT, FATURA_FINAL and FLGST are also indexed by the KEY
                ' clauses at the end, so filters on them can use those indexes.
                lstrQuerry = lstrQuerry & "FLGMEDFAT    CHAR(1), " & vbCrLf
                lstrQuerry = lstrQuerry & "FATURA_FINAL TINYINT(1), " & vbCrLf
                lstrQuerry = lstrQuerry & "IRRIGACAO_AQUICULTURA TINYINT(1)," & vbCrLf
                lstrQuerry = lstrQuerry & "MICRO_GERACAO TINYINT(1), " & vbCrLf
                lstrQuerry = lstrQuerry & "MICRO_GERACAO_DISTRIBUIDA TINYINT(1), " & vbCrLf
                lstrQuerry = lstrQuerry & "MICRO_GERACAO_CONVENIO_SEFAZ TINYINT(1), " & vbCrLf
                lstrQuerry = lstrQuerry & "TARIFA_BRANCA TINYINT(1), " & vbCrLf
                lstrQuerry = lstrQuerry & "VKWH_REVERSO_IMPORTE  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "FLGST        CHAR(1), " & vbCrLf
                lstrQuerry = lstrQuerry & "FASE         Char(1), " & vbCrLf
                ' The CHAR columns are fixed width. GRUPO holds up to four characters here but
                ' only two in the item table created below, and CONTA holds up to six.
                lstrQuerry = lstrQuerry & "GRUPO        CHAR(4), " & vbCrLf
                lstrQuerry = lstrQuerry & "ZONA         Char(3), " & vbCrLf
                lstrQuerry = lstrQuerry & "LIVRO        CHAR(2), " & vbCrLf
                lstrQuerry = lstrQuerry & "CONTA        Char(6), " & vbCrLf
                lstrQuerry = lstrQuerry & "NOME         VARCHAR(100)," & vbCrLf
                lstrQuerry = lstrQuerry & "GRUPOT       Char(4), " & vbCrLf
                lstrQuerry = lstrQuerry & "SEQUENCIA    CHAR(1), " & vbCrLf
                lstrQuerry = lstrQuerry & "MESANO       VARCHAR(7), " & vbCrLf

                ' Every Double column from VISTORIA down to ICMSIMPCIRMERSERVPOSTERIORST also
                ' appears by name in the INSERT column list built further down. Renaming or adding
                ' one here therefore means changing that list too.
                lstrQuerry = lstrQuerry & "VISTORIA                  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VISTORIA_BIF              Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VISTORIA_TRIF             Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VISTORIA_GRUPOA           Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VERIFNIVEL                Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VERIFNIVEL_BIF            Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "VERIFNIVEL_TRIF           Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "SERVTAXADO                Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "SERVTAXADO_BIF            Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "SERVTAXADO_TRIF           Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "SERVTAXADO_RN             Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "SERVTAXADO_RN_BIF         Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "SERVTAXADO_RN_TRIF        Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "SERVTAXADO_RN_GA          Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "SERVTAXADO_EM2            Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "SERVTAXADO_EM2_BIF        Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "SERVTAXADO_EM2_TRIF       Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "SERVTAXADO_EM2_A4         Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "DESLIGPROGRAMADO          Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "DESLIGPROGRAMADO_TRIF     Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "DESLIGPROGRAMADO_GRUPOA4  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "RELIGPROGRAMADA           Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "RELIGPROGRAMADA_TRIF      Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "RELIGPROGRAMADA_GRUPOA    Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "FORNECIMENTOPULSO_GRUPOA  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "CUSTOADM                  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "CUSTOADM_GRUPOA           Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ACRESCIMOMULTAATRASO      Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "JUROSATRASO               Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "CORRECAOMONETARIA         Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "SERVICOPRESTADOS          Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "DEVOLUCAOAMAIOR           Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "DEVOLUCAOCONSUMO          Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "DEVOLUCAOCOBRANCAAMAIOR   Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "DEVOLUCAOCOBRANCA2VIA              Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "DEVOLUCAOAFERICAOMEDIDOR           Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "DESCONTOIRRIGANTEAQUICULTOR        Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "DEVOLUCAOCORRECAO                  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "RESSARCIMENTODMIC                  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "RESSARCIMENTODICFIC                Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "RESSARCIMENTONIVELTENSAO                 Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "RESSARCIMENTOVIOLACAOPRAZO               Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "BONUITAIPU                               Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "BONUITAIPUDEVOLVER                       Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "MICRORESIDENCIAL                         Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "MICROINDUSTRIAL                          Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "MICROCOMERCIAL                           Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "MICRORURAL                               Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "MICROPODERPUBLICO                        Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "RECEITASISTEMADISTRIBUICAO               Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "RECEITASISTEMADISTRIBUICAOTAXA           Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "TUSDMUST                                 Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "RECEITABANDEIRA                          Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "DIFERENCA                                Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMSRESIDENCIAL                               Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMSINDUSTRIAL                                Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMSCOMERCIAL                                 Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMSRURAL                                     Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMSPODERPUBLICO                              Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMSILUMINACAOPUBLICA                         Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMSSERVICOPUBLICO                            Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMSCONSUMIDORLIVRE                           Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMSCONSUMIDORPOTENCIALMENTELIVRE             Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMSIMPCIRMERSERV                             Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMSMESPOSTERIORILUM                          Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMSMESPOSTERIORGRUPOA                        Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMSCONSUMIDORLIVREST                         Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMSCONSUMIDORPOTENCIALMENTELIVREST           Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMSIMPCIRMERSERVST                           Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "ICMSIMPCIRMERSERVPOSTERIORST                  Double, " & vbCrLf
                ' The KEY clauses add plain, non-unique indexes, so several rows may share the
                ' same CLASSE or flag value.
                lstrQuerry = lstrQuerry & "KEY `KEYFLGMEDFAT`  (`FLGMEDFAT`), " & vbCrLf
                lstrQuerry = lstrQuerry & "KEY `KEYFATURAFINAL`  (`FATURA_FINAL`),  " & vbCrLf
                lstrQuerry = lstrQuerry & "KEY `KEYFLGST`  (`FLGST`), " & vbCrLf
                lstrQuerry = lstrQuerry & "KEY `KEYCLASSE`  (`CLASSE`),  " & vbCrLf
                ' The second closing parenthesis ends the CREATE TABLE column list, so the
                ' statement is complete after this line.
                lstrQuerry = lstrQuerry & "KEY `KEYKHWCONS` (`QKWH_CONS`))" & vbCrLf


                ' The CREATE runs only once the whole text is assembled. If it throws, the item
                ' table below is not touched and the function returns False through the Catch.
                objExecAtualizaBancoDados.QUERY_NAME = lstrQuerry
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                ' The item table follows the same drop-then-create order as the summary table,
                ' using the fixed name temp_estatis_itens.
                objExecAtualizaBancoDados.QUERY_NAME = "drop table if exists temp_estatis_itens"
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                lstrQuerry = ""
                ' The item table holds rows of code, name, value, group and zone. CODIGO is
                ' indexed but not unique, so the same code may appear in several rows.
                lstrQuerry = lstrQuerry & " CREATE  TABLE temp_estatis_itens(CODIGO VARCHAR(50), " & vbCrLf
                lstrQuerry = lstrQuerry & "NOME   VARCHAR(100)," & vbCrLf
                lstrQuerry = lstrQuerry & "VALOR  Double, " & vbCrLf
                lstrQuerry = lstrQuerry & "GRUPO  Char(2)," & vbCrLf
                lstrQuerry = lstrQuerry & "ZONA   CHAR(3), " & vbCrLf
                ' Unlike the summary statement, this text has no trailing vbCrLf. Its last
                ' parenthesis closes the column list.
                lstrQuerry = lstrQuerry & "KEY `KEYCOD` (`CODIGO`))"
                objExecAtualizaBancoDados.QUERY_NAME = lstrQuerry
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                ' Reached only if all four statements ran without throwing.
                lboolRet = True

            Else
                ' No existence check is made on this path, and the prefixes are still built. A
                ' missing table only shows up when the caller runs its INSERT.
                lboolRet = True
            End If

            ' Always True when this line is reached, because both branches above set it and an
            ' exception skips straight to the Catch.
            If lboolRet = True Then
                If aboolCriarSqlIte = True Then
                    ' The column order is CODIGO, NOME, VALOR, ZONA, GRUPO, with ZONA before GRUPO
                    ' unlike the table definition. Each value tuple the caller appends must follow
                    ' this order. Example: a row for zone '001' and group '01' is written as
                    ' (code, name, value, '001', '01').
                    astrSqlIte = "INSERT INTO " & istrTabTempItens & " (CODIGO, NOME, VALOR, ZONA, GRUPO) VALUES "
                End If

                If aboolCriarSqlPri = True Then

                    ' Builds the head of a multi-row INSERT into the table named by istrTabTemp,
                    ' and the caller appends parenthesised value tuples after the trailing VALUES.
                    ' Values map by position to this column list, not to the CREATE TABLE order.
                    ' Each tuple must therefore give exactly as many values as there are names
                    ' here, in this sequence.
                    astrSqlPri = "INSERT INTO " & istrTabTemp & " (CLASSE, "

                    astrSqlPri = astrSqlPri & "QKWH_CONS, QKWH_FAT, QKWH_FAT_BAN, QKW_CONTR, QKW_FAT, "

                    astrSqlPri = astrSqlPri & "VKWH_CONS, VKWH_FAT, VKWH_FAT_BAN, VKW_FAT, VCONREAT, VDEMREAT, "

                    astrSqlPri = astrSqlPri & "QKWH_FAT_P,QKWH_FAT_I, QKWH_FAT_FP, QKWH_FAT_P_BAN, QKWH_FAT_I_BAN, QKWH_FAT_FP_BAN, QKWH_FAT_P_LIV, QKWH_FAT_FP_LIV, "
                    astrSqlPri = astrSqlPri & "QKWH_DEV_P, QKWH_DEV_FP, QKWH_UTR_P, QKWH_UTR_FP, QKW_CONTR_P, QKW_CONTR_FP, "
                    astrSqlPri = astrSqlPri & "QKW_FAT_P, QKW_FAT_FP, QKW_DIF_FAT_P, QKW_DIF_FAT_FP, QKW_FATU_P, QKW_FATU_FP, "
                    astrSqlPri = astrSqlPri & "VKWH_FAT_P, VKWH_FAT_I, VKWH_FAT_FP, VKWH_FAT_P_BAN, VKWH_FAT_I_BAN, VKWH_FAT_FP_BAN, VKWH_FAT_P_LIV, VKWH_FAT_FP_LIV, "
                    astrSqlPri = astrSqlPri & "VKWH_DEV_P, VKWH_DEV_FP, VKWH_UTR_P, VKWH_UTR_FP, VKW_FAT_P, VKW_FAT_FP, VKW_DIF_FAT_P, VKW_DIF_FAT_FP, VKW_FATU_P, VKW_FATU_FP, "
                    astrSqlPri = astrSqlPri & "VKW_DSC_PROV, VKW_DSC_REAL, VKW_DEV_CCEE, VKW_COB_CCEE,VKWH_DSC_PROV, VKWH_DSC_REAL, VKWH_DEV_CCEE, VKWH_COB_CCEE, "
                    astrSqlPri = astrSqlPri & "VCONREAT_P, VCONREAT_FP, VDEMREAT_P, VDEMREAT_FP, "

                    astrSqlPri = astrSqlPri & "QKWH_REVERSOP, QKWH_REVERSOI, QKWH_REVERSOFP, VKWH_REVERSOP, VKWH_REVERSOI, VKWH_REVERSOFP, QKWH_REVERSOP_SEFAZ, QKWH_REVERSOI_SEFAZ, QKWH_REVERSOFP_SEFAZ, VKWH_REVERSOP_SEFAZ, VKWH_REVERSOI_SEFAZ, VKWH_REVERSOFP_SEFAZ,"

                    astrSqlPri = astrSqlPri & "TIP, SLD_ARRED, ENC_FINAN, ICMS, PIS, COFINS, "
                    astrSqlPri = astrSqlPri & "ICMS_ST, PIS_ST, COFINS_ST, "
                    astrSqlPri = astrSqlPri & "BASEICMS, BASEPIS, BASECOFINS, ICMSPISCOF, ISENTOICMS, DIFERIDO, "
                    ' The list leaves out MULTA between JUROS and ENCARGO, and DEVOLUCOES between
                    ' CONVENIOS and DESCONTOS. Because the CREATE declares no defaults, those two
                    ' columns are NULL in every row inserted through this prefix.
                    astrSqlPri = astrSqlPri & "DIF_ELTRBR, JUROS, ENCARGO, MUST, TOTAL, TAXADOS, DIVERSOS, CONVENIOS, DESCONTOS, DESCONTOS_1, RETENCAO, FLGMEDFAT, FATURA_FINAL, IRRIGACAO_AQUICULTURA, "
                    astrSqlPri = astrSqlPri & "MICRO_GERACAO, MICRO_GERACAO_DISTRIBUIDA, MICRO_GERACAO_CONVENIO_SEFAZ, TARIFA_BRANCA, VKWH_REVERSO_IMPORTE, "
                    astrSqlPri = astrSqlPri & "FLGST, FASE, GRUPO, ZONA, LIVRO,CONTA, NOME, GRUPOT, SEQUENCIA, MESANO, VISTORIA, VISTORIA_BIF, VISTORIA_TRIF, VISTORIA_GRUPOA, VERIFNIVEL,  "

                    astrSqlPri = astrSqlPri & "VERIFNIVEL_BIF, VERIFNIVEL_TRIF, SERVTAXADO, SERVTAXADO_BIF, SERVTAXADO_TRIF, SERVTAXADO_RN, SERVTAXADO_RN_BIF, SERVTAXADO_RN_TRIF, SERVTAXADO_RN_GA, SERVTAXADO_EM2 ,SERVTAXADO_EM2_BIF, "
                    ' SERVTAXADO_EM2_A4 comes before SERVTAXADO_EM2_TRIF here, the reverse of the
                    ' table definition, so values must be given in this list's order.
                    astrSqlPri = astrSqlPri & "SERVTAXADO_EM2_A4, SERVTAXADO_EM2_TRIF,DESLIGPROGRAMADO, DESLIGPROGRAMADO_TRIF, DESLIGPROGRAMADO_GRUPOA4, "
                    astrSqlPri = astrSqlPri & "RELIGPROGRAMADA, RELIGPROGRAMADA_TRIF, RELIGPROGRAMADA_GRUPOA, FORNECIMENTOPULSO_GRUPOA, CUSTOADM, CUSTOADM_GRUPOA, ACRESCIMOMULTAATRASO, JUROSATRASO, "
                    astrSqlPri = astrSqlPri & "CORRECAOMONETARIA, SERVICOPRESTADOS, DEVOLUCAOAMAIOR, DEVOLUCAOCONSUMO ,DEVOLUCAOCOBRANCAAMAIOR, DEVOLUCAOCOBRANCA2VIA, DEVOLUCAOAFERICAOMEDIDOR,  "
                    astrSqlPri = astrSqlPri & "DESCONTOIRRIGANTEAQUICULTOR, DEVOLUCAOCORRECAO, RESSARCIMENTODMIC, RESSARCIMENTODICFIC, RESSARCIMENTONIVELTENSAO, RESSARCIMENTOVIOLACAOPRAZO, BONUITAIPU, BONUITAIPUDEVOLVER,  "
                    astrSqlPri = astrSqlPri & "MICRORESIDENCIAL, MICROINDUSTRIAL, MICROCOMERCIAL, MICRORURAL, MICROPODERPUBLICO, RECEITASISTEMADISTRIBUICAO, RECEITASISTEMADISTRIBUICAOTAXA, TUSDMUST, RECEITABANDEIRA, DIFERENCA, "
                    astrSqlPri = astrSqlPri & "ICMSRESIDENCIAL, ICMSINDUSTRIAL, ICMSCOMERCIAL, ICMSRURAL, ICMSPODERPUBLICO, ICMSILUMINACAOPUBLICA, ICMSSERVICOPUBLICO, ICMSCONSUMIDORLIVRE, ICMSCONSUMIDORPOTENCIALMENTELIVRE, ICMSIMPCIRMERSERV, "
                    ' The prefix ends by closing the column list, then VALUES followed by a space,
                    ' so appending the first tuple directly gives valid syntax.
                    astrSqlPri = astrSqlPri & "ICMSMESPOSTERIORILUM, ICMSMESPOSTERIORGRUPOA, ICMSCONSUMIDORLIVREST ,ICMSCONSUMIDORPOTENCIALMENTELIVREST,ICMSIMPCIRMERSERVST,ICMSIMPCIRMERSERVPOSTERIORST  )  VALUES "

                End If
            End If
            ' This is the normal exit. The Catch has no Return, so after a failure the function
            ' gives Boolean's default of False, and the ByRef strings keep whatever was assigned
            ' before the error.
            Return lboolRet
        Catch ex As Exception
            ' The error text is shown rather than rethrown, so the caller learns of the failure
            ' only through the False result.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CriaTabelas", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' When flgMedidores is set, builds a prefix of two numbers, each at least two digits, joined
    ''' by a hyphen; otherwise it returns an empty string. All inputs are local constants and
    ''' flgMedidores is set to False, so the result is always the empty string.
    ''' </summary>
    Private Function GetFiltroPrefixo() As String
        Try
            Dim lstrFiltro As String
            Dim flgMedidores As Boolean
            Dim lintCodFase As Integer
            Dim lintCodGrupo As Integer
            Dim lintCodUFMed As Integer
            lstrFiltro = ""
            ' With these values the formatted branch would give "99-00", since the "00" pattern
            ' turns 99 into "99" and 0 into "00".
            lintCodGrupo = 99
            lintCodUFMed = 0
            flgMedidores = False

            If flgMedidores = True Then
                ' Support.Format comes from the imported VB6 compatibility library and formats a
                ' number with a VB6-style pattern. The "00" pattern forces at least two digits, so
                ' 5 becomes "05".
                lstrFiltro = Support.Format(lintCodGrupo, "00") & "-" & Support.Format(lintCodUFMed, "00")
            Else
                ' This is the path actually taken, because flgMedidores was set to False just
                ' above.
                lstrFiltro = ""

            End If

            Return lstrFiltro
        Catch ex As Exception
            ' After an exception the function ends without a Return and gives Nothing rather than
            ' an empty string.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GetFiltroPrefixo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
#End Region

End Class
