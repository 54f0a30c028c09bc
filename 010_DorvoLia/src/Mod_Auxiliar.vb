' Helpers for data-entry forms: recursively clearing input controls, toggling a form's toolbar
' between its "Novo" and "Cancelar" states, hiding toolbar buttons when a criterion value is
' given, filtering keystrokes to digits, and reading MySQL's LAST_INSERT_ID through an ADODB
' recordset. The toolbar routines find buttons by their text, lowercased with "&" removed, so
' captions must contain words like "novo", "salvar", "excluir", "localizar" and "fechar".
' Rule_Button_Registration_Default also looks for controls named Txt_Id and Chk_Ativo anywhere
' below the owner control.
Imports ADODB
Public Module Mod_Auxiliar


    '''''''''''''''''''''' LIMPAR CONTROLES NO FORMUARIO ''''''''''''''''''''''
    Public Sub Form_Clear(Control_Owner As Control)
        ' Only controls of none of the handled types are recursed into, so containers such as
        ' panels and group boxes are cleared in turn, while their handled children are reset by
        ' type.
        For Each Temp_Control As Control In Control_Owner.Controls
            If TypeOf Temp_Control Is TextBox Then
                CType(Temp_Control, TextBox).Text = String.Empty

            ElseIf TypeOf Temp_Control Is MaskedTextBox Then
                CType(Temp_Control, MaskedTextBox).Text = String.Empty

            ElseIf TypeOf Temp_Control Is ComboBox Then
                ' Setting SelectedIndex to -1 clears the selection; a combo box with no items is
                ' left alone.
                If CType(Temp_Control, ComboBox).Items.Count > 0 Then CType(Temp_Control, ComboBox).SelectedIndex = -1

            ElseIf TypeOf Temp_Control Is DateTimePicker Then
                CType(Temp_Control, DateTimePicker).Value = Now

            ElseIf TypeOf Temp_Control Is ListView Then
                CType(Temp_Control, ListView).Items.Clear()

            ElseIf TypeOf Temp_Control Is CheckBox Then
                CType(Temp_Control, CheckBox).Checked = False
            Else
                Form_Clear(Temp_Control)
            End If
        Next
    End Sub


    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''                      FUNÇÕES PARA TOOLBAR                           '''
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '
    ' Respponsavel por abilitar controles conforma a operação escolhida no
    ' primeiro botão ("Novo", "Cancelar") das ferramentas
    Public Sub Rule_Button_Registration_Default(ByRef Control_Owner As Control, ByRef Tools_Bars As ToolStrip, Rule As String)
        ' The image kept in New_Image is the one shown when the toggle button becomes "Cancelar";
        ' Delete_Image is shown when it returns to "Novo".
        Dim New_Image As Image = My.Resources.remove
        Dim Delete_Image As Image = My.Resources.add
        Dim New_Button As ToolStripButton = Nothing
        Dim Save_Button As ToolStripButton = Nothing
        Dim Delete_Button As ToolStripButton = Nothing
        Dim Locate_Button As ToolStripButton = Nothing
        Dim Close_Button As ToolStripButton = Nothing
        Dim Id_Reference As TextBox = Nothing
        Dim Ativo_Reference As CheckBox = Nothing
        Dim tempControl_Collection As Control.ControlCollection = Control_Owner.Controls
        Dim tempControl As Control() = Nothing

        ' Buscando referencia ao ID E ativo
        For Each tempRef As String In {"Txt_Id", "Chk_Ativo"}
            ' Find with True searches all descendants; if several controls match, the last one of
            ' each type wins.
            tempControl = tempControl_Collection.Find(tempRef.ToString, True)
            For Each tempSubRef As Control In tempControl
                If TypeOf tempSubRef Is TextBox Then
                    Id_Reference = CType(tempSubRef, TextBox)
                ElseIf TypeOf tempSubRef Is CheckBox Then
                    Ativo_Reference = CType(tempSubRef, CheckBox)
                End If
            Next
        Next


        ' Buscando botões de ferramentas
        For Each tempControl_Toolbar As Object In Tools_Bars.Items
            If TypeOf tempControl_Toolbar Is ToolStripButton Then
                ' Both "novo" and "cancelar" map to New_Button, so the toggle is found whichever
                ' caption it currently shows; matching uses Contains, not equality.
                If tempControl_Toolbar.ToString.ToLower.Replace("&", "").Contains("novo") _
                   Or tempControl_Toolbar.ToString.ToLower.Replace("&", "").Contains("cancelar") Then
                    New_Button = tempControl_Toolbar
                ElseIf tempControl_Toolbar.ToString.ToLower.Replace("&", "").Contains("salvar") Then
                    Save_Button = tempControl_Toolbar
                ElseIf tempControl_Toolbar.ToString.ToLower.Replace("&", "").Contains("excluir") Then
                    Delete_Button = tempControl_Toolbar
                ElseIf tempControl_Toolbar.ToString.ToLower.Replace("&", "").Contains("localizar") Then
                    Locate_Button = tempControl_Toolbar
                ElseIf tempControl_Toolbar.ToString.ToLower.Replace("&", "").Contains("fechar") Then
                    Close_Button = tempControl_Toolbar
                End If
            End If
        Next

        ' Rule names the action taken. Txt_Id and all five buttons must exist, since they are used
        ' without a Nothing check.
        Select Case Rule.ToLower.Replace("&", "")
            Case "novo", "cancelar"
                Modulos.classPrincipal.LimparForm(Control_Owner)
                If Not Ativo_Reference Is Nothing Then Ativo_Reference.Checked = True
                Id_Reference.Text = "0"

                'Logica Responsavel por habilitar e desabiliatar
                Save_Button.Enabled = (New_Button.Text.ToLower.Replace("&", "") = "novo")
                Delete_Button.Enabled = False
                Locate_Button.Enabled = (New_Button.Text.ToLower.Replace("&", "") = "cancelar")
                Close_Button.Enabled = (New_Button.Text.ToLower.Replace("&", "") = "cancelar")
                Id_Reference.Enabled = (New_Button.Text.ToLower.Replace("&", "") = "cancelar")

                ' Alterando Proprieades de Text do Botão (Mudança de contexto)
                New_Button.Image = IIf(New_Button.Text.ToLower.Replace("&", "") = "novo", New_Image, Delete_Image)
                New_Button.Text = IIf(New_Button.Text.ToLower.Replace("&", "") = "novo", "&" & StrConv("cancelar", VbStrConv.ProperCase), "&" & StrConv("novo", VbStrConv.ProperCase))
            ' Deleting resets the form like a new record but leaves the toggle caption and the
            ' locate and close buttons unchanged.
            Case "excluir"
                Modulos.classPrincipal.LimparForm(Control_Owner)
                If Not Ativo_Reference Is Nothing Then Ativo_Reference.Checked = True
                Id_Reference.Text = "0"
                Save_Button.Enabled = False
                Delete_Button.Enabled = False
            Case "salvar"
                New_Button.Image = Delete_Image
                New_Button.Text = "&" & StrConv("novo", VbStrConv.ProperCase)
                ' A non-numeric id counts as 0, so "15" enables Save and Delete while "abc" or "0"
                ' disables both.
                Save_Button.Enabled = IIf(IsNumeric(Id_Reference.Text), Id_Reference.Text, 0) > 0
                Delete_Button.Enabled = IIf(IsNumeric(Id_Reference.Text), Id_Reference.Text, 0) > 0
            Case "localizar"
                Save_Button.Enabled = IIf(IsNumeric(Id_Reference.Text), Id_Reference.Text, 0) > 0
                Delete_Button.Enabled = IIf(IsNumeric(Id_Reference.Text), Id_Reference.Text, 0) > 0
        End Select

        ' An id box that is enabled stays enabled only if it holds text; a disabled one stays
        ' disabled.
        Id_Reference.Enabled = IIf(Id_Reference.Enabled = True, Id_Reference.Text.Length > 0, Id_Reference.Enabled)

    End Sub

    ' Possiblita ao usuario inserir Code_Text (Probabilidade grande de ser o Código/Nome/Descrição) 
    Public Sub Rule_Inicialize_Tools_Bars_Criterion_Onwer(ByRef Tools_Bars As ToolStrip, Value As String)
        ' Unlike the previous routine, captions must match exactly. A non-blank Value hides Novo,
        ' Cancelar, Excluir, Localizar and the separator compared against "separator2"; a blank
        ' one shows them. Salvar is enabled either way.
        For Each tempControl_Toolbar As Object In Tools_Bars.Items
            If TypeOf tempControl_Toolbar Is ToolStripButton Then
                Select Case tempControl_Toolbar.ToString.ToLower.Replace("&", "")
                    Case "novo"
                        CType(tempControl_Toolbar, ToolStripButton).Visible = (Value.Trim.Length = 0)
                    Case "cancelar"
                        CType(tempControl_Toolbar, ToolStripButton).Visible = (Value.Trim.Length = 0)
                    Case "excluir"
                        CType(tempControl_Toolbar, ToolStripButton).Visible = (Value.Trim.Length = 0)
                    Case "localizar"
                        CType(tempControl_Toolbar, ToolStripButton).Visible = (Value.Trim.Length = 0)
                    Case "salvar"
                        CType(tempControl_Toolbar, ToolStripButton).Enabled = True
                End Select
            ElseIf TypeOf tempControl_Toolbar Is ToolStripSeparator Then
                If tempControl_Toolbar.ToString.ToLower.Replace("&", "") = "separator2" Then
                    CType(tempControl_Toolbar, ToolStripSeparator).Visible = (Value.Trim.Length = 0)
                End If
            End If
        Next
    End Sub

    '''''''''''''''''''' INPUTS INTEIROS POSITIVOS
    Public Sub Integer_Only(ByRef Key_Ascii As Char, Optional Key_Special As Char = Nothing)
        If Key_Special.ToString.Trim.Length = 0 Then
            ' Digits (codes 48 to 57) and backspace (8) pass; any other key is replaced through
            ' the ByRef argument. For example, 'a' is replaced and '5' is kept.
            If Asc(Key_Ascii) < 48 Or Asc(Key_Ascii) > 57 Then If Not Asc(Key_Ascii) = 8 Then Key_Ascii = Nothing
        Else
            ' With Key_Special given, that character also passes, so passing ',' lets a comma
            ' through alongside digits.
            If (Asc(Key_Ascii) < 48 Or Asc(Key_Ascii) > 57) And Not Asc(Key_Ascii) = Asc(Key_Special) Then If Not Asc(Key_Ascii) = 8 Then Key_Ascii = Nothing
        End If
    End Sub


    ''''''''''' GET LAST INSERT ID
    Public Function Get_Last_Insert_ID(ByVal Table_Name As String, Optional Schema_Name As String = "") As Double
        ' Assigning Nothing to a Double gives 0, the value returned when no row is read.
        Dim tRecordSet As New Recordset, Result As Double = Nothing
        Try
            ' A blank schema falls back to the database name held by classPrincipal.
            If Schema_Name.Trim.Length = 0 Then Schema_Name = Modulos.classPrincipal.mySqlDataBase
            ' Backticks are stripped from both names before quoting. LAST_INSERT_ID() is not tied
            ' to the table named; selecting it FROM the table yields one row per table row, so an
            ' empty table returns no rows and the result stays 0.
            If Modulos.classMySQL.Consultar("SELECT LAST_INSERT_ID() `new_id` FROM `" & Schema_Name.Replace("`", "") & "`.`" & Table_Name.Replace("`", "") & "` ", tRecordSet, True, True) Then
                With tRecordSet
                    If .State = ObjectStateEnum.adStateOpen Then
                        ' A NULL id is turned into 1.
                        If .RecordCount > 0 Then Result = IIf(IsDBNull(tRecordSet.Fields("new_id").Value), 1, tRecordSet.Fields("new_id").Value)
                        .Close()
                    End If
                End With
            End If
            Return Result
        Catch ex As Exception
            ' Any exception yields 0, so 0 covers failure, no rows and an empty table alike.
            Return 0
        Finally
            tRecordSet = Nothing
        End Try
    End Function


End Module
