' Declares the controls of a Windows Forms window (file and folder choice, group and
' reference-month options, a list, progress and message display) and prepares it when it loads.
' The load handler resets the selection and text fields, shows one option only for certain company
' acronyms, fills the month picker from configuration and then brings the temporary NF3e tables up
' to the column layout they need. AtualizarTabela runs last and catches its own errors, so a
' failed column addition is reported without reaching the load handler's catch.
Imports System.ComponentModel
Imports System.DirectoryServices
Imports MetroFramework
Imports System.Drawing.Printing
Imports GemBox.Spreadsheet
Imports Microsoft.VisualBasic.Compatibility

Imports dalmera
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports System.Windows.Forms


Imports dalmera.Util

Partial Public Class frmExportaNF3E
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each control is held in a WithEvents field, which lets methods of this partial class attach
    ''' to its events with Handles clauses; the Public ones can also be reached directly from other
    ''' code.
    ''' </summary>
    Public WithEvents cmdArquivo As System.Windows.Forms.Button
    Public WithEvents txtArquivo As System.Windows.Forms.TextBox
    Public WithEvents cmdExporta As System.Windows.Forms.Button
    Public WithEvents cmdFechar As System.Windows.Forms.Button
    Friend WithEvents fbd1 As System.Windows.Forms.FolderBrowserDialog
    Public WithEvents fmeGrupo As System.Windows.Forms.GroupBox
    Public WithEvents opbGrupoA As System.Windows.Forms.RadioButton
    Public WithEvents opbGrupoB As System.Windows.Forms.RadioButton
    Public WithEvents fmeReferencia As System.Windows.Forms.GroupBox
    Public WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
    Public WithEvents lblMesAno As System.Windows.Forms.Label
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Public WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Public WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Public WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Public WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents ProgressBar As System.Windows.Forms.ProgressBar
    Public WithEvents lblPerc As System.Windows.Forms.Label
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents fmeAux As System.Windows.Forms.GroupBox
    Public WithEvents chkNfTrans As System.Windows.Forms.CheckBox
    Public WithEvents lvwEnviarNF3e As System.Windows.Forms.ListView
    Public WithEvents frameDados1 As System.Windows.Forms.Panel
    Public WithEvents Frame1 As System.Windows.Forms.Panel
    Public WithEvents cmdCancelar As System.Windows.Forms.Button
    Public WithEvents txtNF As System.Windows.Forms.TextBox
    Public WithEvents labelNF As System.Windows.Forms.Label
    Public WithEvents labelObservacao As System.Windows.Forms.Label
    Friend WithEvents txtObservacao As System.Windows.Forms.RichTextBox
    Public WithEvents cmdFiltrar As System.Windows.Forms.Button
    Public WithEvents fmeEnviado As System.Windows.Forms.GroupBox
    Public WithEvents opbSim As System.Windows.Forms.RadioButton
    Public WithEvents opbNao As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDiretorio As System.Windows.Forms.TextBox
    Friend WithEvents btLimparTipoLogradouro As System.Windows.Forms.Button
    Friend WithEvents btnDiretorio As System.Windows.Forms.Button
    Public WithEvents btn_Exportar As System.Windows.Forms.Button
    Public WithEvents btn_Fechar As System.Windows.Forms.Button
    Friend WithEvents txtMensagem As System.Windows.Forms.RichTextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Only the load handler changes this box, making it visible for two specific company acronyms;
    ''' for any other acronym it keeps whatever visibility it was given elsewhere.
    ''' </summary>
    Public WithEvents chkIP As System.Windows.Forms.CheckBox
    Public WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Public WithEvents opbNormal As System.Windows.Forms.RadioButton
    Public WithEvents opbContingencia As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Order matters here: fields are reset and the month is set before the table upgrade, and an
    ''' exception in any earlier step jumps to the catch and skips AtualizarTabela entirely.
    ''' </summary>
    Private Sub frmExportaNF3E_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try

            ' Starts every load with an empty selection string, so no earlier selection carries
            ' into this session.
            listNF3eSelecionada = String.Empty

            Call SetaFrameDados(False)

            txtArquivo.Text = String.Empty
            txtDiretorio.Text = String.Empty

            If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "NORSAVEL" Then

                chkIP.Visible = True

            End If

            ' The configured value is parsed by CDate under the current culture, formatted to a
            ' dd/MM/yyyy string and converted back to a Date on assignment, which needs late
            ' conversion (Option Strict Off). An empty or unparsable setting makes CDate throw, so
            ' the table upgrade below does not run.
            dtpMesAno.Value = VB6.Format(CDate(GetConfig("mes.ano.faturamento", Nothing, Nothing, "")), "dd/MM/yyyy")

            Call AtualizarTabela()



        Catch ex As Exception
            ' Inside a Catch block VB fills the Err object, so Err.Description carries the caught
            ' exception's message, tagged with the routine name.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmExportaNF3E_Load" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Adds the columns the export needs to the temporary invoice tables, one column per block.
    ''' Each block checks information_schema first, so repeated opens only add what is still absent.
    ''' A failure in one block is shown to the user and skips every block after it; new
    ''' columns are safest appended at the end.
    ''' </summary>
    Private Sub AtualizarTabela()

        Try

            ' One entity and repository pair is used for the information_schema lookups and a
            ' second pair for the ALTER statements; each pair is reused across all blocks by
            ' overwriting QUERY_NAME.
            Dim strSQL As String = String.Empty
            Dim LISTA As DataTable = Nothing
            Dim objentidade As entidadeAtualizaBancoDados = New entidadeAtualizaBancoDados
            Dim objrepositorio As repositorioAtualizaBancoDados = New repositorioAtualizaBancoDados
            Dim objentidadeCON As entidadeAtualizaBancoDados = New entidadeAtualizaBancoDados
            Dim objrepositorioCON As repositorioAtualizaBancoDados = New repositorioAtualizaBancoDados

            strSQL = "Select * From  information_schema.COLUMNS Where COLUMN_NAME = 'QFATURADA' And TABLE_NAME = 'TEMP_ITEM_FATURA_B_NF3E' "

            ' The schema filter doubles any single quote in the acronym, so an acronym of O'X
            ' becomes TABLE_SCHEMA = 'FATF_O''X'. With an empty acronym no schema filter is added,
            ' and a matching column in any schema counts as already present.
            If Not gstrEmpresa_Sigla = "" Then strSQL += "And TABLE_SCHEMA = 'FATF_" & Replace(gstrEmpresa_Sigla, "'", "''") & "' "

            objentidadeCON.QUERY_NAME = strSQL

            LISTA = objrepositorioCON.Consultar(objentidadeCON)

            ' Zero rows means the column was not found under the filter above, so it is added; any
            ' row at all skips the ALTER.
            If LISTA.Rows.Count = 0 Then

                ' The ALTER names the table without a schema, so it acts on the connection's
                ' current schema, while the lookup above looks at FATF_ plus the acronym.
                strSQL = "alter table TEMP_ITEM_FATURA_B_NF3E add QFATURADA varchar(50)"

                objentidade.QUERY_NAME = strSQL

                objrepositorio.Execute(objentidade)

            End If
            ' VITEM and VPROD follow the same check-then-add pattern and are also created as
            ' varchar(50) text.
            strSQL = "Select * From  information_schema.COLUMNS Where COLUMN_NAME = 'VITEM' And TABLE_NAME = 'TEMP_ITEM_FATURA_B_NF3E' "

            If Not gstrEmpresa_Sigla = "" Then strSQL += "And TABLE_SCHEMA = 'FATF_" & Replace(gstrEmpresa_Sigla, "'", "''") & "' "

            objentidadeCON.QUERY_NAME = strSQL

            LISTA = objrepositorioCON.Consultar(objentidadeCON)

            If LISTA.Rows.Count = 0 Then

                strSQL = "alter table TEMP_ITEM_FATURA_B_NF3E add VITEM varchar(50)"

                objentidade.QUERY_NAME = strSQL

                objrepositorio.Execute(objentidade)

            End If

            strSQL = "Select * From  information_schema.COLUMNS Where COLUMN_NAME = 'VPROD' And TABLE_NAME = 'TEMP_ITEM_FATURA_B_NF3E' "

            If Not gstrEmpresa_Sigla = "" Then strSQL += "And TABLE_SCHEMA = 'FATF_" & Replace(gstrEmpresa_Sigla, "'", "''") & "' "

            objentidadeCON.QUERY_NAME = strSQL

            LISTA = objrepositorioCON.Consultar(objentidadeCON)

            If LISTA.Rows.Count = 0 Then

                strSQL = "alter table TEMP_ITEM_FATURA_B_NF3E add VPROD varchar(50)"

                objentidade.QUERY_NAME = strSQL

                objrepositorio.Execute(objentidade)

            End If


            ' ITEM_CONSUMIDO is created as a single-character column, so any value written to it
            ' must fit in one character.
            strSQL = "Select * From  information_schema.COLUMNS Where COLUMN_NAME = 'ITEM_CONSUMIDO' And TABLE_NAME = 'TEMP_ITEM_FATURA_B_NF3E' "

            If Not gstrEmpresa_Sigla = "" Then strSQL += "And TABLE_SCHEMA = 'FATF_" & Replace(gstrEmpresa_Sigla, "'", "''") & "' "

            objentidadeCON.QUERY_NAME = strSQL

            LISTA = objrepositorioCON.Consultar(objentidadeCON)

            If LISTA.Rows.Count = 0 Then

                strSQL = "alter table TEMP_ITEM_FATURA_B_NF3E add ITEM_CONSUMIDO VARCHAR(1)"

                objentidade.QUERY_NAME = strSQL

                objrepositorio.Execute(objentidade)

            End If

            ' The same jsondadossefaz_ori longtext column is added separately to
            ' temp_fatura_nf3e_a and to temp_fatura_nf3e_b, each with its own lookup, so one table
            ' can gain it even when the other already has it.
            strSQL = "Select * From  information_schema.COLUMNS Where COLUMN_NAME = 'jsondadossefaz_ori' And TABLE_NAME = 'temp_fatura_nf3e_a' "

            If Not gstrEmpresa_Sigla = "" Then strSQL += "And TABLE_SCHEMA = 'FATF_" & Replace(gstrEmpresa_Sigla, "'", "''") & "' "

            objentidadeCON.QUERY_NAME = strSQL

            LISTA = objrepositorioCON.Consultar(objentidadeCON)

            If LISTA.Rows.Count = 0 Then

                strSQL = "alter table temp_fatura_nf3e_a add jsondadossefaz_ori longtext"

                objentidade.QUERY_NAME = strSQL

                objrepositorio.Execute(objentidade)

            End If

            strSQL = "Select * From  information_schema.COLUMNS Where COLUMN_NAME = 'jsondadossefaz_ori' And TABLE_NAME = 'temp_fatura_nf3e_b' "

            If Not gstrEmpresa_Sigla = "" Then strSQL += "And TABLE_SCHEMA = 'FATF_" & Replace(gstrEmpresa_Sigla, "'", "''") & "' "

            objentidadeCON.QUERY_NAME = strSQL

            LISTA = objrepositorioCON.Consultar(objentidadeCON)

            If LISTA.Rows.Count = 0 Then

                strSQL = "alter table temp_fatura_nf3e_b add jsondadossefaz_ori longtext"

                objentidade.QUERY_NAME = strSQL

                objrepositorio.Execute(objentidade)

            End If


        Catch ex As Exception
            ' Errors are shown here instead of being passed on, so the load handler carries on as
            ' if the upgrade had succeeded.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AtualizarTabela" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
