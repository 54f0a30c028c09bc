Imports BLL
Imports Ini
Imports System.Data.OleDb
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports Microsoft.VisualBasic.Compatibility

Imports dalmera.BLL.Ocorrencias
Imports dalmera.Util.Coordenada
Imports dalmera.BLL.ConsumoMedio

Partial Friend Class frmLeituraManual
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While this flag is True, the grid click, cell and key handlers below do nothing.
    ''' </summary>
    Dim iblnCarga As Boolean
    ''' <summary>
    ''' Grid row recorded when a panel is opened from mfgLeitura. The occurrence combo writes
    ''' back to this stored row, not to whatever row is current in the grid at that moment.
    ''' </summary>
    Dim ilngLinha As Integer

    '-------------------------------------------------------------------------------------------
    ' DESCRICAO:     Trata o evento de quando o usuario pressiona uma tecla quando o campo tem o
    '                foco que é o token que verifica o codigo ASCII da tecla. Neste caso a tecla
    '                ENTER que verifica se existe algum campo para mudar o foco
    ' DATA CRIACAO:  16/12/2003
    '-------------------------------------------------------------------------------------------
    Private Sub chkDesligados_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles chkDesligados.KeyPress
        ' The key is turned into a VB6-style ASCII code so it can be passed to TabEnter.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            '-----------------------------------------------------------------------------------
            ' DESCRICAO:   Condicao para verificar se a tecla apertada pelo usuario eh a tecla
            '              ENTER, que significa a mudanca de campo focado
            ' DATA CRIACAO:  16/12/2003
            '-----------------------------------------------------------------------------------
            If KeyAscii = 13 Then
                '-------------------------------------------------------------------------------
                ' DESCRICAO:   Chamada do procedimento que verifica qual é o proximo campo
                '              a ficar focado (componente Tab_Enter.VB)
                ' DATA CRIACAO:  16/12/2003
                '-------------------------------------------------------------------------------
                Call TabEnter(KeyAscii, eventArgs)
            End If
            ' Writing KeyAscii back carries any change made to it before this point into the
            ' event. A value of 0 marks the key as handled, so the control never sees it.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excptError As Exception
            '-------------------------------------------------------------------------------
            ' DESCRICAO:   Mensagem de alerta para o usuario em caso de algum erro que nao
            '              foi tratado pela programacao existente
            ' DATA CRIACAO:  16/12/2003
            '-------------------------------------------------------------------------------
            MessageBox.Show("Ocorreu um Erro Inesperado. " & "Favor, Contate o Administrador " & "do Sistema ou a Equipe de " & "Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    ' DESCRICAO:     Trata o evento de quando o usuario pressiona uma tecla quando o campo tem o
    '                foco que é o token que verifica o codigo ASCII da tecla. Neste caso a tecla
    '                ENTER que verifica se existe algum campo para mudar o foco
    ' DATA CRIACAO:  16/12/2003
    '-------------------------------------------------------------------------------------------
    Private Sub chkInativos_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles chkInativos.KeyPress
        ' Same Enter handling as chkDesligados_KeyPress.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            '-----------------------------------------------------------------------------------
            ' DESCRICAO:   Condicao para verificar se a tecla apertada pelo usuario eh a tecla
            '              ENTER, que significa a mudanca de campo focado
            ' DATA CRIACAO:  16/12/2003
            '-----------------------------------------------------------------------------------
            If KeyAscii = 13 Then
                '-------------------------------------------------------------------------------
                ' DESCRICAO:   Chamada do procedimento que verifica qual é o proximo campo
                '              a ficar focado (componente Tab_Enter.VB)
                ' DATA CRIACAO:  16/12/2003
                '-------------------------------------------------------------------------------
                Call TabEnter(KeyAscii, eventArgs)
            End If
            ' Write-back and swallow-on-zero as in chkDesligados_KeyPress.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excptError As Exception
            '-------------------------------------------------------------------------------
            ' DESCRICAO:   Mensagem de alerta para o usuario em caso de algum erro que nao
            '              foi tratado pela programacao existente
            ' DATA CRIACAO:  16/12/2003
            '-------------------------------------------------------------------------------
            MessageBox.Show("Ocorreu um Erro Inesperado. " & "Favor, Contate o Administrador " & "do Sistema ou a Equipe de " & "Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    ' DESCRICAO:     Trata o evento de quando o usuario pressiona uma tecla quando o campo tem o
    '                foco que é o token que verifica o codigo ASCII da tecla. Neste caso a tecla
    '                ENTER que verifica se existe algum campo para mudar o foco
    ' DATA CRIACAO:  16/12/2003
    '-------------------------------------------------------------------------------------------
    Private Sub cmbDiaVenc_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles cmbDiaVenc.KeyPress
        ' Same Enter handling as chkDesligados_KeyPress.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            '-----------------------------------------------------------------------------------
            ' DESCRICAO:   Condicao para verificar se a tecla apertada pelo usuario eh a tecla
            '              ENTER, que significa a mudanca de campo focado
            ' DATA CRIACAO:  16/12/2003
            '-----------------------------------------------------------------------------------
            If KeyAscii = 13 Then
                '-------------------------------------------------------------------------------
                ' DESCRICAO:   Chamada do procedimento que verifica qual é o proximo campo
                '              a ficar focado (componente Tab_Enter.VB)
                ' DATA CRIACAO:  16/12/2003
                '-------------------------------------------------------------------------------
                Call TabEnter(KeyAscii, eventArgs)
            End If
            ' Write-back and swallow-on-zero as in chkDesligados_KeyPress.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excptError As Exception
            '-------------------------------------------------------------------------------
            ' DESCRICAO:   Mensagem de alerta para o usuario em caso de algum erro que nao
            '              foi tratado pela programacao existente
            ' DATA CRIACAO:  16/12/2003
            '-------------------------------------------------------------------------------
            MessageBox.Show("Ocorreu um Erro Inesperado. " & "Favor, Contate o Administrador " & "do Sistema ou a Equipe de " & "Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    ' DESCRICAO:     Trata o evento de quando o usuario pressiona uma tecla quando o campo tem o
    '                foco que é o token que verifica o codigo ASCII da tecla. Neste caso a tecla
    '                ENTER que verifica se existe algum campo para mudar o foco
    ' DATA CRIACAO:  16/12/2003
    '-------------------------------------------------------------------------------------------
    Private Sub cmbRota_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles cmbRota.KeyPress
        ' Same Enter handling as chkDesligados_KeyPress.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            '-----------------------------------------------------------------------------------
            ' DESCRICAO:   Condicao para verificar se a tecla apertada pelo usuario eh a tecla
            '              ENTER, que significa a mudanca de campo focado
            ' DATA CRIACAO:  16/12/2003
            '-----------------------------------------------------------------------------------
            If KeyAscii = 13 Then
                '-------------------------------------------------------------------------------
                ' DESCRICAO:   Chamada do procedimento que verifica qual é o proximo campo
                '              a ficar focado (componente Tab_Enter.VB)
                ' DATA CRIACAO:  16/12/2003
                '-------------------------------------------------------------------------------
                Call TabEnter(KeyAscii, eventArgs)
            End If
            ' Write-back and swallow-on-zero as in chkDesligados_KeyPress.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excptError As Exception
            '-------------------------------------------------------------------------------
            ' DESCRICAO:   Mensagem de alerta para o usuario em caso de algum erro que nao
            '              foi tratado pela programacao existente
            ' DATA CRIACAO:  16/12/2003
            '-------------------------------------------------------------------------------
            MessageBox.Show("Ocorreu um Erro Inesperado. " & "Favor, Contate o Administrador " & "do Sistema ou a Equipe de " & "Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    ' DESCRICAO:     Trata o evento de quando o usuario pressiona uma tecla quando o campo tem o
    '                foco que é o token que verifica o codigo ASCII da tecla. Neste caso a tecla
    '                ENTER que verifica se existe algum campo para mudar o foco
    ' DATA CRIACAO:  16/12/2003
    '-------------------------------------------------------------------------------------------
    Private Sub cmbRotaFim_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles cmbRotaFim.KeyPress
        ' Same Enter handling as chkDesligados_KeyPress.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            '-----------------------------------------------------------------------------------
            ' DESCRICAO:   Condicao para verificar se a tecla apertada pelo usuario eh a tecla
            '              ENTER, que significa a mudanca de campo focado
            ' DATA CRIACAO:  16/12/2003
            '-----------------------------------------------------------------------------------
            If KeyAscii = 13 Then
                '-------------------------------------------------------------------------------
                ' DESCRICAO:   Chamada do procedimento que verifica qual é o proximo campo
                '              a ficar focado (componente Tab_Enter.VB)
                ' DATA CRIACAO:  16/12/2003
                '-------------------------------------------------------------------------------
                Call TabEnter(KeyAscii, eventArgs)
            End If
            ' Write-back and swallow-on-zero as in chkDesligados_KeyPress.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excptError As Exception
            '-------------------------------------------------------------------------------
            ' DESCRICAO:   Mensagem de alerta para o usuario em caso de algum erro que nao
            '              foi tratado pela programacao existente
            ' DATA CRIACAO:  16/12/2003
            '-------------------------------------------------------------------------------
            MessageBox.Show("Ocorreu um Erro Inesperado. " & "Favor, Contate o Administrador " & "do Sistema ou a Equipe de " & "Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    ' DESCRICAO:     Trata o evento de quando o usuario pressiona uma tecla quando o campo tem o
    '                foco que é o token que verifica o codigo ASCII da tecla. Neste caso a tecla
    '                ENTER que verifica se existe algum campo para mudar o foco
    ' DATA CRIACAO:  16/12/2003
    '-------------------------------------------------------------------------------------------
    Private Sub cmbRotaIni_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles cmbRotaIni.KeyPress
        ' Same Enter handling as chkDesligados_KeyPress.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            '-----------------------------------------------------------------------------------
            ' DESCRICAO:   Condicao para verificar se a tecla apertada pelo usuario eh a tecla
            '              ENTER, que significa a mudanca de campo focado
            ' DATA CRIACAO:  16/12/2003
            '-----------------------------------------------------------------------------------
            If KeyAscii = 13 Then
                '-------------------------------------------------------------------------------
                ' DESCRICAO:   Chamada do procedimento que verifica qual é o proximo campo
                '              a ficar focado (componente Tab_Enter.VB)
                ' DATA CRIACAO:  16/12/2003
                '-------------------------------------------------------------------------------
                Call TabEnter(KeyAscii, eventArgs)
            End If
            ' Write-back and swallow-on-zero as in chkDesligados_KeyPress.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excptError As Exception
            '-------------------------------------------------------------------------------
            ' DESCRICAO:   Mensagem de alerta para o usuario em caso de algum erro que nao
            '              foi tratado pela programacao existente
            ' DATA CRIACAO:  16/12/2003
            '-------------------------------------------------------------------------------
            MessageBox.Show("Ocorreu um Erro Inesperado. " & "Favor, Contate o Administrador " & "do Sistema ou a Equipe de " & "Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    ' DESCRICAO:     Trata o evento de quando o usuario pressiona uma tecla quando o campo tem o
    '                foco que é o token que verifica o codigo ASCII da tecla. Neste caso a tecla
    '                ENTER que verifica se existe algum campo para mudar o foco
    ' DATA CRIACAO:  16/12/2003
    '-------------------------------------------------------------------------------------------
    Private Sub cmbOcorrencia_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles cmbOcorrencia.KeyPress
        ' Any key closes the occurrence panel and returns focus to the grid. Only Enter writes
        ' the chosen occurrence into the stored row.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            ' Flag read from the media column of ocorrencias. Value 1 substitutes the average,
            ' value 0 keeps the typed reading and marks the cell green.
            Dim sngCodigoMedia As Short
            ' The lookup runs on every key press, before the Enter test. The selected code
            ' must therefore have a row in ocorrencias, code 0 included. CShort turns a
            ' Nothing SelectedValue into 0 and throws on non-numeric text.
            objBancoDados.QUERY_NAME = " SELECT `media`" & " FROM `ocorrencias`" & " WHERE `cod` = " & CShort(cmbOcorrencia.SelectedValue)
            Dim rec As Object = repBancoDados.Consultar2(objBancoDados)
            ' An empty result makes Rows(0) throw, and a null media fails the conversion to
            ' Short. Either way the catch runs before the panel is hidden, so the panel stays
            ' open.
            sngCodigoMedia = rec.Rows(0)(0)
            With mfgLeitura
                '--------------------------------------------------------------
                'SE O USUARIO TIVER PRESSIONADO ENTER
                '--------------------------------------------------------------
                If KeyAscii = 13 Then
                    ' Code 0 clears the occurrence: flag and code are zeroed, the text is
                    ' blanked, and column 9 is reset to the value in column 8. Column 11 and
                    ' its colour are left as they were.
                    If cmbOcorrencia.SelectedValue = 0 Then
                        .TextMatrix(ilngLinha, 16) = 0
                        .TextMatrix(ilngLinha, 17) = 0
                        .TextMatrix(ilngLinha, 18) = ""
                        ' The current reading is set equal to the previous reading stored in
                        ' column 8.
                        .TextMatrix(ilngLinha, 9) = .TextMatrix(ilngLinha, 8)
                    Else
                        ' Column 16 keeps the media flag of the chosen code. For flags other
                        ' than 0 or 1, only columns 16 to 18 are written, with no colour and
                        ' no reading change.
                        .TextMatrix(ilngLinha, 16) = sngCodigoMedia
                        '--------------------------------------------------------------
                        'ARMAZENADO O CODIGO DA OCORRENCIA NO GRID
                        '--------------------------------------------------------------
                        .TextMatrix(ilngLinha, 17) = cmbOcorrencia.SelectedValue
                        '--------------------------------------------------------------
                        'ARMAZENADO O TEXTO DA OCORRENCIA NO GRID
                        '--------------------------------------------------------------
                        .TextMatrix(ilngLinha, 18) = cmbOcorrencia.Text
                        ' The average replaces the typed reading. Column 9 becomes column 8
                        ' plus the average from mfgConsumos. Example: previous reading 1200
                        ' and an average of 150 give a current reading of 1350.
                        If sngCodigoMedia = 1 Then
                            '--------------------------------------------------------------
                            'CALCULADO E ARMAZENADO AS INFORMACOES PARA CONSUMO MEDIO
                            '--------------------------------------------------------------
                            .TextMatrix(ilngLinha, 9) = Val(.TextMatrix(ilngLinha, 8)) + Arredondar(mfgConsumos.TextMatrix(1, 14), 0)
                            ' Column 11 is recomputed from columns 8, 9, 12, the flag in 16,
                            ' column 10 and the same average, in that argument order. Val
                            ' turns blank or non-numeric cells into 0.
                            .TextMatrix(ilngLinha, 11) = CalcConsumoLido(Val(.TextMatrix(ilngLinha, 8)), Val(.TextMatrix(ilngLinha, 9)), Val(.TextMatrix(ilngLinha, 12)), CShort(Val(.TextMatrix(ilngLinha, 16))), Val(.TextMatrix(ilngLinha, 10)), Arredondar(mfgConsumos.TextMatrix(1, 14), 0))
                            ' CellBackColor acts on the grid's current Row and Col, so both
                            ' are moved to the consumption cell first.
                            .Row = ilngLinha
                            .Col = 11
                            ' OLE colour 255 is red. It marks a consumption taken from the
                            ' average.
                            .CellBackColor = ColorTranslator.FromOle(255)
                        ElseIf sngCodigoMedia = 0 Then
                            .TextMatrix(ilngLinha, 16) = 0
                            .TextMatrix(ilngLinha, 17) = cmbOcorrencia.SelectedValue
                            .TextMatrix(ilngLinha, 18) = cmbOcorrencia.Text
                            .Row = ilngLinha
                            .Col = 11
                            ' OLE colour 65280 is green. It marks an occurrence that keeps the
                            ' typed reading.
                            .CellBackColor = ColorTranslator.FromOle(65280)
                        End If
                    End If
                    ' Labels are refreshed only after an Enter, once the grid cells are
                    ' written.
                    Call AtualizaLabels()
                End If
                '--------------------------------------------------------------
                'OCULTAR O FORMULARIO
                '--------------------------------------------------------------
                With fmeOcorrencias
                    ' This runs for any key, so Escape or a letter closes the panel without
                    ' recording anything.
                    .Visible = False
                    .Enabled = False
                End With
                '--------------------------------------------------------------
                'FOCAR NO MFLEITURA
                '--------------------------------------------------------------
                .Focus()
                ' After focus returns, the cursor is put on column 9 of the stored row, so the
                ' next entry goes to the current reading.
                .Row = ilngLinha
                .Col = 9
            End With
            ' Same write-back and swallow-on-zero as the other KeyPress handlers.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excptError As Exception
            '-------------------------------------------------------------------------------
            ' DESCRICAO:   Mensagem de alerta para o usuario em caso de algum erro que nao
            '              foi tratado pela programacao existente
            ' DATA CRIACAO:  16/12/2003
            '-------------------------------------------------------------------------------
            MessageBox.Show("Ocorreu um Erro Inesperado. " & "Favor, Contate o Administrador " & "do Sistema ou a Equipe de " & "Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Derives the previous reading date whenever the reading date changes.
    ''' </summary>
    Private Sub dtpLeitura_ValueChanged(eventSender As Object, eventArgs As EventArgs) Handles dtpLeitura.ValueChanged
        Try

            '-----------------------------------------------------------------------------------
            ' DESCRICAO:  Selecionando a menor data entre o dia final do mês anterior e o dia inicial do ciclo
            ' DATA CRIACAO:  22/01/2016
            '-----------------------------------------------------------------------------------
            Dim indTest As Date = CDate(VB6.Format("01/" & VB6.Format(dtpLeitura.Value, "MM/yyyy"), "dd/MM/yyyy"))
            ' Subtracting one OLE Automation day gives the last day of the previous month.
            indTest = Date.FromOADate(indTest.ToOADate - 1)
            ' A reading day beyond the length of the previous month is capped to that month's
            ' last day. Example: day 31 after a 30-day month gives day 30 of that previous
            ' month.
            If dtpLeitura.Value.Day > DateAndTime.Day(indTest) Then
                ' In VB6.Format, "mm" outside a time context means month, so this keeps
                ' indTest's month and year.
                dtpLeituraAnt.Value = CDate(VB6.Format(CStr(DateAndTime.Day(indTest)) & "/" & VB6.Format(indTest, "mm/yyyy"), "dd/MM/yyyy"))
            Else
                ' Otherwise the previous date takes the reading's own day with the month and
                ' year of the previous month.
                dtpLeituraAnt.Value = CDate(VB6.Format(CStr(dtpLeitura.Value.Day) & "/" & VB6.Format(indTest, "MM/yyyy"), "dd/MM/yyyy"))
            End If

        Catch excptError As Exception
            '-------------------------------------------------------------------------------
            ' DESCRICAO:   Mensagem de alerta para o usuario em caso de algum erro que nao
            '              foi tratado pela programacao existente
            ' DATA CRIACAO:  10/03/2004
            '-------------------------------------------------------------------------------
            MessageBox.Show("Ocorreu um Erro Inesperado. " & "Favor, Contate o Administrador " & "do Sistema ou a Equipe de " & "Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    ' DESCRICAO:     Trata o evento de quando o usuario pressiona uma tecla quando o campo tem o
    '                foco que é o token que verifica o codigo ASCII da tecla. Neste caso a tecla
    '                ENTER que verifica se existe algum campo para mudar o foco
    ' DATA CRIACAO:  16/12/2003
    '-------------------------------------------------------------------------------------------
    Private Sub dtpLeitura_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) Handles dtpLeitura.KeyPress
        ' Only Enter is acted on here. KeyAscii is not written back to eventArgs, so the
        ' picker receives the key as TabEnter left eventArgs.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            '-----------------------------------------------------------------------------------
            ' DESCRICAO:   Condicao para verificar se a tecla apertada pelo usuario eh a tecla
            '              ENTER, que significa a mudanca de campo focado
            ' DATA CRIACAO:  16/12/2003
            '-----------------------------------------------------------------------------------
            If KeyAscii = 13 Then
                '-------------------------------------------------------------------------------
                ' DESCRICAO:   Chamada do procedimento que verifica qual é o proximo campo
                '              a ficar focado (componente Tab_Enter.VB)
                ' DATA CRIACAO:  16/12/2003
                '-------------------------------------------------------------------------------
                Call TabEnter(KeyAscii, eventArgs)
            End If
        Catch excptError As Exception
            '-------------------------------------------------------------------------------
            ' DESCRICAO:   Mensagem de alerta para o usuario em caso de algum erro que nao
            '              foi tratado pela programacao existente
            ' DATA CRIACAO:  16/12/2003
            '-------------------------------------------------------------------------------
            MessageBox.Show("Ocorreu um Erro Inesperado. " & "Favor, Contate o Administrador " & "do Sistema ou a Equipe de " & "Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    ' DESCRICAO:  Evento para mostrar o LABEL com o nome da ocorrência relacionado aos consumos
    '               para auxilio ao usuário ao entrar na célula
    ' DATA:     02/08/2010
    '--------------------------------------------------------------------------------------------
    Private Sub mfgConsumos_ClickEvent(eventSender As Object, eventArgs As EventArgs) Handles mfgConsumos.ClickEvent
        ' A click on the cell that is already current does not raise EnterCell. Calling it
        ' here keeps the label in step either way.
        Try
            '--------------------------------------------------------------
            'SE O USUARIO CLICOU EM QUALQUER PARTE DO FLEXGRID
            'EXECUTAR A MESMA INSTRUCAO DO EVENTO ENTERCELL
            '--------------------------------------------------------------
            If Not iblnCarga Then
                ' The grid itself is passed as sender so EnterCell reads mfgConsumos, not the
                ' event source.
                mfgConsumos_EnterCell(mfgConsumos, New System.EventArgs())
            End If
        Catch excptError As Exception
            '-------------------------------------------------------------------------------
            ' DESCRICAO:   Mensagem de alerta para o usuario em caso de algum erro que nao
            '              foi tratado pela programacao existente
            ' DATA CRIACAO:  10/03/2004
            '-------------------------------------------------------------------------------
            MessageBox.Show("Ocorreu um Erro Inesperado. " & "Favor, Contate o Administrador " & "do Sistema ou a Equipe de " & "Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    ' DESCRICAO:  Evento para mostrar o LABEL com o nome da ocorrência relacionado aos consumos
    '             para auxilio ao usurio ao mudar de celula
    ' DATA CRIACAO: 02/08/2010
    '-------------------------------------------------------------------------------------------
    Private Sub mfgConsumos_EnterCell(eventSender As Object, eventArgs As EventArgs) Handles mfgConsumos.EnterCell
        Try
            '--------------------------------------------------------------
            'SE TIVER CARREGADO OS DADOS DOS CONSUMOS
            '--------------------------------------------------------------
            If Not iblnCarga Then
                ' mfgConsumos needs at least four rows. Otherwise reading row 3 throws and the
                ' generic message is shown.
                With mfgConsumos
                    '--------------------------------------------------------------
                    'CARREGANDO O CONTEUDO DA OCORRENCIA RELACIONADO COM O CONSUMO
                    '--------------------------------------------------------------
                    lblOcorrencia.Text = .TextMatrix(3, .ColSel)
                    '--------------------------------------------------------------
                    'ATUALIZANDO O LABEL
                    '--------------------------------------------------------------
                    lblOcorrencia.Refresh()
                End With
            End If
        Catch excptError As Exception
            '-------------------------------------------------------------------------------
            ' DESCRICAO:   Mensagem de alerta para o usuario em caso de algum erro que nao
            '              foi tratado pela programacao existente
            ' DATA CRIACAO:  10/03/2004
            '-------------------------------------------------------------------------------
            MessageBox.Show("Ocorreu um Erro Inesperado. " & "Favor, Contate o Administrador " & "do Sistema ou a Equipe de " & "Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    ' DESCRICAO:  Evento para limpar conteudo do LABEL 
    ' DATA CRIACAO: 02/08/2010
    '-------------------------------------------------------------------------------------------
    Private Sub mfgConsumos_Leave(eventSender As Object, eventArgs As EventArgs) Handles mfgConsumos.Leave
        ' The occurrence label is only meaningful while mfgConsumos has focus, so leaving it
        ' clears the text.
        Try
            '--------------------------------------------------------------
            'LIMPANDO O CONTEUDO DA OCORRENCIA RELACIONADO COM O CONSUMO
            '--------------------------------------------------------------
            lblOcorrencia.Text = ""
            '--------------------------------------------------------------
            'ATUALIZANDO O LABEL
            '--------------------------------------------------------------
            lblOcorrencia.Refresh()
        Catch excptError As Exception
            '-------------------------------------------------------------------------------
            ' DESCRICAO:   Mensagem de alerta para o usuario em caso de algum erro que nao
            '              foi tratado pela programacao existente
            ' DATA CRIACAO:  10/03/2004
            '-------------------------------------------------------------------------------
            MessageBox.Show("Ocorreu um Erro Inesperado. " & "Favor, Contate o Administrador " & "do Sistema ou a Equipe de " & "Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '-------------------------------------------------------------------------------------------
    ' DESCRICAO:     Trata o evento de quando o usuario pressiona uma tecla quando o grid tem o
    '                foco. As teclas F12, F11, F10 e F9 chamam os formularios das ocorrencias,
    '                do medidor reverso, do irrigante e da tarifa branca
    ' DATA CRIACAO:  14/04/2005
    '-------------------------------------------------------------------------------------------
    Private Sub mfgLeitura_KeyDownEvent(eventSender As Object, eventArgs As AxMSFlexGridLib.DMSFlexGridEvents_KeyDownEvent) Handles mfgLeitura.KeyDownEvent
        Try
            ' No panel opens while the flag is True.
            If Not iblnCarga Then
                '-----------------------------------------------------------------
                'VAR PARA MELHORAR DESEMPENHO
                '-----------------------------------------------------------------
                Dim indFlexGrid As AxMSFlexGridLib.AxMSFlexGrid
                indFlexGrid = mfgLeitura
                With indFlexGrid
                    ' With only row 0 present, none of the function keys opens a panel.
                    If .Rows > 1 Then
                        '-----------------------------------------------------------------
                        ' DEFININDA DE DIVERSAS VARS NECESSARIAS NO FORMULARIO DE OCORRENCIAS
                        'PARA MELHORAR DESEMPENHO
                        '-----------------------------------------------------------------
                        Dim obj, objx, objy As Object
                        ' Form height, width and screen top are read once and shared by every
                        ' centring formula below.
                        obj = Me.Size.Height
                        objx = Me.Size.Width
                        objy = Me.Location.Y
                        '----------------------------------------------------------------------------------------
                        ' SE O USUARIO DESEJAR CHAMAR O FRM DE OCORRENCIA ENTAO DEUS O ABENCOE
                        '-----------------------------------------------------------------------------
                        If eventArgs.keyCode = System.Windows.Forms.Keys.F12 Then
                            With fmeOcorrencias
                                '----------------------------------------------------------------------------------------------------
                                ' TORNA VISIVEL E REALIZA TODOS OS RECALCULOS DO POSICIONAMENTO DO FORMULARIO
                                '----------------------------------------------------------------------------------------------------
                                .Visible = Not .Visible
                                .Enabled = Not .Enabled
                                ' Centres the panel on the form's size, offset by the form's
                                ' screen top. Example: a form 800 by 600 at Y 100 and a panel
                                ' 400 by 200 give X 200 and Y 300.
                                .Location = New System.Drawing.Point((objx - .Width) / 2, (obj - .Height) / 2 + objy)
                            End With
                            '--------------------------------------------------------------
                            'FOCAR NO COMBO DAS OCORRENCIAS
                            '--------------------------------------------------------------
                            cmbOcorrencia.Focus()
                            '--------------------------------------------------------------
                            'GUARDANDO LINHA DO FLEXGRID SELECIONADO
                            '--------------------------------------------------------------
                            ilngLinha = .Row
                        ElseIf eventArgs.keyCode = System.Windows.Forms.Keys.F11 And .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.TARIFA_BRANCA_GERACAO_DISTRIBUIDA) = "1" And .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.MEDIDOR_REVERSO) = "1" Then
                            '----------------------------------------------------------------------------------------------------
                            'SE O USUARIO DESEJAR CHAMAR A TELA DO MEDIDOR REVERSO GD
                            '----------------------------------------------------------------------------------------------------
                            With fmeTarifaBrancaGD
                                '----------------------------------------------------------------------------------------------------
                                ' O BOTAO DE MEDIDOR REVERSO DEVE SER DESBLOQUEADO INCLUSIVE
                                ' TORNA VISIVEL E REALIZA TODOS OS RECALCULOS DO POSICIONAMENTO DO FORMULARIO
                                '----------------------------------------------------------------------------------------------------
                                cmdReverso.Enabled = True
                                ' Toggles like the others. The boxes below are refilled from
                                ' the current row on every press, including the press that
                                ' hides the panel.
                                .Visible = Not .Visible
                                .Enabled = Not .Enabled
                                ' Same centring formula as the occurrence panel.
                                .Location = New System.Drawing.Point((objx - .Width) / 2, (obj - .Height) / 2 + objy)
                            End With
                            '--------------------------------------------------------------
                            'PASSANDO DADOS DO GRID PARA AS CAIXAS DE TEXTO DO FORMULARIO
                            '-------------------------------------------------------------- 
                            txtLeitAnterInjPonta.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.L_ANTER_INJ_P)
                            ' This only copies grid cells into the boxes. Nothing in this
                            ' handler writes box contents back to the grid.
                            txtLeitAtualInjPonta.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.L_ATUAL_INJ_P)
                            txtResInjPonta.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.RESID_INJ_P)
                            txtkWhInjPonta.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.KWH_INJ_P)
                            txtLeitAnterInjIntermediario.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.L_ANTER_INJ_I)
                            txtLeitAtualInjIntermediario.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.L_ATUAL_INJ_I)
                            txtResInjIntermediario.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.RESID_INJ_I)
                            txtkWhInjIntermediario.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.KWH_INJ_I)
                            txtLeitAnterInjForaPonta.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.L_ANTER_INJ_FP)
                            txtLeitAtualInjForaPonta.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.L_ATUAL_INJ_FP)
                            txtResInjForaPonta.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.RESID_INJ_FP)
                            txtkWhInjForaPonta.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.KWH_INJ_FP)
                            txtLeitAnterInjPonta.Focus()
                            '--------------------------------------------------------------
                            'GUARDANDO LINHA DO FLEXGRID SELECIONADO
                            '--------------------------------------------------------------
                            ilngLinha = .Row
                        ElseIf eventArgs.keyCode = System.Windows.Forms.Keys.F11 And .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.MEDIDOR_REVERSO) = "1" Then
                            '----------------------------------------------------------------------------------------------------
                            'SE O USUARIO DESEJAR CHAMAR A TELA DO MEDIDOR REVERSO
                            '----------------------------------------------------------------------------------------------------
                            With fmeReverso
                                '----------------------------------------------------------------------------------------------------
                                ' O BOTAO DE MEDIDOR REVERSO DEVE SER DESBLOQUEADO INCLUSIVE
                                ' TORNA VISIVEL E REALIZA TODOS OS RECALCULOS DO POSICIONAMENTO DO FORMULARIO
                                '----------------------------------------------------------------------------------------------------
                                cmdReverso.Enabled = True
                                ' A second F11 on the same row hides the reverse panel again.
                                .Visible = Not .Visible
                                .Enabled = Not .Enabled
                                ' Same centring formula as the occurrence panel.
                                .Location = New System.Drawing.Point((objx - .Width) / 2, (obj - .Height) / 2 + objy)
                            End With
                            '--------------------------------------------------------------
                            'PASSANDO DADOS DO GRID PARA AS CAIXAS DE TEXTO DO FORMULARIO
                            '-------------------------------------------------------------- 
                            txtReversoLAnt.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.L_ANTER_REV)
                            ' The reverse columns of the current row are copied in before
                            ' focus moves to the panel.
                            txtReversoLAtual.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.L_ATUAL_REV)
                            txtReversokWh.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.KWH_REV)
                            txtReversoResiduo.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.RESID_REV)
                            If .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.MEDIDOR_REVERSO) = "0" Then
                                '--------------------------------------------------------
                                'SE FOR MEDIDOR COM GERACAO NO CICLO NAO HABILITA
                                '--------------------------------------------------------
                                txtReversoLAnt.Enabled = False
                                txtReversoLAtual.Enabled = False
                                txtReversokWh.Enabled = False
                                txtReversoResiduo.Enabled = True
                                txtReversoResiduo.Focus()
                            Else
                                txtReversoLAnt.Enabled = True
                                txtReversoLAtual.Enabled = True
                                txtReversokWh.Enabled = True
                                txtReversoResiduo.Enabled = True
                                '--------------------------------------------------------------
                                'FOCAR NO FRAME DO REVERSO
                                '--------------------------------------------------------------
                                txtReversoLAnt.Focus()
                            End If

                            '--------------------------------------------------------------
                            'GUARDANDO LINHA DO FLEXGRID SELECIONADO
                            '--------------------------------------------------------------
                            ilngLinha = .Row
                        ElseIf eventArgs.keyCode = 121 And .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.FORNECIMENTO_IRRIGANTE) = "1" Then
                            '----------------------------------------------------------------------------------------------------
                            'SE O USUARIO DESEJAR CHAMAR A TELA DO IRRIGANTE
                            '----------------------------------------------------------------------------------------------------
                            With fmeIrrigante
                                '----------------------------------------------------------------------------------------------------
                                ' O BOTAO DE MEDIDOR IRRIGANTE DEVE SER DESBLOQUEADO INCLUSIVE
                                ' TORNA VISIVEL E REALIZA TODOS OS RECALCULOS DO POSICIONAMENTO DO FORMULARIO
                                '----------------------------------------------------------------------------------------------------
                                cmdIrrigante.Enabled = True
                                ' A second F10 on the same row hides the irrigation panel
                                ' again.
                                .Visible = Not .Visible
                                .Enabled = Not .Enabled
                                ' Same centring formula as the occurrence panel.
                                .Location = New System.Drawing.Point((objx - .Width) / 2, (obj - .Height) / 2 + objy)
                            End With
                            '--------------------------------------------------------------
                            'PASSANDO DADOS DO GRID PARA AS CAIXAS DE TEXTO DO FORMULARIO
                            '-------------------------------------------------------------- 
                            txtIrriganteLAnt.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.L_ANTER_IRR)
                            ' The irrigation columns of the current row are copied in before
                            ' focus moves to the panel.
                            txtIrriganteLAtual.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.L_ATUAL_IRR)
                            txtIrrigantekWh.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.KWH_IRR)
                            txtIrriganteResiduo.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.RESID_IRR)
                            '--------------------------------------------------------------
                            'FOCAR NO FRAME DO IRRIGANTE
                            '--------------------------------------------------------------
                            txtIrriganteLAnt.Focus()
                            '--------------------------------------------------------------
                            'GUARDANDO LINHA DO FLEXGRID SELECIONADO
                            '--------------------------------------------------------------
                            ilngLinha = .Row
                        ElseIf eventArgs.keyCode = 120 And .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.TARIFA_BRANCA) = "1" Then
                            '----------------------------------------------------------------------------------------------------
                            'SE O USUARIO DESEJAR CHAMAR A TELA DA TARIFA BRANCA
                            '----------------------------------------------------------------------------------------------------
                            With fmeTarifaBranca
                                .Top = VB6.TwipsToPixelsY(fmeReverso.Top)
                                '----------------------------------------------------------------------------------------------------
                                ' O BOTAO DA TARIFA BRANCA DEVE SER DESBLOQUEADO INCLUSIVE
                                ' TORNA VISIVEL E REALIZA TODOS OS RECALCULOS DO POSICIONAMENTO DO FORMULARIO
                                '----------------------------------------------------------------------------------------------------
                                cmdTarifaBranca.Enabled = True
                                ' A second F9 on the same row hides the time-of-use panel
                                ' again.
                                .Visible = Not .Visible
                                .Enabled = Not .Enabled
                                ' This Location overrides the Top assigned just above, so only
                                ' the centred position remains.
                                .Location = New System.Drawing.Point((objx - .Width) / 2, (obj - .Height) / 2 + objy)
                            End With
                            '--------------------------------------------------------------
                            'PASSANDO DADOS DO GRID PARA AS CAIXAS DE TEXTO DO FORMULARIO
                            '-------------------------------------------------------------- 
                            txtLeitAnterPonta.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.L_ANTER_P)
                            ' Peak, intermediate and off-peak readings, kWh and residue are
                            ' copied from the current row into the panel's boxes.
                            txtLeitAtualPonta.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.L_ATUAL_P)
                            txtLeitAnterIntermediario.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.L_ANTER_I)
                            txtLeitAtualIntermediario.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.L_ATUAL_I)
                            txtLeitAnterForaPonta.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.L_ANTER_FP)
                            txtLeitAtualForaPonta.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.L_ATUAL_FP)
                            txtkWhPonta.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.KWH_P)
                            txtResPonta.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.RESID_P)
                            txtkWhIntermediario.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.KWH_I)
                            txtResIntermediario.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.RESID_I)
                            txtkWhForaPonta.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.KWH_FP)
                            txtResForaPonta.Text = .TextMatrix(.Row, ENUM_COLUNAS_ENTRADA_BD.RESID_FP)
                            '--------------------------------------------------------------
                            'FOCAR NO FRAME DA TARIFA BRANCA
                            '--------------------------------------------------------------
                            txtLeitAnterPonta.Focus()
                            '--------------------------------------------------------------
                            'GUARDANDO LINHA DO FLEXGRID SELECIONADO
                            '--------------------------------------------------------------
                            ilngLinha = .Row
                        End If
                    End If
                End With
            End If
        Catch excptError As Exception
            '-------------------------------------------------------------------------------
            ' DESCRICAO:   Mensagem de alerta para o usuario em caso de algum erro que nao
            '              foi tratado pela programacao existente
            ' DATA CRIACAO:  10/03/2004
            '-------------------------------------------------------------------------------
            MessageBox.Show("Ocorreu um Erro Inesperado. " & "Favor, Contate o Administrador " & "do Sistema ou a Equipe de " & "Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
