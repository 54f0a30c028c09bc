' Prepares the agreements screen, which has three tabs with a date range, a value, a reference and
' a combo box of account codes on each. On load it reads the billing month/year from
' configuration, sets the group and unit values, sets each tab's date range to that month, loads
' the codes into three combo boxes and clears the three grids. Key presses are routed so Enter
' goes to TabEnter and Esc closes the form. Each routine catches its own errors and shows a
' message box instead of passing the exception on.
Imports System.Data.SqlClient
Imports BarcodeLib
Imports PdfSharp.Drawing
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmConvenios
    Inherits System.Windows.Forms.Form

    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cmdAlt As System.Windows.Forms.Button
    Public WithEvents cmdCancela As System.Windows.Forms.Button
    Public WithEvents cmdDel As System.Windows.Forms.Button
    Public WithEvents _sstConvDivTaxas_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents txtValorParc As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents btnSalvarParc As System.Windows.Forms.Button
    Public WithEvents Label10 As System.Windows.Forms.Label
    Private Sub frmConvenios_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Works on the key's character code so the value can be changed and written back into
        ' eventArgs afterwards.
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        Try
            Select Case KeyAscii
                Case 13 '****ENTER
                    Call TabEnter(KeyAscii, eventArgs)
                Case 27 '****ESC 
                    Me.Close()
            End Select
            ' The code is copied back into KeyChar, and a code that ends up as 0 marks the key as
            ' handled so the form does not process it further.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then eventArgs.Handled = True
        Catch objException As Exception
            Call MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmConvenios_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' intTab is never assigned, so it stays 0 and InicializaDatas resets only the value and
        ' reference boxes at index 0.
        Dim intTab As Short

        Try
            ' The configured text is used as month/year, for example "03/2024", because
            ' InicializaDatas puts "01/" in front of it to build the first day.
            Dim datAux As String = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
            istrGrupo = "A"
            unid = "unidb"
            Call InicializaDatas(intTab, datAux)
            Call EncheComboBox()
            Call msfConv.Clear()
            Call msfDiv.Clear()
            Call msftax.Clear()
        Catch objException As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmConvenios_Load" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub EncheComboBox()
        Dim astrAux As String
        Dim texto As String
        Dim codigo As String
        Try
            Call cmbCodigos(0).Items.Clear()
            Call cmbCodigos(1).Items.Clear()
            Call cmbCodigos(2).Items.Clear()
            ' ***CÓDIGOS = 9030000000 - Outras Receitas de Convênios
            ' ***CÓDIGOS = 9070000000 - Divergências
            ' ***CÓDIGOS = 9080000000 - Taxas 
            ' ***CÓDIGOS = 9040000000 e 9050000000 - Jurus TCU

            astrAux = "SELECT DISTINCT num, descri" & _
            "   FROM codigos " & _
            " WHERE ((LEFT(TRIM(num),4)= " & Chr(34) & "9030" & Chr(34) & " AND num <> " & Chr(34) & "9030000000" & Chr(34) & ")" & _
            "     OR  ((LEFT(TRIM(num),4)= " & Chr(34) & "9080" & Chr(34) & " AND num <> " & Chr(34) & "9080000000" & Chr(34) & ")" & _
            " OR          (LEFT(TRIM(num),4)= " & Chr(34) & "9070" & Chr(34) & " AND num <> " & Chr(34) & "9070000000" & Chr(34) & "))" & _
            "     OR  ((LEFT(TRIM(num),4)= " & Chr(34) & "9040" & Chr(34) & " AND num <> " & Chr(34) & "9040000000" & Chr(34) & ")" & _
            " OR          (LEFT(TRIM(num),4)= " & Chr(34) & "9050" & Chr(34) & " AND num <> " & Chr(34) & "9050000000" & Chr(34) & "))) ORDER BY num ASC "

            ' The query keeps codes whose trimmed first four characters are 9030, 9070, 9080, 9040
            ' or 9050 and leaves out each group's root code ending in six zeros; the literals are
            ' wrapped in double quotes with Chr(34).
            objAtualizaBancosDados.QUERY_NAME = astrAux
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancosDados)

            If dt.Rows.Count > 0 Then
                For Each row As DataRow In dt.Rows
                    ' A null num becomes "0000000000", whose prefix matches no case below, so that
                    ' row is not added to any combo box; a null description becomes empty text.
                    codigo = IIf(IsDBNull(row("num")), "0000000000", row("num"))
                    texto = IIf(IsDBNull(row("descri")), "", row("descri"))
                    ' Each code goes to one combo by prefix, so "9070100000" lands in
                    ' cmbCodigos(1) as "9070100000 - " followed by its description.
                    Select Case Strings.Left(codigo, 4)
                        Case "9030"
                            Call cmbCodigos(0).Items.Add(codigo & " - " & texto)
                        Case "9070", "9080"
                            Call cmbCodigos(1).Items.Add(codigo & " - " & texto)
                        Case "9040", "9050"
                            Call cmbCodigos(2).Items.Add(codigo & " - " & texto)
                    End Select
                Next
            Else
                ' When the query returns no rows, each combo gets a single "0000000000 - Nenhum"
                ' entry so it is not empty.
                Call cmbCodigos(0).Items.Add("0000000000" & " - " & "Nenhum")
                Call cmbCodigos(1).Items.Add("0000000000" & " - " & "Nenhum")
                Call cmbCodigos(2).Items.Add("0000000000" & " - " & "Nenhum")
            End If

        Catch objException As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EncheComboBox" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub InicializaDatas(ByVal aintTab As Short, ByVal astrMesAno As String)

        Try
            ' With "02/2024" the start date is 01/02/2024.
            dtConvIni.Value = VB6.Format("01/" & astrMesAno, "dd/mm/yyyy")
            ' The end date is first set to the first of the month so that its month and year can
            ' be read for UltimoDiaMes. Its result is then joined to the month/year text as the
            ' day, giving for example "29/02/2024".
            dtConvFim.Value = VB6.Format("01/" & astrMesAno, "dd/mm/yyyy")
            dtConvFim.Value = UltimoDiaMes(Month(dtConvFim.Value), Year(dtConvFim.Value)) & "/" & astrMesAno

            dtDivIni.Value = VB6.Format("01/" & astrMesAno, "dd/mm/yyyy")
            dtDivFim.Value = VB6.Format("01/" & astrMesAno, "dd/mm/yyyy")
            dtDivFim.Value = UltimoDiaMes(Month(dtDivFim.Value), Year(dtDivFim.Value)) & "/" & astrMesAno

            dtTaxIni.Value = VB6.Format("01/" & astrMesAno, "dd/mm/yyyy")
            dtTaxFim.Value = VB6.Format("01/" & astrMesAno, "dd/mm/yyyy")
            dtTaxFim.Value = UltimoDiaMes(Month(dtTaxFim.Value), Year(dtTaxFim.Value)) & "/" & astrMesAno

            ' aintTab picks which element of the txtValor and txtReferencia control arrays is
            ' reset.
            txtValor(aintTab).Text = "0,00"
            txtReferencia(aintTab).Text = ""

        Catch objException As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: InicializaDatas" & vbNullString, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub cmdProc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProc.Click
        ' The lookup form is shown first and then given the "U" mode and a reference to this form
        ' through SetaLocalizaUnidade.
        frmLocalizaUnidade.Show()
        Call frmLocalizaUnidade.SetaLocalizaUnidade("U", Me, "")
    End Sub
End Class
