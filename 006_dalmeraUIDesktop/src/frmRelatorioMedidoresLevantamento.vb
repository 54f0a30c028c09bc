''' <summary>
''' A Windows form that builds and shows a meter-survey report for a range of transformers. Two
''' pairs of text boxes (index 0 for the start, 1 for the end) hold a transformer id and its
''' description. The shared field iintIdx records which pair the user last touched, so SetaCodigo
''' writes a lookup result into that pair. lPrint checks the range and fills one DataSet with the
''' survey rows plus three type-lookup tables. It then binds the DataSet to the report and shows the
''' viewer modally, disabling the buttons until it returns.
''' </summary>
Friend Class frmRelatorioMedidoresLevantamento
  Inherits System.Windows.Forms.Form

  Private vResp As Short
  Private vNew As Boolean
  ''' <summary>
  ''' Index (0 = start, 1 = end) of the transformer pair last entered, typed in or searched from.
  ''' SetaCodigo fills the pair at this index, so it must be set before any SetaCodigo call.
  ''' </summary>
  Private iintIdx As Short

  Private Sub frmRelMedidoresLevantamento_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    Try
      ' Resets the target pair to index 0 until a field or button sets it.
      lClear()

    Catch ex As Exception
      MessageBox.Show(CType("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", String), _
                      CType("Fatal - Erro", String), _
                       CType(MessageBoxButtons.OK, MessageBoxButtons), _
                       CType(MessageBoxIcon.Error, MessageBoxIcon))
    End Try
  End Sub

  Private Sub txtIdTransformador_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdTransformador.Enter
    Try
      ' Both text boxes share this handler, so the sender's index tells which pair is being
      ' edited.
      Dim Index As Short = txtIdTransformador.GetIndex(eventSender)
      With txtIdTransformador.Item(Index)
        ' Removes the "." that FormatNumber grouping puts in on Leave, so the user edits raw
        ' digits. For example "12.345" becomes "12345" before the whole text is selected.
        .Text = Replace(.Text, ".", "")
        .SelectionStart = 0
        .SelectionLength = Len(.Text)
      End With
      iintIdx = Index
    Catch ex As Exception
      MessageBox.Show(CType("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", String), _
                      CType("Fatal - Erro", String), _
                       CType(MessageBoxButtons.OK, MessageBoxButtons), _
                       CType(MessageBoxIcon.Error, MessageBoxIcon))
    End Try
  End Sub

  Private Sub txtIdTransformador_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtIdTransformador.KeyPress

    Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
    Try
      Dim Index As Short = txtIdTransformador.GetIndex(eventSender)
      ' Enter moves focus through TabEnter. Backspace (8) and digits (48–57) pass through. Any
      ' other key, such as "a" (97), is set to 0.
      If KeyAscii = 13 Then
        TabEnter(KeyAscii, eventArgs)
      ElseIf KeyAscii <> 8 And (KeyAscii < 48 Or KeyAscii > 57) Then
        KeyAscii = 0
      End If
      iintIdx = Index
      ' The possibly zeroed code is written back, and a zero is marked Handled so the character
      ' never reaches the box.
      eventArgs.KeyChar = Chr(KeyAscii)
      If KeyAscii = 0 Then
        eventArgs.Handled = True
      End If
    Catch ex As Exception
      MessageBox.Show(CType("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", String), _
                      CType("Fatal - Erro", String), _
                       CType(MessageBoxButtons.OK, MessageBoxButtons), _
                       CType(MessageBoxIcon.Error, MessageBoxIcon))
    End Try
  End Sub

  Private Sub txtIdTransformador_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIdTransformador.Leave
    Try
      Dim Index As Short = txtIdTransformador.GetIndex(eventSender)
      With txtIdTransformador.Item(Index)
        ' Only numeric text triggers a lookup. Anything else just blanks the matching description
        ' box.
        If IsNumeric(.Text) Then
          ' SetaCodigo writes into the pair at iintIdx, which the Enter handler has already set to
          ' this same Index.
          SetaCodigo("transformador", CInt(.Text))
          ' Shows the id with group separators and no decimals. For example, 12345 shows as
          ' "12.345" where the separator is ".".
          .Text = FormatNumber(IIf(Len(.Text) = 0, 0, .Text), 0)
        Else
          txtDsTransformador.Item(Index).Text = String.Empty
        End If
      End With
      iintIdx = Index
    Catch ex As Exception
      MessageBox.Show(CType("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", String), _
                      CType("Fatal - Erro", String), _
                       CType(MessageBoxButtons.OK, MessageBoxButtons), _
                       CType(MessageBoxIcon.Error, MessageBoxIcon))
    End Try
  End Sub

  Private Sub cmdLocalizarTransformador_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizarTransformador.Click
    Try
      Dim Index As Short = cmdLocalizarTransformador.GetIndex(eventSender)
      ' Sets the target pair before opening the locator. Me is passed to the locator, so any later
      ' SetaCodigo call fills the pair whose button was clicked.
      iintIdx = Index
      frmLocalizadorGeral.SetParametros("transformador", "Transformador", Me, "")
      frmLocalizadorGeral.Show()
    Catch ex As Exception
      MessageBox.Show(CType("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", String), _
                      CType("Fatal - Erro", String), _
                       CType(MessageBoxButtons.OK, MessageBoxButtons), _
                       CType(MessageBoxIcon.Error, MessageBoxIcon))
    End Try
  End Sub

  Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
    Try
      lClose()
    Catch ex As Exception
      MessageBox.Show(CType("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", String), _
                      CType("Fatal - Erro", String), _
                       CType(MessageBoxButtons.OK, MessageBoxButtons), _
                       CType(MessageBoxIcon.Error, MessageBoxIcon))
    End Try
  End Sub

  Private Sub cmdImprimir_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdImprimir.Click
    Try
      lPrint()
    Catch ex As Exception
      MessageBox.Show(CType("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", String), _
                      CType("Fatal - Erro", String), _
                       CType(MessageBoxButtons.OK, MessageBoxButtons), _
                       CType(MessageBoxIcon.Error, MessageBoxIcon))
    End Try
  End Sub

  Private Sub frmRelMedidoresLevantamento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
    Try
      ' Esc (27) closes the form through the same path as the close button. Enter (13) advances
      ' focus.
      If KeyAscii = 27 Then
        cmdFechar_Click(cmdFechar, New System.EventArgs())
      ElseIf KeyAscii = 13 Then
        TabEnter(KeyAscii, eventArgs)
      End If
      ' A key code that has become zero is suppressed by marking it Handled.
      eventArgs.KeyChar = Chr(KeyAscii)
      If KeyAscii = 0 Then
        eventArgs.Handled = True
      End If
    Catch ex As Exception
      MessageBox.Show(CType("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", String), _
                      CType("Fatal - Erro", String), _
                       CType(MessageBoxButtons.OK, MessageBoxButtons), _
                       CType(MessageBoxIcon.Error, MessageBoxIcon))
    End Try
  End Sub

  Private Sub lClear()
    Try
      ' The empty Catch means a reset can never raise an error to the Load handler.
      iintIdx = 0
    Catch ex As Exception
    End Try
  End Sub

  Private Sub lClose()
    Try
      Me.Close()
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' An empty table of the four columns the report reads from each type list (phases, meter
  ''' types, measured quantities); it is added even when the list is empty.
  ''' </summary>
  Private Function NovaTabelaTipos() As DataTable
    ' Column names and types must match what the report reads. Rows are added positionally as ID,
    ' DESCRICAO, SITUACAO, IDUSUARIOS.
    Dim odt As New DataTable
    With odt
      .Columns.Add("ID", GetType(System.Int32))
      .Columns.Add("DESCRICAO", GetType(System.String))
      .Columns.Add("SITUACAO", GetType(System.String))
      .Columns.Add("IDUSUARIOS", GetType(System.Int32))
    End With
    Return odt
  End Function

  Private Sub lPrint()

    Dim ocrRelatorio As New CrystalDecisions.CrystalReports.Engine.ReportDocument

    ' Dados Gerais
    Dim odt As DataTable
    Dim odc As DataColumn
    Dim ods As DataSet

    Dim oentEmpresa As New ENTIDADE.entidadeEmpresa
    Dim orepEmpresa As New BLL.Repositorio.repositorioEmpresa
    Dim lgnlogotipo As Object   '-- logotipo
    Dim byte_logotipo() As Byte '-- logotipo

    Dim oentTipoFase As New ENTIDADE.entidadeTipoFase
    Dim orepTipoFase As New BLL.Repositorio.repositorioTipoFase

    Dim oentTipoMedidor As New ENTIDADE.entidadeTipoMedidor
    Dim orepTipoMedidor As New BLL.Repositorio.repositorioTipoMedidor

    Dim oentTipoGrandezaMedida As New ENTIDADE.entidadeTipoGrandezaMedida
    Dim orepTipoGrandezaMedida As New BLL.Repositorio.repositorioTipoGrandezaMedida

    Dim oentUcFaturamento As New ENTIDADE.entidadeUCFaturamento
    Dim orepUcFaturamento As New BLL.Repositorio.repositorioUCFaturamento

    ' Levantamento 
    Try
      ' A non-numeric id counts as 0, so both ids must be non-zero numbers. For example, start "5"
      ' and end "" gives 0 for the end and shows the message.
      If (CInt(IIf(IsNumeric(txtIdTransformador.Item(0).Text), txtIdTransformador.Item(0).Text, 0)) = 0) Or _
         (CInt(IIf(IsNumeric(txtIdTransformador.Item(1).Text), txtIdTransformador.Item(1).Text, 0)) = 0) Then
        MessageBox.Show("Você tem que selecionar ao menos uma faixa de transformador!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
      ElseIf (CInt(IIf(IsNumeric(txtIdTransformador.Item(0).Text), txtIdTransformador.Item(0).Text, 0)) > CInt(IIf(IsNumeric(txtIdTransformador.Item(1).Text), txtIdTransformador.Item(1).Text, 0))) Then
        MessageBox.Show("O transformador inicial não pode ser menor que o transformador final!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Else
        ' Wait cursor and disabled buttons stay on while the report is built. The no-rows exit,
        ' the normal end and the Catch all restore them.
        Me.Cursor = Cursors.WaitCursor
        cmdImprimir.Enabled = False
        cmdFechar.Enabled = False

        ods = New DataSet

        ' Logotipo
        lgnlogotipo = orepEmpresa.Select((oentEmpresa))
        ' When several company records come back, the loop keeps the last one's LOGOTIPO.
        If lgnlogotipo.Count <> 0 Then
          For Each Empresa As ENTIDADE.entidadeEmpresa In lgnlogotipo
            byte_logotipo = Empresa.LOGOTIPO
          Next
        End If
        ' Levantamento 

        oentUcFaturamento.INSTAL = txtIdTransformador.Item(0).Text
        ' The start and end transformer texts are carried in the INSTAL and INSC fields for
        ' Select_2.
        oentUcFaturamento.INSC = txtIdTransformador.Item(1).Text

        odt = orepUcFaturamento.Select_2((oentUcFaturamento))
        If odt.Rows.Count > 0 Then
          ' Making the logo bytes the column default gives every survey row the same IMAGE value.
          ' The column is added only when rows exist.
          odc = New DataColumn("IMAGE", GetType(Byte())) : odc.DefaultValue = byte_logotipo
          odt.Columns.Add(odc)
        End If

        ' Table order matters: each table is renamed through its position (0–3), so the names only
        ' line up if the tables are added in this order.
        ods.Tables.Add(odt) : ods.Tables(0).TableName = "REL_MEDIDORES_LEVANTAMENTO"

        ' TIPO DE FASE
        oentTipoFase.ID = 0
        ' Each type list is requested with ID 0 and copied into a fresh NovaTabelaTipos table. An
        ' empty result still adds an empty table, which keeps positions 1–3 fixed.
        lgnlogotipo = orepTipoFase.Select((oentTipoFase))
        odt = NovaTabelaTipos()
        If lgnlogotipo.Count > 0 Then
          For Each Fase As ENTIDADE.entidadeTipoFase In lgnlogotipo
            odt.Rows.Add(Fase.ID, _
            Fase.DESCRICAO, _
             Fase.SITUACAO, _
             Fase.IDUSUARIOS _
                      )
          Next
        End If

        ods.Tables.Add(odt) : ods.Tables(1).TableName = "REL_MEDIDORES_LEVANTAMENTO_TIPO_FASES"

        oentTipoMedidor.ID = 0
        lgnlogotipo = orepTipoMedidor.Select((oentTipoMedidor))
        odt = NovaTabelaTipos()
        If lgnlogotipo.Count > 0 Then
          For Each tipomedidor As ENTIDADE.entidadeTipoMedidor In lgnlogotipo
            odt.Rows.Add(tipomedidor.ID, _
            tipomedidor.DESCRICAO, _
             tipomedidor.SITUACAO, _
             tipomedidor.IDUSUARIOS _
                      )
          Next
        End If


        ods.Tables.Add(odt) : ods.Tables(2).TableName = "REL_MEDIDORES_LEVANTAMENTO_TIPO_MEDIDOR"

        oentTipoGrandezaMedida.ID = 0
        lgnlogotipo = orepTipoGrandezaMedida.Select((oentTipoGrandezaMedida))
        odt = NovaTabelaTipos()
        If lgnlogotipo.Count > 0 Then
          For Each EntGrandezaMedidas As ENTIDADE.entidadeTipoGrandezaMedida In lgnlogotipo
            odt.Rows.Add(EntGrandezaMedidas.ID, _
            EntGrandezaMedidas.DESCRICAO, _
             EntGrandezaMedidas.SITUACAO, _
             EntGrandezaMedidas.IDUSUARIOS _
                      )
          Next
        End If

        ods.Tables.Add(odt) : ods.Tables(3).TableName = "REL_MEDIDORES_LEVANTAMENTO_TIPO_GRANDEZA_MEDIDA"

        ' IMPRIMIR OS RELATÓRIOS

        If ods.Tables(0).Rows.Count = 0 Then
          ' The empty check comes after all four tables are built. An empty survey table only
          ' shows a message, restores the UI and leaves without opening the viewer.
          MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

          cmdImprimir.Enabled = True
          cmdFechar.Enabled = True
          Me.Cursor = Cursors.Default
          Exit Sub
        End If

        ' The condition is the literal True, so this block always runs.
        If True Then                  ' Levantamento Medidores
          ocrRelatorio = New rptCroquiOSMedidor

          ' The whole DataSet is bound to the report, which matches tables by the names set above.
          ocrRelatorio.SetDataSource(ods)
          frmViewRelatorios.rpt = ocrRelatorio
          frmViewRelatorios.CRViewer.Zoom(100)
          frmViewRelatorios.Text = "Relatório de Ficha de levantamento de medidores U.C.B.T."
          ' ShowDialog blocks here, so the buttons and cursor below are restored only after the
          ' viewer closes.
          frmViewRelatorios.ShowDialog()

        End If

        cmdImprimir.Enabled = True
        cmdFechar.Enabled = True
        Me.Cursor = Cursors.Default

      End If
    Catch ex As Exception
      cmdImprimir.Enabled = True
      cmdFechar.Enabled = True
      Me.Cursor = Cursors.Default
      ' The UI is restored and the exception is rethrown. cmdImprimir_Click then catches it and
      ' shows the generic error box.
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Acts only when alngId_A is positive and astrTabela equals "transformador" in any letter case.
  ''' Other table names are ignored, and the optional ids B–D are not read.
  ''' </summary>
  Public Sub SetaCodigo(ByVal astrTabela As String, ByVal alngId_A As Integer, Optional ByVal alngId_B As Integer = 0, Optional ByVal alngId_C As Integer = 0, Optional ByVal alngId_D As Integer = 0)
    Dim lngLista As Object
    Dim gentTransformador As New ENTIDADE.entidadeTransformador
    Dim greptTransformador As New BLL.Repositorio.repositorioTransformador

    Try
      If alngId_A > 0 Then
        If astrTabela.ToUpper = "TRANSFORMADOR" Then
          gentTransformador.ID = alngId_A
          lngLista = greptTransformador.Select(gentTransformador)
          If lngLista.Count > 0 Then
            For Each Transformador As ENTIDADE.entidadeTransformador In lngLista
              ' A DBNull id becomes 0 and a DBNull description becomes "". If several records
              ' match, the last one's values stay in the boxes.
              txtIdTransformador.Item(iintIdx).Text = FormatNumber(Convert.ToInt64(IIf(IsDBNull(Transformador.ID), 0, Transformador.ID)), 0)
              txtDsTransformador.Item(iintIdx).Text = Trim(IIf(IsDBNull(Transformador.DESCRICAO), "", Transformador.DESCRICAO))
            Next
          Else
            ' When nothing matches, the description is cleared and focus goes back to the id box.
            ' This re-runs its Enter handler and selects the text for correction.
            MessageBox.Show("Não foi possível encontrar o registro!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDsTransformador.Item(iintIdx).Text = String.Empty
            txtIdTransformador.Item(iintIdx).Focus()
          End If
        End If ' transformador
      End If
    Catch ex As Exception
      MessageBox.Show(CType("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", String), _
                      CType("Fatal - Erro", String), _
                       CType(MessageBoxButtons.OK, MessageBoxButtons), _
                       CType(MessageBoxIcon.Error, MessageBoxIcon))
    End Try
  End Sub

End Class
