' Lets the user pick a reference month and print a report of reactive consumption, reactive demand
' and overshoot demand grouped by class. Printing runs cmdImprimir_Click, then lPrint, which reads
' the company logo, loads the notes of the chosen month, and sums chosen item values per class
' into a DataTable. lPrint also stores each finished class through lInsertReativo, then shows
' rptRelReativosDemandaUltrap in frmViewRelatorios. vstrNmArqPrint must be "CRYSTAL" before lPrint
' runs, or lPrint does nothing. Each handler catches its own errors and shows them in a message
' box.
Partial Public Class frmRelReativosDemandaUltrap
    Dim vstrNmArq As String
    ''' <summary>
    ''' Picks the output in lPrint, and only the value "CRYSTAL", set by cmdImprimir_Click, produces
    ''' anything.
    ''' </summary>
    Dim vstrNmArqPrint As String

    Private Sub frmRelReativosDemandaUltrap_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Converting through the short date string drops the time of day, so the picker starts
            ' at today's date at midnight.
            dtpMesAno.Value = Convert.ToDateTime(System.DateTime.Now.ToShortDateString)
        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " + Err.Description + " - Rotina: frmRelReativosDemandaUltrap_Load"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdImprimir_Click(sender As Object, e As EventArgs) Handles cmdImprimir.Click
        Try
            vstrNmArqPrint = "CRYSTAL"
            lPrint()

        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " + Err.Description + " - Rotina: cmdImprimir_Click"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmdFechar_Click(sender As Object, e As EventArgs) Handles cmdFechar.Click
        Try
            lClose()
        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " + Err.Description + " - Rotina: cmdFechar_Click"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lClose()
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " + Err.Description + " - Rotina: lClose"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A class closes only when CODCLAS changes from one record to the next. If bNota.Select
    ''' returns records of one class apart from each other, that class is split into several groups
    ''' and stored several times.
    ''' </summary>
    Private Sub lPrint()
        Dim report As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim relacaoempresa As Object

        Dim eReativo As New ENTIDADE.entidadeReativo
        Dim bReativo As New BLL.Repositorio.repositorioReativo
        Dim eNota As New ENTIDADE.entidadeNf
        Dim bNota As New BLL.Repositorio.repositorioNf
        Dim eEMpresa As New ENTIDADE.entidadeEmpresa
        Dim bEmpresa As New BLL.Repositorio.repositorioEmpresa
        Dim vstrClasse As String
        Dim vstrDscClasse As String
        Dim vstrClasseAtual As String
        Dim vstrDscClasseAtual As String
        Dim relacaoReativo As Object

        ' Running totals for the current class; VB starts them at zero, and each class break
        ' resets them.
        Dim vdecVlrConsReatPonta As Double
        Dim vdecVlrConsReatFPonta As Double
        Dim vdecVlrDemReatPonta As Double
        Dim vdecVlrDemReatFPonta As Double
        Dim vdecQtdDemUltrapPonta As Double
        Dim vdecQtdDemUltrapFPonta As Double
        Dim vdecVlrDemUltrapPonta As Double
        Dim vdecVlrDemUltrapFPonta As Double

        Dim vintQtdReg As Integer

        Dim dtbFatura As New DataTable
        Dim dtsFatura As DataSet
        Dim imgLogo As Byte()
        Dim vstrItens As String
        Dim vstrItem As String

        Try
            If vstrNmArqPrint = "CRYSTAL" Then
                relacaoempresa = bEmpresa.Select(eEMpresa)
                If relacaoempresa.Count <> 0 Then
                    ' If several companies come back, the logo of the last one is kept and
                    ' attached to every row.
                    For Each regEmpresa As ENTIDADE.entidadeEmpresa In relacaoempresa
                        imgLogo = regEmpresa.LOGOTIPO
                    Next regEmpresa
                End If
                ' The yyyyMM text read as an integer is the year times 100 plus the month, so
                ' month 7 gives a value ending in 07.
                eNota.MESANO_REF = CInt(Format(CDate(dtpMesAno.Value), "yyyyMM"))

                relacaoReativo = bNota.Select(eNota)
                ' With no matching notes, dtbFatura stays the column-less table made at
                ' declaration, which leads to the no-records message below.
                If relacaoReativo.Count > 0 Then
                    dtbFatura = New DataTable
                    dtbFatura.Columns.Add("NOMEMAQUINA", GetType(String))
                    dtbFatura.Columns.Add("CDCLAS", GetType(String))
                    dtbFatura.Columns.Add("DSCLAS", GetType(String))
                    dtbFatura.Columns.Add("VLR_CONSUMO_REATIVO_PONTA", GetType(String))
                    dtbFatura.Columns.Add("VLR_CONSUMO_REATIVO_FPONTA", GetType(String))
                    dtbFatura.Columns.Add("VLR_DEMANDA_REATIVO_PONTA", GetType(String))
                    dtbFatura.Columns.Add("VLR_DEMANDA_REATIVO_FPONTA", GetType(String))
                    dtbFatura.Columns.Add("QTD_DEMANDA_ULTRAP_PONTA", GetType(String))
                    dtbFatura.Columns.Add("QTD_DEMANDA_ULTRAP_FPONTA", GetType(String))
                    dtbFatura.Columns.Add("VLR_DEMANDA_ULTRAP_PONTA", GetType(String))
                    dtbFatura.Columns.Add("VLR_DEMANDA_ULTRAP_FPONTA", GetType(String))
                    dtbFatura.Columns.Add("MES_ANO", GetType(String))
                    ' The value columns are typed String, so the Double totals added below are
                    ' stored as text.
                    dtbFatura.Columns.Add("IMAGE", GetType(Byte()))
                    vintQtdReg = 0
                    For Each regReativo As ENTIDADE.entidadeNf In relacaoReativo
                        ' The first record seeds the current class, so no class break fires on it.
                        If vintQtdReg = 0 Then
                            vstrClasse = Trim(CType(IIf(IsDBNull(regReativo.CODCLAS), "0000", regReativo.CODCLAS), String))
                            vstrItem = Trim(CType(IIf(IsDBNull(regReativo.TA), "", regReativo.TA), String))
                            vstrDscClasse = BuscaDescricaoClasse(vstrClasse)
                        End If
                        ' A null CODCLAS counts as class "0000", so all such records fall into one
                        ' group.
                        vstrClasseAtual = Trim(CType(IIf(IsDBNull(regReativo.CODCLAS), "0000", regReativo.CODCLAS), String))
                        vstrItens = Trim(CType(IIf(IsDBNull(regReativo.ITENSSERV), "", regReativo.ITENSSERV), String))
                        vstrItem = Trim(CType(IIf(IsDBNull(regReativo.TA), "", regReativo.TA), String))
                        vstrDscClasseAtual = BuscaDescricaoClasse(vstrClasseAtual)
                        ' At a class break, eReativo still holds the totals written at the end of
                        ' the previous record. Setting its class to the closing one lets
                        ' lInsertReativo store that class's final totals before the accumulators
                        ' are reset.
                        If vstrClasseAtual <> vstrClasse Then
                            eReativo.NOMEMAQUINA = ""
                            eReativo.CDCLAS = vstrClasse
                            eReativo.DSCLAS = vstrDscClasse
                            ' Only the six value totals are tested, so a class whose values are
                            ' all zero is not stored even if its quantity totals are not zero.
                            If vdecVlrConsReatPonta + vdecVlrConsReatFPonta + vdecVlrDemReatPonta + vdecVlrDemReatFPonta + vdecVlrDemUltrapPonta + vdecVlrDemUltrapFPonta <> 0 Then
                                lInsertReativo(eReativo)
                            End If
                            vdecVlrConsReatPonta = 0
                            vdecVlrConsReatFPonta = 0
                            vdecVlrDemReatPonta = 0
                            vdecVlrDemReatFPonta = 0
                            vdecQtdDemUltrapPonta = 0
                            vdecQtdDemUltrapFPonta = 0
                            vdecVlrDemUltrapPonta = 0
                            vdecVlrDemUltrapFPonta = 0
                            vstrClasse = vstrClasseAtual
                            vstrDscClasse = vstrDscClasseAtual
                        End If
                        ' Each total adds the values that BuscaVlrItem returns from the record's
                        ' ITENSSERV text for one or two fixed item codes.
                        vdecVlrConsReatPonta += BuscaVlrItem(vstrItens, "0302020013")
                        vdecVlrConsReatFPonta = vdecVlrConsReatFPonta + BuscaVlrItem(vstrItens, "0302020014") + BuscaVlrItem(vstrItens, "0302020012")
                        vdecVlrDemReatPonta += BuscaVlrItem(vstrItens, "0302020027")
                        vdecVlrDemReatFPonta = vdecVlrDemReatFPonta + BuscaVlrItem(vstrItens, "0302020028") + BuscaVlrItem(vstrItens, "0302020031")
                        vdecQtdDemUltrapPonta += BuscaVlrItem(vstrItens, "0302010022")
                        vdecVlrDemUltrapPonta += BuscaVlrItem(vstrItens, "0302020022")
                        vdecQtdDemUltrapFPonta = vdecQtdDemUltrapFPonta + BuscaVlrItem(vstrItens, "0302010026") + BuscaVlrItem(vstrItens, "0302010018")
                        vdecVlrDemUltrapFPonta = vdecVlrDemUltrapFPonta + BuscaVlrItem(vstrItens, "0302020026") + BuscaVlrItem(vstrItens, "0302020018")

                        eReativo.NOMEMAQUINA = ""
                        eReativo.CDCLAS = vstrClasseAtual
                        ' After a break, vstrDscClasse already holds the new class's description,
                        ' so it matches vstrClasseAtual.
                        eReativo.DSCLAS = vstrDscClasse
                        eReativo.VLR_CONSUMO_REATIVO_PONTA = vdecVlrConsReatPonta
                        eReativo.VLR_CONSUMO_REATIVO_FPONTA = vdecVlrConsReatFPonta
                        eReativo.VLR_DEMANDA_REATIVO_PONTA = vdecVlrDemReatPonta
                        eReativo.VLR_DEMANDA_REATIVO_FPONTA = vdecVlrDemReatFPonta
                        eReativo.QTD_DEMANDA_ULTRAP_PONTA = vdecQtdDemUltrapPonta
                        eReativo.QTD_DEMANDA_ULTRAP_FPONTA = vdecQtdDemUltrapFPonta
                        eReativo.VLR_DEMANDA_ULTRAP_PONTA = vdecVlrDemUltrapPonta
                        eReativo.VLR_DEMANDA_ULTRAP_FPONTA = vdecVlrDemUltrapFPonta

                        ' One row is added for each record, carrying the running totals so far,
                        ' not one row per class. For example, class A records worth 10 and 5, then
                        ' a class B record worth 7, give rows of 10, 15 and 7, and the stored
                        ' total for A is 15.
                        dtbFatura.Rows.Add(Trim(CType(IIf(IsDBNull(eReativo.NOMEMAQUINA), "", eReativo.NOMEMAQUINA), String)),
                                           Trim(CType(IIf(IsDBNull(eReativo.CDCLAS), "", eReativo.CDCLAS.ToString), String)),
                                           Trim(CType(IIf(IsDBNull(eReativo.DSCLAS), "", eReativo.DSCLAS.ToString), String)),
                                           vdecVlrConsReatPonta, vdecVlrConsReatFPonta, vdecVlrDemReatPonta, vdecVlrDemReatFPonta,
                                           vdecQtdDemUltrapPonta, vdecQtdDemUltrapFPonta,
                                           vdecVlrDemUltrapPonta, vdecVlrDemUltrapFPonta,
                                           Format(CDate(dtpMesAno.Value), "MM/yyyy"), imgLogo)
                        vintQtdReg += 1
                    Next regReativo
                    ' The last class is saved once every record is read. Earlier classes are saved
                    ' at the class break.
                    If vdecVlrConsReatPonta + vdecVlrConsReatFPonta + vdecVlrDemReatPonta + vdecVlrDemReatFPonta + vdecVlrDemUltrapPonta + vdecVlrDemUltrapFPonta <> 0 Then
                        lInsertReativo(eReativo)
                    End If
                End If

                dtsFatura = New DataSet
                dtsFatura.Tables.Add(dtbFatura)
                ' Gives the table the fixed name under which the report receives its data.
                dtsFatura.Tables(0).TableName = "REL_REATIVOS_DEMANDA_ULTRAPASSAGEM"

                ' Zero rows covers both an empty note list and notes that produced no rows.
                If dtsFatura.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    report = New rptRelReativosDemandaUltrap

                    report.SetDataSource(dtsFatura)
                    ' frmViewRelatorios is used through its default instance, and ShowDialog
                    ' blocks until the viewer is closed.
                    frmViewRelatorios.rpt = report
                    frmViewRelatorios.CRViewer.Zoom(100)
                    frmViewRelatorios.Text = "Relatório dos reativos e demanda de ultrapassagem"
                    frmViewRelatorios.ShowDialog()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " + Err.Description + " - Rotina: lprint"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Stores one class total through its own repository instance. On failure it shows the error
    ''' and returns False, which lPrint does not check, so printing goes on.
    ''' </summary>
    Private Function lInsertReativo(ByRef objReativo As ENTIDADE.entidadeReativo) As Boolean
        Dim objRepReativo As New BLL.Repositorio.repositorioReativo
        Try
            objRepReativo.Insert(objReativo)
            lInsertReativo = True
        Catch ex As Exception
            MessageBox.Show(("Ocorreu o Erro: " + Err.Description + " - Rotina: lInsertReativo"), "Aviso de Erro",
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            lInsertReativo = False
        End Try
    End Function
End Class
