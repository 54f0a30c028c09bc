' Copies meters that exist in the source medidor table of the schema named by gstrBDMMelreLia but
' not yet in the local medidores table, one INSERT per missing row. Etapa003 runs one query to
' find the missing rows and turns nulls into defaults. For each row it first passes every
' referenced lookup id with its description to the Atualiza* helpers, then builds and runs the
' INSERT. It shares the form's query objects, repositories, the dt table, the progress bar and
' lblRegEtapa(2) with the other steps of the class, and wraps any failure in a new exception.
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Class frmImportaMelreLia
    Inherits System.Windows.Forms.Form

#Region "Entidades"

#End Region

#Region "Etapas"

    ''' <summary>
    ''' Imports the new meters for this step of the form, row by row, reporting progress and a
    ''' running count on the form as it goes.
    ''' </summary>
    Private Sub Etapa003()

        Try

            Dim lngId, lngIdTransformador, lngIdFases As Integer
            Dim lngIdTipoMedidor As Integer
            Dim lngIdTipoGrandezaMedida, lngIdTipoPadraoMedicao As Integer
            Dim lngIdFabricante, lngIdDisjuntor As Integer
            Dim lngIdTensao, lngIdCorrente, lngNumeroDigitos As Integer
            Dim lngSituacao As Integer

            Dim strNumero, strDescricaoTipoMedidor, strDescricaoTransformador, strDescricaoTipoFase As String
            Dim strDescricaoTipoGrandezaMedida, strDescricaoTipoPadraoMedicao, strDescricaoFabricante, strDescricaoDisjuntor As String
            Dim strDescricaoTensao, strDescricaoCorrente, strCodigoFaseLigacao, strCodigoModelo, strDescricaoSituacao As String

            Dim dtData As Date

            ' These hold the meter constants as Double; the source values are written to SQL with
            ' a dot as the decimal separator.
            Dim sngConstKwh, sngConstKw, sngConstKvarh, sngConstKwhP, sngConstKwhFp, sngConstKwP, sngConstKwFp, sngConstKvarhP, sngConstKvarhFp As Double

            ' Refresh repaints the label immediately, so the message shows before the query and
            ' the loop, which run on the UI thread.
            Me.lblInfo.Text = " Buscando novos medidores no L.C. aguarde..."
            Me.lblInfo.Refresh()

            'CARGA DE NOVOS MEDIDORES
            Dim lsql As String = ""
            ' The SELECT aliases the source table as lc_m and pulls every column that the loop
            ' reads by name, so renaming a column here means renaming its dr(...) lookup too.
            lsql = lsql & "SELECT "
            lsql = lsql & " `lc_m`.`id`, "
            lsql = lsql & " `lc_m`.`numero`, "
            lsql = lsql & " `lc_m`.`id_tipo_medidor`, "
            lsql = lsql & " `lc_m`.`descricao_tipo_medidor`, "
            lsql = lsql & " `lc_m`.`id_transformador`, "
            lsql = lsql & " `lc_m`.`descricao_transformador`, "
            lsql = lsql & " `lc_m`.`id_tipo_fase`, "
            lsql = lsql & " `lc_m`.`descricao_tipo_fase`, "
            lsql = lsql & " `lc_m`.`id_tipo_grandeza_medida`, "
            lsql = lsql & " `lc_m`.`descricao_tipo_grandeza_medida`, "
            lsql = lsql & " `lc_m`.`id_tipo_padrao_medicao`, "
            lsql = lsql & " `lc_m`.`descricao_tipo_padrao_medicao`, "
            lsql = lsql & " `lc_m`.`id_fabricante`, "
            lsql = lsql & " `lc_m`.`descricao_fabricante`, "
            lsql = lsql & " `lc_m`.`id_disjuntor`, "
            lsql = lsql & " `lc_m`.`descricao_disjuntor`, "
            lsql = lsql & " `lc_m`.`id_tensao`, "
            lsql = lsql & " `lc_m`.`descricao_tensao`, "
            lsql = lsql & " `lc_m`.`id_corrente`, "
            lsql = lsql & " `lc_m`.`descricao_corrente`, "
            lsql = lsql & " `lc_m`.`fase_ligacao`, "
            lsql = lsql & " `lc_m`.`modelo`, "
            lsql = lsql & " `lc_m`.`data_fabricacao`, "
            lsql = lsql & " `lc_m`.`numero_digitos`, "
            lsql = lsql & " `lc_m`.`const_kwh`, "
            lsql = lsql & " `lc_m`.`const_kw`, "
            lsql = lsql & " `lc_m`.`const_kvarh`, "
            lsql = lsql & " `lc_m`.`const_kwh_p`, "
            lsql = lsql & " `lc_m`.`const_kwh_fp`, "
            lsql = lsql & " `lc_m`.`const_kw_p`, "
            lsql = lsql & " `lc_m`.`const_kw_fp`, "
            lsql = lsql & " `lc_m`.`const_kvarh_p`, "
            lsql = lsql & " `lc_m`.`const_kvarh_fp`, "
            lsql = lsql & " `lc_m`.`situacao` "
            lsql = lsql & "  FROM " & gstrBDMMelreLia & ".`medidor` `lc_m` "
            ' NOT EXISTS keeps only source ids missing from medidores, and the INSERT below stores
            ' that same id, so a rerun skips meters already copied and imports only new ones.
            lsql = lsql & " WHERE NOT EXISTS(SELECT * FROM `medidores` `fw_m` WHERE `fw_m`.`id` = `lc_m`.`id`)"

            objAtualizaBancoDados.QUERY_NAME = lsql

            ' The result goes into the shared dt field, which replaces whatever table an earlier
            ' step left there.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                ' The bar is first called with 0 and the row count, then once per inserted row
                ' with 1 and 0.
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " NOVOS MEDIDORES ")

                'LOOP DE CONSTRUÇÃO
                For Each dr As DataRow In dt.Rows

                    ' IIf evaluates both branches and returns Object; the "0" fallback string is
                    ' converted to Integer on assignment, so a null id becomes 0 and a zero id
                    ' means no lookup update and a 0 stored in the meter row.
                    lngId = IIf(IsDBNull(dr("id")) = True, "0", dr("id"))
                    strNumero = Trim(IIf(IsDBNull(dr("numero")) = True, "", dr("numero")))
                    lngIdTipoMedidor = IIf(IsDBNull(dr("id_tipo_medidor")) = True, "0", dr("id_tipo_medidor"))
                    strDescricaoTipoMedidor = Trim(IIf(IsDBNull(dr("descricao_tipo_medidor")) = True, "", dr("descricao_tipo_medidor")))
                    ' A null transformer falls back to 1, and the next line also turns a stored 0
                    ' into 1, so the transformer lookup is called and the row gets a nonzero
                    ' transformer id for any source value that is not negative.
                    lngIdTransformador = IIf(IsDBNull(dr("id_transformador")) = True, "1", dr("id_transformador"))
                    If lngIdTransformador = 0 Then lngIdTransformador = 1
                    strDescricaoTransformador = Trim(IIf(IsDBNull(dr("descricao_transformador")) = True, "", dr("descricao_transformador")))
                    lngIdFases = IIf(IsDBNull(dr("id_tipo_fase")) = True, "0", dr("id_tipo_fase"))
                    strDescricaoTipoFase = Trim(IIf(IsDBNull(dr("descricao_tipo_fase")) = True, "", dr("descricao_tipo_fase")))
                    lngIdTipoGrandezaMedida = IIf(IsDBNull(dr("id_tipo_grandeza_medida")) = True, "0", dr("id_tipo_grandeza_medida"))
                    strDescricaoTipoGrandezaMedida = Trim(IIf(IsDBNull(dr("descricao_tipo_grandeza_medida")) = True, "", dr("descricao_tipo_grandeza_medida")))
                    lngIdTipoPadraoMedicao = IIf(IsDBNull(dr("id_tipo_padrao_medicao")) = True, "0", dr("id_tipo_padrao_medicao"))
                    strDescricaoTipoPadraoMedicao = Trim(IIf(IsDBNull(dr("descricao_tipo_padrao_medicao")) = True, "", dr("descricao_tipo_padrao_medicao")))
                    lngIdFabricante = IIf(IsDBNull(dr("id_fabricante")) = True, "0", dr("id_fabricante"))
                    strDescricaoFabricante = Trim(IIf(IsDBNull(dr("descricao_fabricante")) = True, "", dr("descricao_fabricante")))
                    lngIdDisjuntor = IIf(IsDBNull(dr("id_disjuntor")) = True, "0", dr("id_disjuntor"))
                    strDescricaoDisjuntor = Trim(IIf(IsDBNull(dr("descricao_disjuntor")) = True, "", dr("descricao_disjuntor")))
                    lngIdTensao = IIf(IsDBNull(dr("id_tensao")) = True, "0", dr("id_tensao"))
                    strDescricaoTensao = Trim(IIf(IsDBNull(dr("descricao_tensao")) = True, "", dr("descricao_tensao")))
                    lngIdCorrente = IIf(IsDBNull(dr("id_corrente")) = True, "0", dr("id_corrente"))
                    strDescricaoCorrente = Trim(IIf(IsDBNull(dr("descricao_corrente")) = True, "", dr("descricao_corrente")))
                    ' Unlike the other text columns, fase_ligacao is stored as read, without Trim.
                    strCodigoFaseLigacao = IIf(IsDBNull(dr("fase_ligacao")) = True, "", dr("fase_ligacao"))
                    strCodigoModelo = Trim(IIf(IsDBNull(dr("modelo")) = True, "", dr("modelo")))
                    ' A null manufacture date becomes 1900-01-01, which later acts as the marker
                    ' for leaving the fabricacao column out of the INSERT.
                    dtData = IIf(IsDBNull(dr("data_fabricacao")) = True, "1900-01-01", dr("data_fabricacao"))
                    lngNumeroDigitos = IIf(IsDBNull(dr("numero_digitos")) = True, "0", dr("numero_digitos"))
                    ' Null constants become 0, and a 0 constant is left out of the INSERT, as is
                    ' any negative value.
                    sngConstKwh = IIf(IsDBNull(dr("const_kwh")) = True, "0", dr("const_kwh"))
                    sngConstKw = IIf(IsDBNull(dr("const_kw")) = True, "0", dr("const_kw"))
                    sngConstKvarh = IIf(IsDBNull(dr("const_kvarh")) = True, "0", dr("const_kvarh"))
                    sngConstKwhP = IIf(IsDBNull(dr("const_kwh_p")) = True, "0", dr("const_kwh_p"))
                    sngConstKwhFp = IIf(IsDBNull(dr("const_kwh_fp")) = True, "0", dr("const_kwh_fp"))
                    sngConstKwP = IIf(IsDBNull(dr("const_kw_p")) = True, "0", dr("const_kw_p"))
                    sngConstKwFp = IIf(IsDBNull(dr("const_kw_fp")) = True, "0", dr("const_kw_fp"))
                    sngConstKvarhP = IIf(IsDBNull(dr("const_kvarh_p")) = True, "0", dr("const_kvarh_p"))
                    sngConstKvarhFp = IIf(IsDBNull(dr("const_kvarh_fp")) = True, "0", dr("const_kvarh_fp"))
                    strDescricaoSituacao = Trim(IIf(IsDBNull(dr("situacao")) = True, "", dr("situacao")))

                    'SITUAÇÃO DOS MEDIDORES
                    If strDescricaoSituacao = "I" Then ' INSTALADO
                        lngSituacao = 1
                    ElseIf strDescricaoSituacao = "S" Then ' SUCATEADO
                        lngSituacao = 6
                    ElseIf strDescricaoSituacao = "R" Then ' RESERVA
                        lngSituacao = 8
                    ElseIf strDescricaoSituacao = "V" Or strDescricaoSituacao = "A" Then ' DEVOLVIDO
                        lngSituacao = 7
                    Else
                        lngSituacao = 0
                    End If

                    'ROTINAS DE CARGA MEDIDOR

                    'TIPO MEDIDOR
                    If lngIdTipoMedidor > 0 Then Call AtualizaTipoMedidor(lngIdTipoMedidor, strDescricaoTipoMedidor)

                    'TRANSFORMADOR DO MEDIDOR
                    If lngIdTransformador > 0 Then Call AtualizaTransformador(lngIdTransformador, strDescricaoTransformador)

                    'TIPO DE FASE
                    If lngIdFases > 0 Then Call AtualizaTipoFases(lngIdFases, strDescricaoTipoFase)

                    'TIPO DE GRANDEZA DE MEDIDA
                    If lngIdTipoGrandezaMedida > 0 Then
                    End If

                    'TIPO DE PADRAO DE MEDICAO
                    If lngIdTipoPadraoMedicao > 0 Then Call AtualizaTipoPadraoMedicao(lngIdTipoPadraoMedicao, strDescricaoTipoPadraoMedicao)

                    'FABRICANTES
                    If lngIdFabricante > 0 Then Call AtualizaFabricantes(lngIdFabricante, strDescricaoFabricante)

                    'DISJUNTOR
                    If lngIdDisjuntor > 0 Then Call AtualizaDisjuntor(lngIdDisjuntor, strDescricaoDisjuntor)

                    'TENSAO
                    If lngIdTensao > 0 Then Call AtualizaBobinaTensao(lngIdTensao, strDescricaoTensao)

                    'CORRENTE
                    If lngIdCorrente > 0 Then Call AtualizaBobinaCorrente(lngIdCorrente, strDescricaoCorrente)

                    'CADASTRO MEDIDOR
                    lsql = ""
                    ' The lookup helpers above run before this INSERT that stores their ids. The
                    ' statement uses the INSERT ... SET form, so each optional fragment can be
                    ' dropped on its own.
                    lsql = lsql & "id                     =  " & lngId & ","
                    ' Text values go through EscapaTextoSql before being placed between single
                    ' quotes; numeric ids are concatenated as they are.
                    lsql = lsql & "numero                 = '" & EscapaTextoSql(strNumero) & "',"
                    lsql = lsql & "idtipo_medidor         =  " & lngIdTipoMedidor & ", "
                    lsql = lsql & "idtransformador        =  " & lngIdTransformador & ", "
                    lsql = lsql & "idtipo_fases           =  " & lngIdFases & ", "
                    lsql = lsql & "idtipo_grandeza_medida =  " & lngIdTipoGrandezaMedida & ", "
                    lsql = lsql & "idtipo_padrao_medicao  =  " & lngIdTipoPadraoMedicao & ", "
                    lsql = lsql & "idfabricantes          =  " & lngIdFabricante & ", "
                    lsql = lsql & "iddisjuntor            =  " & lngIdDisjuntor & ", "
                    lsql = lsql & "idbobina_tensao        =  " & lngIdTensao & ", "
                    lsql = lsql & "idbobina_corrente      =  " & lngIdCorrente & ", "
                    lsql = lsql & "idsituacao             =  " & lngSituacao & ", "
                    lsql = lsql & "fase_ligacao           = '" & EscapaTextoSql(strCodigoFaseLigacao) & "', "
                    lsql = lsql & "modelo                 = '" & EscapaTextoSql(strCodigoModelo) & "', "
                    ' The date is only written when it differs from the 1900-01-01 fallback, and
                    ' it is formatted as yyyy-MM-dd whatever the machine's date settings are.
                    If dtData <> "01/01/1900" Then lsql = lsql & "fabricacao             = '" & VB6.Format(dtData, "yyyy-MM-dd") & "', "
                    lsql = lsql & "numero_digitos         =  " & lngNumeroDigitos & ", "
                    ' Concatenating a Double uses the current culture, so on a comma-decimal
                    ' system 1,25 becomes "1,25" and Replace turns it into 1.25 for SQL. Only
                    ' values above 0 are written.
                    If sngConstKwh > 0 Then lsql = lsql & "const_kwh              =  " & Replace(sngConstKwh, ",", ".") & ", "
                    If sngConstKw > 0 Then lsql = lsql & "const_kw               =  " & Replace(sngConstKw, ",", ".") & ", "
                    If sngConstKvarh > 0 Then lsql = lsql & "const_kvarh            =  " & Replace(sngConstKvarh, ",", ".") & ", "
                    If sngConstKwhP > 0 Then lsql = lsql & "const_kwh_p            =  " & Replace(sngConstKwhP, ",", ".") & ", "
                    If sngConstKwhFp > 0 Then lsql = lsql & "const_kwh_fp           =  " & Replace(sngConstKwhFp, ",", ".") & ", "
                    If sngConstKwP > 0 Then lsql = lsql & "const_kw_p             =  " & Replace(sngConstKwP, ",", ".") & ", "
                    If sngConstKwFp > 0 Then lsql = lsql & "const_kw_fp            =  " & Replace(sngConstKwFp, ",", ".") & ", "
                    If sngConstKvarhP > 0 Then lsql = lsql & "const_kvarh_p          =  " & Replace(sngConstKvarhP, ",", ".") & ", "
                    If sngConstKvarhFp > 0 Then lsql = lsql & "const_kvarh_fp         =  " & Replace(sngConstKvarhFp, ",", ".") & ", "
                    ' Every optional fragment ends in a comma, and idusuarios comes last with
                    ' none, so the SET list stays well formed whichever date or constant parts
                    ' were skipped.
                    lsql = lsql & "situacao               = 'Ativo', "
                    lsql = lsql & "idusuarios             =  " & ilngIdUsuarioLC & " "

                    ' The shared exec object is reused for every row, so QUERY_NAME is overwritten
                    ' before each Execute.
                    objExecAtualizaBancoDados.QUERY_NAME = "INSERT INTO `medidores` SET " & lsql

                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    ' The step counter treats non-numeric label text as 0, so a blank label shows
                    ' 1 after the first insert, then 2, and so on.
                    Me.lblRegEtapa(2).Text = VB6.Format(IIf(IsNumeric(Me.lblRegEtapa(2).Text) = True, Me.lblRegEtapa(2).Text, 0) + 1, "#0")

                    ' Called once per row, after the INSERT has run.
                    Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " NOVOS MEDIDORES ")
                Next

            End If

        Catch ex As Exception
            ' Any error is rethrown with the Err description and the routine name in the message
            ' and the original exception as the inner one, so the caller sees which step failed.
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: Etapa003" & "", ex)
        End Try

    End Sub

#End Region

End Class
