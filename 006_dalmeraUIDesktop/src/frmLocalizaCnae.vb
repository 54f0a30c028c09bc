' Lets the user pick a record from a five-level code hierarchy (section, division, group, class,
' subclass) and sends its ID back to the form that opened this one. SetaLocalizaCnae has to run
' first: it stores the caller in vfrmOld and disables it, and FormClosed enables it again. On load
' CarregaCnae fills tevCnae, giving each node a key built from the codes and a Tag holding the
' record ID. Clicking a node, or searching with cmdLocalizar over the four digit-only code boxes,
' copies that Tag into txtIdCnae. Double-clicking or pressing Return on a leaf sends the ID to the
' caller's SetaCnae and closes the form, and every event handler catches its own exceptions and
' shows the same generic error box.
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmLocalizaCnae
	Inherits System.Windows.Forms.Form
	
	Private Sub frmLocalizaCnae_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			' CarregaCnae catches its own errors, so a failed load leaves a partial or empty tree
			' with its own message.
			tevCnae.Nodes.Clear()
			CarregaCnae()
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Sets the node's image to the "fechado" key on collapse, and AfterExpand sets "aberto", so
	''' the icon follows whether the node is open.
	''' </summary>
	Private Sub tevCnae_AfterCollapse(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles tevCnae.AfterCollapse
		Dim Node As System.Windows.Forms.TreeNode = eventArgs.Node
		Try 
			Node.ImageKey = "fechado"
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Acts only on a leaf: GetNodeCount(False) counts direct children, so a node with any child is
	''' ignored and the form stays open. With no node selected, SelectedNode is Nothing and the With
	''' block throws into the Catch.
	''' </summary>
	Private Sub tevCnae_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tevCnae.DoubleClick
		Try 
			With tevCnae
				If .SelectedNode.GetNodeCount(False) = 0 Then
					' The ID is copied from the selected node into txtIdCnae first, and a non-numeric
					' value sends 0.
					txtIdCnae.Text = CStr(.SelectedNode.Tag)
					vfrmOld.SetaCnae(CInt(IIf(IsNumeric(txtIdCnae.Text), txtIdCnae.Text, 0)), "")
					' The button handler is called directly, so closing goes through the same
					' lClose path as a click on cmdFechar.
					cmdFechar_Click(cmdFechar, New System.EventArgs())
				End If
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub tevCnae_AfterExpand(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeViewEventArgs) Handles tevCnae.AfterExpand
		Dim Node As System.Windows.Forms.TreeNode = eventArgs.Node
		Try 
			Node.ImageKey = "aberto"
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
		
	''' <summary>
	''' Return acts like a double-click on the selected node, so a leaf can be chosen from the
	''' keyboard; the KeyAscii round trip leaves every other key as typed.
	''' </summary>
	Private Sub tevCnae_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles tevCnae.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = System.Windows.Forms.Keys.Return Then
                tevCnae_DoubleClick(tevCnae, New System.EventArgs())
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	''' <summary>
	''' Copies the clicked node's Tag, the record ID set by CarregaCnae, into txtIdCnae for any
	''' mouse button. cmdLocalizar also calls this handler directly with MouseButtons.None to act
	''' like a click.
	''' </summary>
	Private Sub tevCnae_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tevCnae.NodeMouseClick
		Dim Node As System.Windows.Forms.TreeNode = eventArgs.Node
		Try 
			With Node
				txtIdCnae.Text = CStr(.Tag)
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
    End Sub

#Region "Cnae"
    ''' <summary>
    ''' Selects the whole text on focus, so a new code replaces the old one instead of being
    ''' appended; the other three code boxes repeat this.
    ''' </summary>
    Private Sub txtLocalizaCodigoDivisao_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocalizaCodigoDivisao.Enter
        Try
            With txtLocalizaCodigoDivisao
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    ''' <summary>
    ''' Allows only Backspace and the digits 0 to 9; the Keys values used here equal the ASCII codes
    ''' (Back 8, D0 48, D9 57, Return 13). For example "a" gives 97, which is above 57, so KeyAscii
    ''' becomes 0 and the character is dropped. Return is passed to TabEnter with the event
    ''' arguments instead of being filtered.
    ''' </summary>
    Private Sub txtLocalizaCodigoDivisao_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLocalizaCodigoDivisao.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = System.Windows.Forms.Keys.Return Then
                TabEnter(KeyAscii, eventArgs)
            Else
                If KeyAscii <> System.Windows.Forms.Keys.Back And (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) Then
                    KeyAscii = 0
                End If
            End If
            ' Writing the possibly zeroed code back and setting Handled is what blocks the key;
            ' zeroing KeyAscii alone would not change what reaches the box.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    ''' <summary>
    ''' Pads the division to two digits on leaving, e.g. "1" becomes "01", so its part of the search
    ''' string in cmdLocalizar has a fixed width.
    ''' </summary>
    Private Sub txtLocalizaCodigoDivisao_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocalizaCodigoDivisao.Leave
        Try
            With txtLocalizaCodigoDivisao
                .Text = VB6.Format(.Text, "00")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    Private Sub txtLocalizaCodigoGrupo_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocalizaCodigoGrupo.Enter
        Try
            With txtLocalizaCodigoGrupo
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    ''' <summary>
    ''' Same digit-only filter as the division box.
    ''' </summary>
    Private Sub txtLocalizaCodigoGrupo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLocalizaCodigoGrupo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = System.Windows.Forms.Keys.Return Then
                TabEnter(KeyAscii, eventArgs)
            Else
                If KeyAscii <> System.Windows.Forms.Keys.Back And (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    ''' <summary>
    ''' The group uses format "0", a single digit, unlike the two-digit division, class and
    ''' subclass; "07" becomes "7".
    ''' </summary>
    Private Sub txtLocalizaCodigoGrupo_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocalizaCodigoGrupo.Leave
        Try
            With txtLocalizaCodigoGrupo
                .Text = VB6.Format(.Text, "0")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    Private Sub txtLocalizaCodigoClasse_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocalizaCodigoClasse.Enter
        Try
            With txtLocalizaCodigoClasse
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    ''' <summary>
    ''' Same digit-only filter as the division box.
    ''' </summary>
    Private Sub txtLocalizaCodigoClasse_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLocalizaCodigoClasse.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = System.Windows.Forms.Keys.Return Then
                TabEnter(KeyAscii, eventArgs)
            Else
                If KeyAscii <> System.Windows.Forms.Keys.Back And (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    ''' <summary>
    ''' Class pads to two digits like the division, e.g. "5" becomes "05".
    ''' </summary>
    Private Sub txtLocalizaCodigoClasse_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocalizaCodigoClasse.Leave
        Try
            With txtLocalizaCodigoClasse
                .Text = VB6.Format(.Text, "00")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    Private Sub txtLocalizaCodigoSubClasse_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocalizaCodigoSubClasse.Enter
        Try
            With txtLocalizaCodigoSubClasse
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    ''' <summary>
    ''' Same digit-only filter as the division box.
    ''' </summary>
    Private Sub txtLocalizaCodigoSubClasse_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtLocalizaCodigoSubClasse.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try
            If KeyAscii = System.Windows.Forms.Keys.Return Then
                TabEnter(KeyAscii, eventArgs)
            Else
                If KeyAscii <> System.Windows.Forms.Keys.Back And (KeyAscii < System.Windows.Forms.Keys.D0 Or KeyAscii > System.Windows.Forms.Keys.D9) Then
                    KeyAscii = 0
                End If
            End If
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
    ''' <summary>
    ''' Subclass pads to two digits like the division and class.
    ''' </summary>
    Private Sub txtLocalizaCodigoSubClasse_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLocalizaCodigoSubClasse.Leave
        Try
            With txtLocalizaCodigoSubClasse
                .Text = VB6.Format(.Text, "00")
            End With
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
	
	''' <summary>
	''' Closes through lClose, which drops any error from Close; FormClosed then enables the calling
	''' form again.
	''' </summary>
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try
			lClose()
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

    ''' <summary>
    ''' Builds the search string from the boxes in the order division, group, class, subclass, e.g.
    ''' "01" &amp; "1" &amp; "11" &amp; "01" = "0111101". It is compared with each node's Name after
    ''' the first "]". CarregaCnae gives names like "7[A]0111101", so the section ID and letter are
    ''' ignored and only the digits count.
    ''' </summary>
    Private Sub cmdLocalizar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLocalizar.Click
        Try
            Dim PrimeiraDescricao As String
            Dim vConta As Integer
            Dim vBuscaCnae As String
            Dim vNos As New System.Collections.Generic.List(Of System.Windows.Forms.TreeNode)

            vBuscaCnae = txtLocalizaCodigoDivisao.Text & txtLocalizaCodigoGrupo.Text & txtLocalizaCodigoClasse.Text & txtLocalizaCodigoSubClasse.Text

            With tevCnae
                ' Nodes at every level are scanned, and the loop continues after a match.
                ListaNos(.Nodes, vNos)
                For vConta = 0 To vNos.Count - 1
                    ' InStr gives the position of the first "]"; if a name had none it returns 0
                    ' and Mid starts at 1, comparing the whole name. A section node's name ends at
                    ' "]", so its remainder is empty and it matches when all four boxes are empty.
                    PrimeiraDescricao = Mid(vNos(vConta).Name, InStr(1, vNos(vConta).Name, "]") + 1)
                    If PrimeiraDescricao = vBuscaCnae Then
                        ' Each ancestor is expanded too, so the match is visible. When several
                        ' nodes match, each is expanded and the last one stays selected.
                        vNos(vConta).Expand()
                        Dim vNo As System.Windows.Forms.TreeNode = vNos(vConta)
                        Do While Not vNo.Parent Is Nothing
                            vNo.Parent.Expand()
                            vNo = vNo.Parent
                        Loop
                        .SelectedNode = vNos(vConta)
                        ' Calling the click handler copies the match's ID into txtIdCnae just as a
                        ' real click would.
                        Call tevCnae_NodeClick(tevCnae, New System.Windows.Forms.TreeNodeMouseClickEventArgs(vNos(vConta), MouseButtons.None, 0, 0, 0))
                        .Focus()
                    End If
                Next    'vConta
            End With    'tevCnae

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Flattens the tree depth-first in pre-order: each node is added before its children, so a
    ''' parent always comes before its descendants in vLista. Recursion depth equals tree depth.
    ''' </summary>
    Private Sub ListaNos(ByVal vNosOrigem As System.Windows.Forms.TreeNodeCollection, ByVal vLista As System.Collections.Generic.List(Of System.Windows.Forms.TreeNode))
        For Each vNo As System.Windows.Forms.TreeNode In vNosOrigem
            vLista.Add(vNo)
            ListaNos(vNo.Nodes, vLista)
        Next
    End Sub

    ''' <summary>
    ''' Reverses the Enabled = False set in SetaLocalizaCnae; the Nothing check covers a form opened
    ''' without that call.
    ''' </summary>
    Private Sub frmLocalizaCnae_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            If Not vfrmOld Is Nothing Then
                vfrmOld.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
	''' <summary>
	''' Any exception from Close is discarded without a message.
	''' </summary>
	Private Sub lClose()
		Try
			Me.Close()
		Catch
		End Try
	End Sub
	
	''' <summary>
	''' Must be called before the user picks a node: it stores the caller for the SetaCnae call in
	''' the double-click handler and disables it until FormClosed. A Nothing argument stores
	''' Nothing, and the error from the Enabled line is swallowed.
	''' </summary>
	Sub SetaLocalizaCnae(ByRef frmOld As System.Windows.Forms.Form)
        Try
            vfrmOld = frmOld
            vfrmOld.Enabled = False
        Catch
        End Try
    End Sub
	
    ''' <summary>
    ''' Turns each repository row into one tree node. A row with no division is a section and
    ''' becomes a root keyed "ID[Secao]", and c keeps that ID. Each deeper row is keyed with c, the
    ''' section letter and its codes, and goes under the node whose key is its own codes minus the
    ''' last level. So rows must arrive with each section before its members and each parent before
    ''' its children.
    ''' </summary>
    Private Sub CarregaCnae()
        Dim b As Boolean
        Dim c, d As Integer
        Dim CodCnae, CodDescricao, PrimeiraDescricao, Controle, Secao, Divisao, Grupo, Classe, SubClasse As String
        Dim strText As String

        Dim xCnae As New ENTIDADE.entidadeCnae
        Dim xRepositorioCnae As New BLL.Repositorio.repositorioCnae
        Try
            ' Select receives a freshly created entidadeCnae, and the rows it returns are
            ' processed in the order returned, which the parent lookup depends on.
            Dim xColecaoCnae = xRepositorioCnae.Select(xCnae)
            If xColecaoCnae.Count > 0 Then
                For Each _tCNA As ENTIDADE.entidadeCnae In xColecaoCnae
                    ' DBNull fields get defaults: ID 0, empty codes and description, Controle
                    ' "Interno" and Secao "A".
                    d = Convert.ToInt32(IIf(IsDBNull(_tCNA.ID), 0, _tCNA.ID))
                    CodCnae = Trim(IIf(IsDBNull(_tCNA.CODIGO), "", _tCNA.CODIGO))
                    CodDescricao = Trim(IIf(IsDBNull(_tCNA.DESCRICAO), "", _tCNA.DESCRICAO))
                    Controle = Trim(IIf(IsDBNull(_tCNA.CONTROLE), "Interno", _tCNA.CONTROLE))
                    Secao = Trim(IIf(IsDBNull(_tCNA.SECAO), "A", _tCNA.SECAO))
                    Divisao = Trim(IIf(IsDBNull(_tCNA.DIVISAO), "", _tCNA.DIVISAO))
                    Grupo = Trim(IIf(IsDBNull(_tCNA.GRUPO), "", _tCNA.GRUPO))
                    Classe = Trim(IIf(IsDBNull(_tCNA.CLASSE), "", _tCNA.CLASSE))
                    SubClasse = Trim(IIf(IsDBNull(_tCNA.SUBCLASSE), "", _tCNA.SUBCLASSE))

                    ' A DBNull level field becomes an empty string, and an empty string
                    ' drops a row to the next level down.
                    If SubClasse <> "" Then 'CONDIÇÃO PARA SUBCLASSE EXISTE
                        ' Example: after a section row with ID 7 and Secao "A" (root "7[A]"), a
                        ' subclass row 01/1/11/01 looks for parent "7[A]01111" and is keyed
                        ' "7[A]0111101". A group row 01/1 looks for "7[A]01" and is keyed
                        ' "7[A]011".
                        PrimeiraDescricao = CStr(c) & "[" & Secao & "]" & Divisao & Grupo & Classe
                        strText = PrimeiraDescricao & SubClasse
                    ElseIf Classe <> "" Then 'CONDIÇÃO PARA CLASSE EXISTE
                        PrimeiraDescricao = CStr(c) & "[" & Secao & "]" & Divisao & Grupo
                        strText = PrimeiraDescricao & Classe
                    ElseIf Grupo <> "" Then 'CONDIÇÃO PARA GRUPO EXISTE
                        PrimeiraDescricao = CStr(c) & "[" & Secao & "]" & Divisao
                        strText = PrimeiraDescricao & Grupo
                    ElseIf Divisao <> "" Then 'CONDIÇÃO PARA DIVISAO EXISTE
                        PrimeiraDescricao = CStr(c) & "[" & Secao & "]"
                        strText = PrimeiraDescricao & Divisao
                    Else  'CONDIÇÃO PARA SEXAO
                        ' Only this branch sets b to True, marking a root. c takes this row's ID,
                        ' so the rows that follow are keyed under this section until the next
                        ' section row.
                        PrimeiraDescricao = CStr(d) & "[" & Secao & "]"
                        c = d
                        b = True
                    End If

                    With tevCnae
                        If b Then
                            ' The text shows the description, a dash, and the code without its
                            ' first character (Mid from 2). The Tag holds the ID as text for the
                            ' click handlers.
                            .Nodes.Add(PrimeiraDescricao, CodDescricao & "-" & Mid(CodCnae, 2), "fechado")
                            .Nodes(.Nodes.Count - 1).Collapse()
                            .Nodes(.Nodes.Count - 1).Tag = CStr(d)
                            b = False
                        Else
                            ' Find searches every level and takes the first match. If no parent
                            ' exists, the empty array makes the index throw, and the Catch shows
                            ' the error box and ends the whole load with the tree only partly filled.
                            Dim vPai As System.Windows.Forms.TreeNode = .Nodes.Find(PrimeiraDescricao, True)(0)
                            ' The child's image depends on Controle: "Interno", which is also the
                            ' DBNull default, gets "fechado", and any other value gets "ponto".
                            vPai.Nodes.Add(strText, CodDescricao & "-" & Mid(CodCnae, 2), IIf(Controle = "Interno", "fechado", "ponto"))
                            .Nodes(.Nodes.Count - 1).Collapse()
                            vPai.Nodes(vPai.Nodes.Count - 1).Tag = CStr(d)
                        End If
                    End With

                Next
            End If
        Catch
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
