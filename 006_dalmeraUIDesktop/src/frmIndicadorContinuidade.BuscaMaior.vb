' Reads continuity-indicator figures through the BLL repositories for this form. Totaliza_Urbanos
' takes the group "B", region "U" indicator row for the month/year values in txtMesAnoFat and
' txtMesAnoInd, then divides the RDIC and RFIC totals by VCM. The Busca*_Maior functions all
' follow one pattern: fill a query entity keyed by ID, setting period flags where needed, run a
' repository select, and copy one column of the returned rows into the ByRef argument, which is
' also the return value. The variants ending in 2 do the same with the entidadeICDicficdmic2
' entity and repository and their own select methods.
Partial Friend Class frmIndicadorContinuidade
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the three ByRef outputs from the matching indicator rows; if no row matches, they keep
    ''' whatever values the caller passed in.
    ''' </summary>
    Private Sub Totaliza_Urbanos(ByRef pdbl_qtd As Double, ByRef pdbl_dic As Double, ByRef pdbl_fic As Double)

        Dim dblDICtot As Double
        Dim dblFICtot As Double

        Dim indica As New ENTIDADE.entidadeIndicador
        Dim repIndica As New BLL.Repositorio.repositorioIndicador

        Try

            indica.MESANO = txtMesAnoFat.Text
            indica.GRUPO = "B"
            indica.REGIAO = "U"
            indica.MESANOREF = txtMesAnoInd.Text

            Dim Lista_1 = repIndica.Select_1(indica)

            If Lista_1.Count > 0 Then

                ' Each pass overwrites all three outputs, so when several rows come back only the
                ' last one counts.
                For Each Item As ENTIDADE.entidadeIndicador In Lista_1

                    ' IIf maps a database null to 0 before assignment; IIf evaluates both of its
                    ' branches.
                    pdbl_qtd = IIf(IsDBNull(Item.VCM) = True, 0, Item.VCM)
                    dblDICtot = IIf(IsDBNull(Item.RDIC) = True, 0, Item.RDIC)
                    dblFICtot = IIf(IsDBNull(Item.RFIC) = True, 0, Item.RFIC)

                    ' The average per VCM unit, rounded to 2 places by Arredondar; for example
                    ' RDIC 1250 and VCM 400 give 3.125 before rounding.
                    pdbl_dic = Arredondar(dblDICtot / pdbl_qtd, 2)

                    pdbl_fic = Arredondar(dblFICtot / pdbl_qtd, 2)

                Next

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Looks up a DIC value for table ID alngTabInd and the period in astrTipo, stores it in
    ''' ldblMetaDic and returns it; with no declared return type the result is an Object.
    ''' </summary>
    Private Function BuscaDic_Maior(ByVal alngTabInd As Long, ByRef ldblMetaDic As Double, ByVal astrTipo As String)
        Dim lstrNome As String

        Dim Conta As New ENTIDADE.entidadeICDicficdmic
        Dim Metas As New BLL.Repositorio.repositorioICDicficdmic

        Try
            ' "A" gives "dic_anual", "T" gives "dic_trimestral", and any other value, including an
            ' empty one, gives "dic_mensal".
            lstrNome = "dic_" & IIf(astrTipo = "A", "anual", IIf(astrTipo = "T", "trimestral", "mensal"))

            Conta.ID = alngTabInd

            ' lstrNome can only be one of the three names built above, so one branch always runs
            ' and exactly one period flag ends up as 1.
            If (lstrNome.ToUpper = "DIC_ANUAL") Then

                Conta.DIC_ANUAL = 1
                Conta.DIC_MENSAL = 0
                Conta.DIC_TRIMESTRAL = 0

            ElseIf (lstrNome.ToUpper = "DIC_TRIMESTRAL") Then

                Conta.DIC_ANUAL = 0
                Conta.DIC_MENSAL = 0
                Conta.DIC_TRIMESTRAL = 1

            ElseIf (lstrNome.ToUpper = "DIC_MENSAL") Then

                Conta.DIC_ANUAL = 0
                Conta.DIC_MENSAL = 1
                Conta.DIC_TRIMESTRAL = 0

            End If

            Dim Lista = Metas.SelectMax_1(Conta)

            If Lista.Count > 0 Then

                For Each item As ENTIDADE.entidadeICDicficdmic In Lista

                    ' Whatever period flag was set, the value is read from DIC_MENSAL of the
                    ' returned rows, and the last row wins.
                    ldblMetaDic = Convert.ToDouble(IIf(IsDBNull(item.DIC_MENSAL) = True, 0, item.DIC_MENSAL))

                Next

            End If

            ' If SelectMax_1 returned no rows, this is simply the value the caller passed in.
            Return ldblMetaDic

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Same lookup as BuscaDic_Maior but through entidadeICDicficdmic2 and Select_2.
    ''' </summary>
    Private Function BuscaDic_Maior2(ByVal alngTabInd As Long, ByRef ldblMetaDic As Double, ByVal astrTipo As String)
        Dim lstrNome As String

        Dim Conta As New ENTIDADE.entidadeICDicficdmic2
        Dim Metas As New BLL.Repositorio.repositorioICDicficdmic2

        Try
            lstrNome = "dic_" & IIf(astrTipo = "A", "anual", IIf(astrTipo = "T", "trimestral", "mensal"))

            Conta.ID = alngTabInd

            If (lstrNome.ToUpper = "DIC_ANUAL") Then

                Conta.DIC_ANUAL = 1
                Conta.DIC_MENSAL = 0
                Conta.DIC_TRIMESTRAL = 0

            ElseIf (lstrNome.ToUpper = "DIC_TRIMESTRAL") Then

                Conta.DIC_ANUAL = 0
                Conta.DIC_MENSAL = 0
                Conta.DIC_TRIMESTRAL = 1

            ElseIf (lstrNome.ToUpper = "DIC_MENSAL") Then

                Conta.DIC_ANUAL = 0
                Conta.DIC_MENSAL = 1
                Conta.DIC_TRIMESTRAL = 0

            End If

            Dim Lista = Metas.Select_2(Conta)

            If Lista.Count > 0 Then

                For Each item As ENTIDADE.entidadeICDicficdmic2 In Lista

                    ldblMetaDic = Convert.ToDouble(IIf(IsDBNull(item.DIC_MENSAL) = True, 0, item.DIC_MENSAL))

                Next

            End If

            Return ldblMetaDic

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' FIC counterpart of BuscaDic_Maior: same period mapping on the FIC flags, queried with
    ''' SelectMax_2.
    ''' </summary>
    Private Function BuscaFic_Maior(ByVal alngTabInd As Long, ByRef ldblMetaFic As Double, ByVal astrTipo As String)
        Dim lstrNome As String

        Dim Conta As New ENTIDADE.entidadeICDicficdmic
        Dim Metas As New BLL.Repositorio.repositorioICDicficdmic

        Try

            ' Same mapping as for DIC: "A" is annual, "T" is quarterly, anything else is monthly.
            lstrNome = "fic_" & IIf(astrTipo = "A", "anual", IIf(astrTipo = "T", "trimestral", "mensal"))

            Conta.ID = alngTabInd

            If (lstrNome.ToUpper = "FIC_ANUAL") Then

                Conta.FIC_ANUAL = 1
                Conta.FIC_MENSAL = 0
                Conta.FIC_TRIMESTRAL = 0

            ElseIf (lstrNome.ToUpper = "FIC_TRIMESTRAL") Then

                Conta.FIC_ANUAL = 0
                Conta.FIC_MENSAL = 0
                Conta.FIC_TRIMESTRAL = 1

            ElseIf (lstrNome.ToUpper = "FIC_MENSAL") Then

                Conta.FIC_ANUAL = 0
                Conta.FIC_MENSAL = 1
                Conta.FIC_TRIMESTRAL = 0

            End If

            Dim Lista = Metas.SelectMax_2(Conta)

            If Lista.Count > 0 Then

                For Each item As ENTIDADE.entidadeICDicficdmic In Lista

                    ' The value comes from FIC_MENSAL regardless of the chosen period, last row
                    ' wins, and null becomes 0.
                    ldblMetaFic = Convert.ToDouble(IIf(IsDBNull(item.FIC_MENSAL) = True, 0, item.FIC_MENSAL))

                Next

            End If

            Return ldblMetaFic

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' FIC lookup through entidadeICDicficdmic2, queried with Select_3.
    ''' </summary>
    Private Function BuscaFic_Maior2(ByVal alngTabInd As Long, ByRef ldblMetaFic As Double, ByVal astrTipo As String)
        Dim lstrNome As String

        Dim Conta As New ENTIDADE.entidadeICDicficdmic2
        Dim Metas As New BLL.Repositorio.repositorioICDicficdmic2

        Try

            lstrNome = "fic_" & IIf(astrTipo = "A", "anual", IIf(astrTipo = "T", "trimestral", "mensal"))

            Conta.ID = alngTabInd

            If (lstrNome.ToUpper = "FIC_ANUAL") Then

                Conta.FIC_ANUAL = 1
                Conta.FIC_MENSAL = 0
                Conta.FIC_TRIMESTRAL = 0

            ElseIf (lstrNome.ToUpper = "FIC_TRIMESTRAL") Then

                Conta.FIC_ANUAL = 0
                Conta.FIC_MENSAL = 0
                Conta.FIC_TRIMESTRAL = 1

            ElseIf (lstrNome.ToUpper = "FIC_MENSAL") Then

                Conta.FIC_ANUAL = 0
                Conta.FIC_MENSAL = 1
                Conta.FIC_TRIMESTRAL = 0

            End If

            Dim Lista = Metas.Select_3(Conta)

            If Lista.Count > 0 Then

                For Each item As ENTIDADE.entidadeICDicficdmic2 In Lista

                    ldblMetaFic = Convert.ToDouble(IIf(IsDBNull(item.FIC_MENSAL) = True, 0, item.FIC_MENSAL))

                Next

            End If

            Return ldblMetaFic

        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Looks up the DMIC value for table ID alngTabInd; astrTipo does not affect the query, which
    ''' is filtered by ID alone through SelectMax.
    ''' </summary>
    Private Function BuscaDmic_Maior(ByVal alngTabInd As Long, ByRef ldblMetaDMic As Double, ByVal astrTipo As String)
        Dim lstrNome As String

        Dim Conta As New ENTIDADE.entidadeICDicficdmic
        Dim Metas As New BLL.Repositorio.repositorioICDicficdmic

        Try

            lstrNome = "dmic_mensal"

            Conta.ID = alngTabInd

            Dim Lista = Metas.SelectMax(Conta)

            If Lista.Count > 0 Then

                For Each item As ENTIDADE.entidadeICDicficdmic In Lista

                    ' The last returned row's DMIC_MENSAL, with null turned into 0, replaces the
                    ' caller's value.
                    ldblMetaDMic = Convert.ToDouble(IIf(IsDBNull(item.DMIC_MENSAL) = True, 0, item.DMIC_MENSAL))

                Next

            End If

            Return ldblMetaDMic

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' DMIC lookup through entidadeICDicficdmic2 and Select_4; like BuscaDmic_Maior, only the ID is
    ''' set on the query entity.
    ''' </summary>
    Private Function BuscaDmic_Maior2(ByVal alngTabInd As Long, ByRef ldblMetaDMic As Double, ByVal astrTipo As String)
        Dim lstrNome As String

        Dim Conta As New ENTIDADE.entidadeICDicficdmic2
        Dim Metas As New BLL.Repositorio.repositorioICDicficdmic2

        Try

            lstrNome = "dmic_mensal"

            Conta.ID = alngTabInd

            Dim Lista = Metas.Select_4(Conta)

            If Lista.Count > 0 Then

                For Each item As ENTIDADE.entidadeICDicficdmic2 In Lista

                    ' If Select_4 returns no rows, ldblMetaDMic keeps its incoming value, and that
                    ' value is returned.
                    ldblMetaDMic = Convert.ToDouble(IIf(IsDBNull(item.DMIC_MENSAL) = True, 0, item.DMIC_MENSAL))

                Next

            End If

            Return ldblMetaDMic

        Catch ex As Exception

        End Try

    End Function

End Class
