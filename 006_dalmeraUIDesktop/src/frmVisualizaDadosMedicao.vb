' Loads medidor records from the repositories into the lvwMedicao list view, one row per medidor,
' and writes that grid back out as a semicolon-separated CSV file. Loading runs from cmdLocalizar
' through lAtualizaList to CarregarGrid. CarregarGrid rebuilds the columns with PrepararListView,
' then walks three nested lookups: unidades consumidoras per medidor, ramal links per unidade, and
' ramais per link. Export reads only what is already in the grid, so data must be located first.
' LigDesBotoes toggles the buttons around both operations, and each handler turns exceptions into
' the same generic error box.
Option Strict Off
Option Explicit On

Imports dalmera.BLL.Repositorio
Imports dalmera.BLL.Comum
Imports dalmera.ENTIDADE
Imports dalmera.UI.Desktop.moduleGlobal
Imports dalmera.Facade
Imports Microsoft.VisualBasic.Compatibility


''' <summary>
''' The list view is the only store the form keeps between loading and exporting. cmdExporta reads
''' each row by column position, so the column order built in PrepararListView, the SubItems order
''' added in CarregarGrid and the indexes read in cmdExporta must all stay aligned.
''' </summary>
Friend Class frmVisualizaDadosMedicao
    Inherits System.Windows.Forms.Form

    Private mItem As System.Windows.Forms.ListViewItem

    Private Sub frmVisualizaDadosMedicao_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try


        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Prepares the file dialog with a CSV filter and a timestamped default name, then copies the
    ''' dialog's FileName into txtArquivo. The dialog's result is not inspected, so the text box
    ''' receives whatever FileName holds after the dialog closes. That is the preset default unless
    ''' the user picked another file.
    ''' </summary>
    Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
        Try
            dialArqOpen.DefaultExt = "CSV"
            dialArqOpen.Filter = "CSV Files (*.csv)|*.csv"
            ' The default path is the application folder plus "\SistemaMedicao_", the
            ' VB6-formatted current timestamp and "." plus DefaultExt. Because DefaultExt was set
            ' to "CSV" just above, the suggested name ends in ".CSV".
            dialArqOpen.FileName = My.Application.Info.DirectoryPath & "\SistemaMedicao_" & VB6.Format(System.DateTime.Now, "yyyymmddHHMMSS") & "." & dialArqOpen.DefaultExt
            dialArqOpen.Title = "Arquivo de exportação do sistema de medição"
            dialArqOpen.ShowDialog()
            txtArquivo.Text = dialArqOpen.FileName

        Catch excep As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Writes every grid row to the path in txtArquivo as one line of 37 quoted fields. The fields
    ''' are item.Text plus SubItems 1 through 36. Two preconditions are checked before anything is
    ''' opened: the grid must have rows, and the path must not be blank. Each failed check shows its
    ''' own informational message and writes nothing.
    ''' </summary>
    Private Sub cmdExporta_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExporta.Click
        Dim strLinha As String
        Dim FileNum As Short
        Dim item As ListViewItem

        Try
            ' Buttons stay disabled while the file is written so a reload cannot change the grid
            ' mid-export. They are turned back on at the end of the Try block, or in the Catch.
            Call LigDesBotoes(False)
            If lvwMedicao.Items.Count > 0 Then
                ' The path is trimmed before the comparison, so a text box holding only spaces
                ' counts as empty and reaches the message below instead of the file open.
                If Not Trim(txtArquivo.Text) = String.Empty Then
                    ' Progress is started with the total row count here, and then advanced once
                    ' per written line with a step of 1, so the bar reaches the total exactly when
                    ' the last row has been printed.
                    Call BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, lvwMedicao.Items.Count, " Gerando Arquivo ")
                    ' FreeFile hands out an unused file number. Storing it in FileNum also lets
                    ' the Catch block know a file may be open, since FileNum stays 0 until this
                    ' line runs. OpenMode.Output creates the file or truncates an existing one.
                    FileNum = FreeFile()
                    Microsoft.VisualBasic.FileOpen(FileNum, txtArquivo.Text, OpenMode.Output)
                    For Each item In lvwMedicao.Items
                        strLinha = String.Empty

                        ' Each field is wrapped in double quotes and followed by a semicolon, and
                        ' a null or empty cell is replaced by a single space. For example, a row
                        ' whose ID is 5 and whose Número Medidor is empty starts as "5";" "; and
                        ' the line also ends with a semicolon after the last field.
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.Text), " ", item.Text) & Chr(34) & ";"

                        ' SubItems 1 to 36 are read by fixed index. CarregarGrid adds exactly 36
                        ' subitems per row in the same order as PrepararListView's columns, so
                        ' every index is in range. A column added or removed there must be matched
                        ' here, or this line throws or drops data.
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(1).Text), " ", item.SubItems(1).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(2).Text), " ", item.SubItems(2).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(3).Text), " ", item.SubItems(3).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(4).Text), " ", item.SubItems(4).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(5).Text), " ", item.SubItems(5).Text) & Chr(34) & ";"

                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(6).Text), " ", item.SubItems(6).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(7).Text), " ", item.SubItems(7).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(8).Text), " ", item.SubItems(8).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(9).Text), " ", item.SubItems(9).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(10).Text), " ", item.SubItems(10).Text) & Chr(34) & ";"

                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(11).Text), " ", item.SubItems(11).Text) & Chr(34) & ";"

                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(12).Text), " ", item.SubItems(12).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(13).Text), " ", item.SubItems(13).Text) & Chr(34) & ";"

                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(14).Text), " ", item.SubItems(14).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(15).Text), " ", item.SubItems(15).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(16).Text), " ", item.SubItems(16).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(17).Text), " ", item.SubItems(17).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(18).Text), " ", item.SubItems(18).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(19).Text), " ", item.SubItems(19).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(20).Text), " ", item.SubItems(20).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(21).Text), " ", item.SubItems(21).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(22).Text), " ", item.SubItems(22).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(23).Text), " ", item.SubItems(23).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(24).Text), " ", item.SubItems(24).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(25).Text), " ", item.SubItems(25).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(26).Text), " ", item.SubItems(26).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(27).Text), " ", item.SubItems(27).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(28).Text), " ", item.SubItems(28).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(29).Text), " ", item.SubItems(29).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(30).Text), " ", item.SubItems(30).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(31).Text), " ", item.SubItems(31).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(32).Text), " ", item.SubItems(32).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(33).Text), " ", item.SubItems(33).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(34).Text), " ", item.SubItems(34).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(35).Text), " ", item.SubItems(35).Text) & Chr(34) & ";"
                        strLinha = strLinha & Chr(34) & IIf(String.IsNullOrEmpty(item.SubItems(36).Text), " ", item.SubItems(36).Text) & Chr(34) & ";"
                        ' PrintLine appends a line break to the assembled string. Only data rows
                        ' are written; the column titles from PrepararListView never appear in the
                        ' file.
                        PrintLine(FileNum, strLinha)
                        Call BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, " Gerando Arquivo ")
                    Next
                    ' The file is closed before the success message, so its contents are fully
                    ' written by the time the user is told it was generated.
                    FileClose({FileNum})
                    MessageBox.Show("Arquivo gerado com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("Você precisa selecionar o caminho e o arquivo para exportação!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show("Você precisa localizar os dados primeiro para depois exportar!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' Reached after the success path and after both message-only branches, so the buttons
            ' come back on in every case that does not throw.
            Call LigDesBotoes(True)

        Catch excep As System.Exception
            ' FileNum is only nonzero once FreeFile has run. The close is therefore attempted only
            ' when a file number was obtained, for example when a row fails partway through the
            ' loop, and the handle is not left open for the next export.
            If FileNum <> 0 Then FileClose(FileNum)
            Call LigDesBotoes(True)
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Delegates to lClose. Closing the form goes through that helper rather than calling Close
    ''' here.
    ''' </summary>
    Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
        Try
            Call lClose()

        Catch ex As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        Try
            ' Buttons are disabled while the grid reloads, so an export or a second search cannot
            ' start on a half-built grid.
            Call LigDesBotoes(False)
            Call lAtualizaList()
            ' lAtualizaList and CarregarGrid both handle their own exceptions, so this re-enable
            ' is reached even when loading fails.
            Call LigDesBotoes(True)

        Catch excep As System.Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Reloads the grid, then selects, focuses and scrolls to the first row when there is one.
    ''' A failed load is reported by CarregarGrid, which then leaves the grid empty.
    ''' </summary>
    Private Sub lAtualizaList()

        Try
            Call CarregarGrid()

            ' The selection and scroll steps index item 0, so they only run when CarregarGrid
            ' produced at least one row. After a failed load the grid is cleared and this block is
            ' skipped.
            If lvwMedicao.Items.Count <> 0 Then
                lvwMedicao.Focus()
                lvwMedicao.Items.Item(0).Selected = True
                lvwMedicao.FocusedItem = lvwMedicao.Items.Item(0)
                lvwMedicao.Items.Item(0).EnsureVisible()
            End If

        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' Clears both rows and columns and rebuilds the 37 column headers from scratch, so every load
    ''' starts from the same layout. CarregarGrid calls it first, and the header order here defines
    ''' the position of every field in the rows and in the exported file.
    ''' </summary>
    Sub PrepararListView()
        Try
            lvwMedicao.Items.Clear()
            lvwMedicao.Columns.Clear()

            ' Columns are added with an empty key, the header text and a width. This first column
            ' holds the medidor ID from the item text and is 50 pixels wide; all the others are
            ' 100.
            lvwMedicao.Columns.Add(String.Empty, "Código Medidor", 50)
            lvwMedicao.Columns.Add(String.Empty, "Número Medidor", 100)
            lvwMedicao.Columns.Add(String.Empty, "Transformador", 100)
            lvwMedicao.Columns.Add(String.Empty, "Tipo de Fases", 100)
            lvwMedicao.Columns.Add(String.Empty, "Tipo de Medidor", 100)
            lvwMedicao.Columns.Add(String.Empty, "Fabricantes", 100)
            lvwMedicao.Columns.Add(String.Empty, "Tipo de Grandeza Medida", 100)
            lvwMedicao.Columns.Add(String.Empty, "Medidor Tipo de Padrão da Medição", 100)
            lvwMedicao.Columns.Add(String.Empty, "Disjuntor", 100)
            lvwMedicao.Columns.Add(String.Empty, "Bobina de Tensão", 100)
            lvwMedicao.Columns.Add(String.Empty, "Bobina de Corrente", 100)
            lvwMedicao.Columns.Add(String.Empty, "Situação do Medidor", 100)
            lvwMedicao.Columns.Add(String.Empty, "Fase de Ligação do Medidor", 100)
            lvwMedicao.Columns.Add(String.Empty, "Modelo", 100)
            lvwMedicao.Columns.Add(String.Empty, "Número de Digitos", 100)

            ' Positions 15 through 22 hold the unidade consumidora fields, matching the second
            ' block of SubItems.Add calls in CarregarGrid.
            lvwMedicao.Columns.Add(String.Empty, "Código da Unidade Consumidora", 100)
            lvwMedicao.Columns.Add(String.Empty, "Situação da Unidade Consumidora", 100)
            lvwMedicao.Columns.Add(String.Empty, "Grupo", 100)
            lvwMedicao.Columns.Add(String.Empty, "Zona", 100)
            lvwMedicao.Columns.Add(String.Empty, "Livro", 100)
            lvwMedicao.Columns.Add(String.Empty, "Conta", 100)
            lvwMedicao.Columns.Add(String.Empty, "Nome", 100)
            lvwMedicao.Columns.Add(String.Empty, "Situação U.C. Comercial", 100)

            ' Positions 23 and 24 come from the ramal link of the unidade consumidora. Positions
            ' 25 through 36 below come from the ramal record itself.
            lvwMedicao.Columns.Add(String.Empty, "Ramal Tipo de Padrão da Medição", 100)
            lvwMedicao.Columns.Add(String.Empty, "Ramal Situação U.C.", 100)

            lvwMedicao.Columns.Add(String.Empty, "Código do Ramal", 100)
            lvwMedicao.Columns.Add(String.Empty, "Ramal Formação", 100)
            lvwMedicao.Columns.Add(String.Empty, "Ramal Isolação", 100)
            lvwMedicao.Columns.Add(String.Empty, "Ramal Material", 100)
            lvwMedicao.Columns.Add(String.Empty, "Ramal Tensão Isolação", 100)
            lvwMedicao.Columns.Add(String.Empty, "Ramal Situação", 100)
            lvwMedicao.Columns.Add(String.Empty, "Ramal Proprietário", 100)
            lvwMedicao.Columns.Add(String.Empty, "Ramal Fase de Ligação", 100)
            lvwMedicao.Columns.Add(String.Empty, "Ramal Tipo de Ligação", 100)
            lvwMedicao.Columns.Add(String.Empty, "Bitola", 100)
            lvwMedicao.Columns.Add(String.Empty, "Comprimento", 100)
            lvwMedicao.Columns.Add(String.Empty, "Ramal Descrição", 100)

        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Builds one grid row per medidor returned by the first query. For each medidor it queries the
    ''' linked unidades consumidoras, for each unidade its ramal links, and for each link the ramal
    ''' record. The lookup values live in variables declared once for the whole method, and each
    ''' inner loop overwrites them. The row added after the loops therefore shows the last unidade,
    ''' link and ramal visited. Each level resets its own fields and deeper ones when its query
    ''' returns nothing.
    ''' </summary>
    Sub CarregarGrid()

        Dim mItem As ListViewItem


        Dim idMedidor As Integer
        Dim numero As String
        Dim idTransformador, idTipoFase, idTipoMedidor, idFabricante, idTipoGrandezaMedida, idTipoPadraoMedicao, idDisjuntor, idBobinaTensao, idBobinaCorrente, idSituacaoMedidor As Integer
        Dim tipoFase, tipoMedidor, fabricante, tipoGrandezaMedida, tipoPadraoMedicao, disjuntor, bobinaTensao, bobinaCorrente, situacaoMedidor, faseLigacao, modelo, numeroDigitos As String

        Dim idUndConsumidora, idMedidoSituacao As Integer
        Dim situacaoUndConsumidora, grupo As String
        Dim idConsumidor, idUndCons As Integer
        Dim zona, livro, conta, nome As String
        Dim situacao As String

        Dim idRamalMedidor, ramalUndConsumidora, idRamal, idRamalMedidorTipoPadraoMedicao As Integer
        Dim ramalTipoPadraoMedicao As String
        Dim idRamalSituacaoUndCons As Integer
        Dim ramalSituacaoUndCons As String

        Dim codigoRamal, idRamalFormacao, idRamalIsolacao, idRamalMaterial, idRamalTensaoIsolacao, idSituaoRamal, idProprietario As Integer
        Dim ramalFormacao, ramalIsolacao, ramalMaterial, ramalTensaoIsolacao, situacaoRamal, proprietario As String

        Dim faseLigacaoRamal, tipoLigacao, bitola, comprimento, descrecaoRamal As String

        ' One filter entity and one repository are created per level and reused for every lookup.
        ' Before each query only the single key property is assigned: IDMEDIDOR,
        ' IDUNIDADE_CONSUMIDORA or ID.
        Dim oEntMed As New entidadeMedidores
        Dim oBllMed As New repositorioMedidores
        Dim oEntMedUndConsumidora As New entidadeMedidoresUnidadeConsumidora
        Dim oBllMedUndConsumidora As New repositorioMedidoresUnidadeConsumidora
        Dim oEntRamMedUndConsumidora As New entidadeRamalUnidadeConsumidora
        Dim oBllRamMedUndConsumidora As New repositorioRamalUnidadeConsumidora

        Dim oEntRam As New entidadeRamal
        Dim oBllRam As New repositorioRamal


        ' The repository results are held as Object, and Count plus the For Each are resolved
        ' late-bound. Together with the IIf results assigned to typed variables, this depends on
        ' Option Strict Off at the top of the file.
        Dim objTabela, objTabela2, objTabela3, objTabela4 As Object


        Try
            ' The grid is reset before querying. Even when the query returns nothing or throws, no
            ' rows from an earlier search remain.
            Call PrepararListView()

            ' A fresh entidadeMedidores with no properties assigned is passed as the filter, and
            ' the repository decides which medidores come back.
            objTabela = oBllMed.SelectOthersTables(oEntMed)

            ' With an empty result the grid keeps only its headers and the progress bar is never
            ' started.
            If objTabela.Count > 0 Then

                BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, objTabela.Count, " Medição ")

                For Each oMedidor As entidadeMedidores In objTabela
                    ' Each related entity left empty by the repository gets a new instance before
                    ' its DESCRICAO is read. The reads below therefore never hit a null reference,
                    ' and any related instance the repository set is kept. The same pattern repeats
                    ' in each inner loop.
                    If oMedidor.entidadeTIPOFASE Is Nothing Then oMedidor.entidadeTIPOFASE = New entidadeTipoFase
                    If oMedidor.entidadeTIPOMEDIDOR Is Nothing Then oMedidor.entidadeTIPOMEDIDOR = New entidadeTipoMedidor
                    If oMedidor.entidadeFABRICANTE Is Nothing Then oMedidor.entidadeFABRICANTE = New entidadeFabricante
                    If oMedidor.entidadeTIPOGRANDEZAMEDIDA Is Nothing Then oMedidor.entidadeTIPOGRANDEZAMEDIDA = New entidadeTipoGrandezaMedida
                    If oMedidor.entidadeTIPOPADRAOMEDICAO Is Nothing Then oMedidor.entidadeTIPOPADRAOMEDICAO = New entidadeTipoPadraoMedicao
                    If oMedidor.entidadeDISJUNTOR Is Nothing Then oMedidor.entidadeDISJUNTOR = New entidadeDisjuntor
                    If oMedidor.entidadeBOBINATENSAO Is Nothing Then oMedidor.entidadeBOBINATENSAO = New entidadeBobinaTensao
                    If oMedidor.entidadeBOBINACORRENTE Is Nothing Then oMedidor.entidadeBOBINACORRENTE = New entidadeBobinaCorrente
                    If oMedidor.entidadeSITUACAO Is Nothing Then oMedidor.entidadeSITUACAO = New entidadeSituacao

                    ' Each database field falls back to 0 for numbers or "" for text when it holds
                    ' DBNull. IIf returns Object, which is converted implicitly into the typed
                    ' variable, and text values are also trimmed.
                    idMedidor = IIf(IsDBNull(oMedidor.ID), 0, oMedidor.ID)
                    numero = Trim(IIf(IsDBNull(oMedidor.NUMERO), "", oMedidor.NUMERO))
                    idTransformador = IIf(IsDBNull(oMedidor.IDTRANSFORMADOR), 0, oMedidor.IDTRANSFORMADOR)
                    idTipoFase = IIf(IsDBNull(oMedidor.IDTIPO_FASES), 0, oMedidor.IDTIPO_FASES)
                    idTipoMedidor = IIf(IsDBNull(oMedidor.IDTIPO_MEDIDOR), 0, oMedidor.IDTIPO_MEDIDOR)
                    idFabricante = IIf(IsDBNull(oMedidor.IDFABRICANTES), 0, oMedidor.IDFABRICANTES)
                    idTipoGrandezaMedida = IIf(IsDBNull(oMedidor.IDTIPO_GRANDEZA_MEDIDA), 0, oMedidor.IDTIPO_GRANDEZA_MEDIDA)
                    idTipoPadraoMedicao = IIf(IsDBNull(oMedidor.IDTIPO_PADRAO_MEDICAO), 0, oMedidor.IDTIPO_PADRAO_MEDICAO)
                    idDisjuntor = IIf(IsDBNull(oMedidor.IDDISJUNTOR), 0, oMedidor.IDDISJUNTOR)
                    idBobinaTensao = IIf(IsDBNull(oMedidor.IDBOBINA_TENSAO), 0, oMedidor.IDBOBINA_TENSAO)
                    idBobinaCorrente = IIf(IsDBNull(oMedidor.IDBOBINA_CORRENTE), 0, oMedidor.IDBOBINA_CORRENTE)
                    idSituacaoMedidor = IIf(IsDBNull(oMedidor.IDBOBINA_CORRENTE), 0, oMedidor.IDBOBINA_CORRENTE)

                    tipoFase = Trim(IIf(IsDBNull(oMedidor.entidadeTIPOFASE.DESCRICAO), "", oMedidor.entidadeTIPOFASE.DESCRICAO))
                    tipoMedidor = Trim(IIf(IsDBNull(oMedidor.entidadeTIPOMEDIDOR.DESCRICAO), "", oMedidor.entidadeTIPOMEDIDOR.DESCRICAO))
                    fabricante = Trim(IIf(IsDBNull(oMedidor.entidadeFABRICANTE.DESCRICAO), "", oMedidor.entidadeFABRICANTE.DESCRICAO))
                    tipoGrandezaMedida = Trim(IIf(IsDBNull(oMedidor.entidadeTIPOGRANDEZAMEDIDA.DESCRICAO), "", oMedidor.entidadeTIPOGRANDEZAMEDIDA.DESCRICAO))
                    tipoPadraoMedicao = Trim(IIf(IsDBNull(oMedidor.entidadeTIPOPADRAOMEDICAO.DESCRICAO), "", oMedidor.entidadeTIPOPADRAOMEDICAO.DESCRICAO))
                    disjuntor = Trim(IIf(IsDBNull(oMedidor.entidadeDISJUNTOR.DESCRICAO), "", oMedidor.entidadeDISJUNTOR.DESCRICAO))
                    bobinaTensao = Trim(IIf(IsDBNull(oMedidor.entidadeBOBINATENSAO.DESCRICAO), "", oMedidor.entidadeBOBINATENSAO.DESCRICAO))
                    bobinaCorrente = Trim(IIf(IsDBNull(oMedidor.entidadeBOBINACORRENTE.DESCRICAO), "", oMedidor.entidadeBOBINACORRENTE.DESCRICAO))
                    situacaoMedidor = Trim(IIf(IsDBNull(oMedidor.entidadeSITUACAO.DESCRICAO), "", oMedidor.entidadeSITUACAO.DESCRICAO))

                    faseLigacao = Trim(IIf(IsDBNull(oMedidor.FASE_LIGACAO), "", oMedidor.FASE_LIGACAO))
                    modelo = Trim(IIf(IsDBNull(oMedidor.MODELO), "", oMedidor.MODELO))
                    numeroDigitos = Trim(IIf(IsDBNull(oMedidor.NUMERO_DIGITOS), "", oMedidor.NUMERO_DIGITOS))

                    ' Only IDMEDIDOR is set on the shared filter, so the unidade query is keyed by
                    ' the current medidor.
                    oEntMedUndConsumidora.IDMEDIDOR = idMedidor

                    objTabela2 = oBllMedUndConsumidora.SelectOthersTables_1(oEntMedUndConsumidora)
                    ' When several unidades are linked, this loop visits them all, but the row
                    ' keeps only the values of the last one visited.
                    If objTabela2.Count > 0 Then
                        For Each oMedUndConsumidora As entidadeMedidoresUnidadeConsumidora In objTabela2
                            If oMedUndConsumidora.entidadeSITUACAO Is Nothing Then oMedUndConsumidora.entidadeSITUACAO = New entidadeSituacao
                            If oMedUndConsumidora.entidadeUNIDADECONSUMIDORA Is Nothing Then oMedUndConsumidora.entidadeUNIDADECONSUMIDORA = New entidadeUnidadeConsumidora

                            idUndConsumidora = IIf(IsDBNull(oMedUndConsumidora.IDUNIDADE_CONSUMIDORA), 0, oMedUndConsumidora.IDUNIDADE_CONSUMIDORA)
                            idMedidoSituacao = IIf(IsDBNull(oMedUndConsumidora.IDSITUACAO), 0, oMedUndConsumidora.IDSITUACAO)
                            situacaoUndConsumidora = Trim(IIf(IsDBNull(oMedUndConsumidora.entidadeSITUACAO.DESCRICAO), "", oMedUndConsumidora.entidadeSITUACAO.DESCRICAO))
                            grupo = Trim(IIf(IsDBNull(oMedUndConsumidora.entidadeUNIDADECONSUMIDORA.GRUPO), "", oMedUndConsumidora.entidadeUNIDADECONSUMIDORA.GRUPO))
                            idConsumidor = IIf(IsDBNull(oMedUndConsumidora.entidadeUNIDADECONSUMIDORA.CONS_ID), 0, oMedUndConsumidora.entidadeUNIDADECONSUMIDORA.CONS_ID)
                            idUndCons = IIf(IsDBNull(oMedUndConsumidora.entidadeUNIDADECONSUMIDORA.UNID_ID), 0, oMedUndConsumidora.entidadeUNIDADECONSUMIDORA.UNID_ID)
                            zona = Trim(IIf(IsDBNull(oMedUndConsumidora.entidadeUNIDADECONSUMIDORA.ZONA), "", oMedUndConsumidora.entidadeUNIDADECONSUMIDORA.ZONA))
                            livro = Trim(IIf(IsDBNull(oMedUndConsumidora.entidadeUNIDADECONSUMIDORA.LIVRO), "", oMedUndConsumidora.entidadeUNIDADECONSUMIDORA.LIVRO))
                            conta = Trim(IIf(IsDBNull(oMedUndConsumidora.entidadeUNIDADECONSUMIDORA.CONTA), "", oMedUndConsumidora.entidadeUNIDADECONSUMIDORA.CONTA))
                            nome = Trim(IIf(IsDBNull(oMedUndConsumidora.entidadeUNIDADECONSUMIDORA.NOME), "", oMedUndConsumidora.entidadeUNIDADECONSUMIDORA.NOME))
                            ' Unlike the other text fields, a DBNull SITUACAO becomes "N" and is
                            ' not trimmed. When the medidor has no unidade at all, the reset below
                            ' sets it to an empty string instead.
                            situacao = IIf(IsDBNull(oMedUndConsumidora.entidadeUNIDADECONSUMIDORA.SITUACAO), "N", oMedUndConsumidora.entidadeUNIDADECONSUMIDORA.SITUACAO)

                            oEntRamMedUndConsumidora.IDUNIDADE_CONSUMIDORA = idUndConsumidora

                            ' The third level looks up ramal links for the unidade just read. Its
                            ' results overwrite the ramal-link variables in the same last-one-wins
                            ' way.
                            objTabela3 = oBllRamMedUndConsumidora.SelectOthersTables_1(oEntRamMedUndConsumidora)
                            If objTabela3.Count > 0 Then
                                For Each oRamMedUndConsumidora As entidadeRamalUnidadeConsumidora In objTabela3
                                    If oRamMedUndConsumidora.entidadeSITUACAO Is Nothing Then oRamMedUndConsumidora.entidadeSITUACAO = New entidadeSituacao
                                    If oRamMedUndConsumidora.entidadeTIPOPADRAOMEDICAO Is Nothing Then oRamMedUndConsumidora.entidadeTIPOPADRAOMEDICAO = New entidadeTipoPadraoMedicao

                                    idRamalMedidor = IIf(IsDBNull(oRamMedUndConsumidora.ID), 0, oRamMedUndConsumidora.ID)
                                    ramalUndConsumidora = IIf(IsDBNull(oRamMedUndConsumidora.IDUNIDADE_CONSUMIDORA), 0, oRamMedUndConsumidora.IDUNIDADE_CONSUMIDORA)
                                    idRamal = IIf(IsDBNull(oRamMedUndConsumidora.IDRAMAL), 0, oRamMedUndConsumidora.IDRAMAL)
                                    idRamalMedidorTipoPadraoMedicao = IIf(IsDBNull(oRamMedUndConsumidora.IDTIPO_PADRAO_MEDICAO), 0, oRamMedUndConsumidora.IDTIPO_PADRAO_MEDICAO)
                                    ramalTipoPadraoMedicao = Trim(IIf(IsDBNull(oRamMedUndConsumidora.entidadeTIPOPADRAOMEDICAO.DESCRICAO), "", oRamMedUndConsumidora.entidadeTIPOPADRAOMEDICAO.DESCRICAO))
                                    idRamalSituacaoUndCons = IIf(IsDBNull(oRamMedUndConsumidora.IDSITUACAO), 0, oRamMedUndConsumidora.IDSITUACAO)
                                    ramalSituacaoUndCons = Trim(IIf(IsDBNull(oRamMedUndConsumidora.entidadeSITUACAO.DESCRICAO), "", oRamMedUndConsumidora.entidadeSITUACAO.DESCRICAO))

                                    ' The ramal ID from the link becomes the filter for the final
                                    ' lookup, which supplies positions 25 to 36 of the row.
                                    oEntRam.ID = idRamal

                                    objTabela4 = oBllRam.SelectOthersTables(oEntRam)
                                    If objTabela4.Count > 0 Then
                                        For Each oRamal As entidadeRamal In objTabela4
                                            If oRamal.entidadeRAMALFORMACAO Is Nothing Then oRamal.entidadeRAMALFORMACAO = New entidadeRamalFormacao
                                            If oRamal.entidadeRAMALISOLACAO Is Nothing Then oRamal.entidadeRAMALISOLACAO = New entidadeRamalIsolacao
                                            If oRamal.entidadeRAMALMATERIAL Is Nothing Then oRamal.entidadeRAMALMATERIAL = New entidadeRamalMaterial
                                            If oRamal.entidadeRAMALTENSAOISOLACAO Is Nothing Then oRamal.entidadeRAMALTENSAOISOLACAO = New entidadeRamalTensaoIsolacao
                                            If oRamal.entidadeSITUACAO Is Nothing Then oRamal.entidadeSITUACAO = New entidadeSituacao
                                            If oRamal.entidadePROPRIETARIO Is Nothing Then oRamal.entidadePROPRIETARIO = New entidadeProprietario

                                            codigoRamal = IIf(IsDBNull(oRamal.ID), 0, oRamal.ID)
                                            idRamalFormacao = IIf(IsDBNull(oRamal.IDRAMAL_FORMACAO), 0, oRamal.IDRAMAL_FORMACAO)
                                            ramalFormacao = Trim(IIf(IsDBNull(oRamal.entidadeRAMALFORMACAO.DESCRICAO), "", oRamal.entidadeRAMALFORMACAO.DESCRICAO))
                                            idRamalIsolacao = IIf(IsDBNull(oRamal.IDRAMAL_ISOLACAO), 0, oRamal.IDRAMAL_ISOLACAO)
                                            ramalIsolacao = Trim(IIf(IsDBNull(oRamal.entidadeRAMALISOLACAO.DESCRICAO), "", oRamal.entidadeRAMALISOLACAO.DESCRICAO))
                                            idRamalMaterial = IIf(IsDBNull(oRamal.IDRAMAL_MATERIAL), 0, oRamal.IDRAMAL_MATERIAL)
                                            ramalMaterial = Trim(IIf(IsDBNull(oRamal.entidadeRAMALMATERIAL.DESCRICAO), "", oRamal.entidadeRAMALMATERIAL.DESCRICAO))
                                            idRamalTensaoIsolacao = IIf(IsDBNull(oRamal.IDRAMAL_TENSAO_ISOLACAO), 0, oRamal.IDRAMAL_TENSAO_ISOLACAO)
                                            ramalTensaoIsolacao = Trim(IIf(IsDBNull(oRamal.entidadeRAMALTENSAOISOLACAO.DESCRICAO), "", oRamal.entidadeRAMALTENSAOISOLACAO.DESCRICAO))
                                            idSituaoRamal = IIf(IsDBNull(oRamal.IDSITUACAO), 0, oRamal.IDSITUACAO)
                                            situacaoRamal = Trim(IIf(IsDBNull(oRamal.entidadeSITUACAO.DESCRICAO), "", oRamal.entidadeSITUACAO.DESCRICAO))
                                            idProprietario = IIf(IsDBNull(oRamal.IDPROPRIETARIO), 0, oRamal.IDPROPRIETARIO)
                                            proprietario = Trim(IIf(IsDBNull(oRamal.entidadePROPRIETARIO.DESCRICAO), "", oRamal.entidadePROPRIETARIO.DESCRICAO))
                                            faseLigacaoRamal = Trim(IIf(IsDBNull(oRamal.FASE_LIGACAO), "", oRamal.FASE_LIGACAO))
                                            tipoLigacao = Trim(IIf(IsDBNull(oRamal.TIPO_LIGACAO), "", oRamal.TIPO_LIGACAO))
                                            bitola = Trim(IIf(IsDBNull(oRamal.BITOLA), "", oRamal.BITOLA))
                                            comprimento = Trim(IIf(IsDBNull(oRamal.COMPRIMENTO), "", oRamal.COMPRIMENTO))
                                            descrecaoRamal = Trim(IIf(IsDBNull(oRamal.DESCRICAO), "", oRamal.DESCRICAO))
                                        Next
                                    Else

                                        ' When a link points to no ramal record, the ramal fields
                                        ' are cleared. Otherwise they would still hold values from
                                        ' an earlier link or medidor.
                                        codigoRamal = 0
                                        idRamalFormacao = 0
                                        ramalFormacao = String.Empty
                                        idRamalIsolacao = 0
                                        ramalIsolacao = String.Empty
                                        idRamalMaterial = 0
                                        ramalMaterial = String.Empty
                                        idRamalTensaoIsolacao = 0
                                        ramalTensaoIsolacao = String.Empty
                                        idSituaoRamal = 0
                                        situacaoRamal = String.Empty
                                        idProprietario = 0
                                        proprietario = String.Empty
                                        faseLigacaoRamal = String.Empty
                                        tipoLigacao = String.Empty
                                        bitola = String.Empty
                                        comprimento = String.Empty
                                        descrecaoRamal = String.Empty

                                    End If
                                Next
                            Else

                                ' When a unidade has no ramal link, both the link fields and the
                                ' ramal fields are cleared, for the same reason as above.
                                idRamalMedidor = 0
                                ramalUndConsumidora = 0
                                idRamal = 0
                                idRamalMedidorTipoPadraoMedicao = 0
                                ramalTipoPadraoMedicao = String.Empty
                                idRamalSituacaoUndCons = 0
                                ramalSituacaoUndCons = String.Empty

                                codigoRamal = 0
                                idRamalFormacao = 0
                                ramalFormacao = String.Empty
                                idRamalIsolacao = 0
                                ramalIsolacao = String.Empty
                                idRamalMaterial = 0
                                ramalMaterial = String.Empty
                                idRamalTensaoIsolacao = 0
                                ramalTensaoIsolacao = String.Empty
                                idSituaoRamal = 0
                                situacaoRamal = String.Empty
                                idProprietario = 0
                                proprietario = String.Empty
                                faseLigacaoRamal = String.Empty
                                tipoLigacao = String.Empty
                                bitola = String.Empty
                                comprimento = String.Empty
                                descrecaoRamal = String.Empty
                            End If

                        Next
                    Else
                        ' When a medidor has no unidade, every field from the three inner levels
                        ' is cleared. The variables live outside the medidor loop, so without this
                        ' the row would repeat the previous medidor's unidade and ramal data.
                        idUndConsumidora = 0
                        idMedidoSituacao = 0
                        situacaoUndConsumidora = String.Empty
                        grupo = String.Empty
                        idConsumidor = 0
                        idUndCons = 0
                        zona = String.Empty
                        livro = String.Empty
                        conta = String.Empty
                        nome = String.Empty
                        situacao = String.Empty
                        idRamalMedidor = 0
                        ramalUndConsumidora = 0
                        idRamal = 0
                        idRamalMedidorTipoPadraoMedicao = 0
                        ramalTipoPadraoMedicao = String.Empty
                        idRamalSituacaoUndCons = 0
                        ramalSituacaoUndCons = String.Empty

                        codigoRamal = 0
                        idRamalFormacao = 0
                        ramalFormacao = String.Empty
                        idRamalIsolacao = 0
                        ramalIsolacao = String.Empty
                        idRamalMaterial = 0
                        ramalMaterial = String.Empty
                        idRamalTensaoIsolacao = 0
                        ramalTensaoIsolacao = String.Empty
                        idSituaoRamal = 0
                        situacaoRamal = String.Empty
                        idProprietario = 0
                        proprietario = String.Empty
                        faseLigacaoRamal = String.Empty
                        tipoLigacao = String.Empty
                        bitola = String.Empty
                        comprimento = String.Empty
                        descrecaoRamal = String.Empty
                    End If

                    ' Progress advances once per medidor, matching the total passed when the bar
                    ' was started above.
                    BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0, " Medição ")

                    ' The medidor ID is used as both the item key and the first-column text, with
                    ' an empty image key. The 36 SubItems.Add calls that follow must stay in
                    ' PrepararListView's column order.
                    mItem = lvwMedicao.Items.Add(idMedidor.ToString, idMedidor.ToString, String.Empty)
                    mItem.SubItems.Add(numero)
                    mItem.SubItems.Add(CStr(idTransformador))
                    mItem.SubItems.Add(tipoFase)
                    mItem.SubItems.Add(tipoMedidor)
                    mItem.SubItems.Add(fabricante)
                    mItem.SubItems.Add(tipoGrandezaMedida)
                    mItem.SubItems.Add(tipoPadraoMedicao)
                    mItem.SubItems.Add(disjuntor)
                    mItem.SubItems.Add(bobinaTensao)
                    mItem.SubItems.Add(bobinaCorrente)
                    mItem.SubItems.Add(situacaoMedidor)
                    mItem.SubItems.Add(faseLigacao)
                    mItem.SubItems.Add(modelo)
                    mItem.SubItems.Add(numeroDigitos)

                    ' The CStr calls on variables that are already strings leave them unchanged;
                    ' only the Integer IDs are actually converted to text.
                    mItem.SubItems.Add(CStr(idUndConsumidora))
                    mItem.SubItems.Add(CStr(situacaoUndConsumidora))
                    mItem.SubItems.Add(CStr(grupo))
                    mItem.SubItems.Add(CStr(zona))
                    mItem.SubItems.Add(CStr(livro))
                    mItem.SubItems.Add(CStr(conta))
                    mItem.SubItems.Add(CStr(nome))
                    mItem.SubItems.Add(CStr(situacao))

                    mItem.SubItems.Add(CStr(ramalTipoPadraoMedicao))
                    mItem.SubItems.Add(CStr(ramalSituacaoUndCons))


                    mItem.SubItems.Add(CStr(codigoRamal))
                    mItem.SubItems.Add(CStr(ramalFormacao))
                    mItem.SubItems.Add(CStr(ramalIsolacao))
                    mItem.SubItems.Add(CStr(ramalMaterial))
                    mItem.SubItems.Add(CStr(ramalTensaoIsolacao))
                    mItem.SubItems.Add(CStr(situacaoRamal))
                    mItem.SubItems.Add(CStr(proprietario))
                    mItem.SubItems.Add(CStr(faseLigacaoRamal))
                    mItem.SubItems.Add(CStr(tipoLigacao))
                    mItem.SubItems.Add(CStr(bitola))
                    mItem.SubItems.Add(CStr(comprimento))
                    mItem.SubItems.Add(CStr(descrecaoRamal))

                Next

            End If

        Catch ex As System.Exception
            ' Any failure during loading empties the grid, so no partial result stays visible.
            ' cmdExporta then refuses to export, because its row-count check fails.
            lvwMedicao.Items.Clear()
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Closes the form. Any exception raised while closing is caught here and ignored.
    ''' </summary>
    Private Sub lClose()

        Try
            Me.Close()

        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' Enables or disables the search, export, close and file-picker buttons together. cmdImprimir
    ''' is set to disabled whatever the argument is.
    ''' </summary>
    Private Sub LigDesBotoes(ByVal ablnTipo As Boolean)
        Try
            cmdLocalizar.Enabled = ablnTipo
            cmdExporta.Enabled = ablnTipo
            cmdImprimir.Enabled = False
            cmdFechar.Enabled = ablnTipo
            cmdArquivo.Enabled = ablnTipo

        Catch ex As Exception

        End Try
    End Sub

End Class
