' Lets the user pick an address by drilling down a tree of state, city, district, neighbourhood
' and street, then hands the chosen values back to the calling form. The caller must first call
' SetaPreencherEnde, which disables the caller, stores the options and builds the single root
' node; the form-closed handler re-enables that same caller. Each node click reads codes out of
' the node's comma-separated text, queries the matching repository and adds child nodes. Clicking
' a street collects the codes from its ancestors, runs one query for the full address, and fills
' the text boxes and the string fields that Confirm later uppercases and sends back.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

''' <summary>
''' The handlers catch their own exceptions and show one generic message, while SetaPreencherEnde
''' and Lista swallow theirs without any message.
''' </summary>
Friend Class frmPreencherEnderecos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When False, CarregaUf filters the state list by gstrEmpresa_UF; otherwise it passes
    ''' String.Empty as the UF filter.
    ''' </summary>
    Private vblnTodasUf As Boolean
    ''' <summary>
    ''' Address strings set by CarregaAllGlobal from the last returned row and read by
    ''' cmdConfirmar_Click, which uppercases all of them except the code.
    ''' </summary>
    Private vstrEndUf As String
    Private vstrEndCid As String
    Private vstrEndDis As String
    Private vstrEndBai As String
    Private vstrEndRua As String
    Private vstrEndCep As String
    ''' <summary>
    ''' Street code, seeded by SetaPreencherEnde and overwritten with the clicked street's code;
    ''' cmdConfirmar_Click only sends the address back when it is not blank.
    ''' </summary>
    Private vstrEndCod As String

    ''' <summary>
    ''' Keys taken from node text on each click and used in queries: vUF holds a state's third field
    ''' (DESCR), and the other four hold the first field (COD) of their node.
    ''' </summary>
    Private vUF As Object
    Private vLogra As Object
    Private vBairro As Object
    Private vDistrito As Object
    Private vMunic As Object

    Private Sub FrmPreencherEnde_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A blank code closes the form without touching the caller. In every case the form closes, and
    ''' FormClosed then re-enables the caller.
    ''' </summary>
    Private Sub cmdConfirmar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConfirmar.Click
        Try
            If Trim(vstrEndCod) <> "" Then
                ' State, city, district, neighbourhood, street and CEP are uppercased and the code
                ' is passed unchanged. If a code came in through SetaPreencherEnde and no street
                ' was clicked, the other fields have not been set by CarregaAllGlobal yet.
                vfrmOld.SetaCamposEndereco(StrConv(vstrEndUf, VbStrConv.Uppercase), _
                                           StrConv(vstrEndCid, VbStrConv.Uppercase), _
                                           StrConv(vstrEndDis, VbStrConv.Uppercase), _
                                           StrConv(vstrEndBai, VbStrConv.Uppercase), _
                                           StrConv(vstrEndRua, VbStrConv.Uppercase), _
                                           StrConv(vstrEndCep, VbStrConv.Uppercase), _
                                           vstrEndCod)
            End If
            Me.Close()
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdCancelar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelar.Click
        Try
            ' vfrmNew is cleared here, and the caller is still re-enabled by FormClosed.
            vfrmNew = Nothing
            Me.Close()
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Re-enables the form that SetaPreencherEnde disabled. This runs on every way the form closes
    ''' (Confirm, Cancel, Esc, window close), so vfrmOld must be set before the form closes or the
    ''' generic error message appears.
    ''' </summary>
    Private Sub FrmPreencherEnde_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Try
            vfrmOld.Enabled = True
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '/ TRATA PARA QUE A ESCAPE IMPEÇA A GERAÇÃO DO BIPE NAS TELAS
    Private Sub FrmPreencherEnde_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Keys.Escape is 27, the ESC character code, so comparing the pressed character's code
        ' with it detects Esc.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Try

            '/ TRATA PARA QUE A ESCAPE DESSE O COMANDO DE CLOSE NO FORMULÁRIO AO UTILIZAR O ATALHO ESC.
            If KeyAscii = System.Windows.Forms.Keys.Escape Then
                Me.Close()
            End If

            ' KeyAscii is not changed above, so this writes back the same character; a character
            ' code of 0 is marked handled so it is swallowed.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches on the Tag given to the node when it was created. Node text is "COD, ..." with
    ''' the leading comma already stripped, so after Trim and Split on "," element 0 is the code
    ''' and, for a state node, element 2 is DESCR. Example: state text " 12, AB, Xyz" splits into
    ''' "12", " AB", " Xyz", and vUF becomes "Xyz".
    ''' </summary>
    Private Sub TrvData_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TrvData.NodeMouseClick
        Dim andeTabela As TreeNode = eventArgs.Node
        Try
            Dim strRegistro As String
            Dim avntResultado As Object

            Select Case andeTabela.Tag
                Case "Estado"
                    CarregaUf(andeTabela)

                Case "RegUF"
                    ' The state's DESCR, not its COD, is what CarregaCidade receives.
                    avntResultado = Split(Trim(andeTabela.Text), ",")
                    vUF = Trim(CStr(avntResultado(2)))
                    CarregaCidade(andeTabela, CStr(vUF))

                Case "RegCid"
                    avntResultado = Split(Trim(andeTabela.Text), ",")
                    ' The city code becomes the CODCID filter for its districts.
                    vMunic = Trim(CStr(avntResultado(0)))
                    CarregaDistrito(andeTabela, CStr(vMunic))

                Case "RegDistrito"
                    avntResultado = Split(Trim(andeTabela.Text), ",")
                    ' The whole text was trimmed before Split, and the code is followed directly
                    ' by a comma, so element 0 carries no spaces from the formatting.
                    vDistrito = avntResultado(0)
                    CarregaBairro(andeTabela, CStr(vDistrito))

                Case "RegBair"
                    avntResultado = Split(Trim(andeTabela.Text), ",")
                    vBairro = avntResultado(0)
                    CarregaLogra(andeTabela, CStr(vBairro))

                Case "RegLogra"
                    strRegistro = Trim(andeTabela.Text)
                    avntResultado = Split(strRegistro, ",")
                    vLogra = avntResultado(0)
                    ' A street node does not hold its ancestors' codes, so they are re-read up the
                    ' Parent chain: neighbourhood, district, city, and four levels up the state,
                    ' whose third field is DESCR. This depends on the depth the Carrega methods
                    ' build, and it refreshes all keys even if earlier clicks were in another
                    ' branch.
                    vBairro = Split(Trim(andeTabela.Parent.Text), ",")(0)
                    vDistrito = Split(Trim(andeTabela.Parent.Parent.Text), ",")(0)
                    vMunic = Trim(CStr(Split(Trim(andeTabela.Parent.Parent.Parent.Text), ",")(0)))
                    vUF = Trim(CStr(Split(Trim(andeTabela.Parent.Parent.Parent.Parent.Text), ",")(2)))
                    ' Unlike the other levels there is no child-count check here, so each click on
                    ' a street re-runs the query and overwrites the fields.
                    CarregaAllGlobal(CStr(vLogra))

            End Select
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Disables the calling form, records whether all states are listed and any existing address
    ''' code, and rebuilds the tree. ablnTodasUf is ByRef but only read here. Any exception is
    ''' swallowed without a message.
    ''' </summary>
    Public Sub SetaPreencherEnde(ByVal afrmQuemChama As System.Windows.Forms.Form, Optional ByRef ablnTodasUf As Boolean = True, Optional ByVal astrCodigo As String = "")
        Try
            vfrmOld = afrmQuemChama

            vfrmOld.Enabled = False
            vblnTodasUf = ablnTodasUf
            vstrEndCod = astrCodigo

            Call Lista()

            Exit Sub
        Catch excecao As Exception
        End Try
    End Sub

    Private Sub Lista()
        Try
            Dim Node As TreeNode = Nothing

            With TrvData
                ' Clearing first makes a repeat call start again from the root. The root uses
                ' image key "fechado" from imlAuxiliar and has no children until it is clicked.
                .Nodes.Clear()
                .ImageList = Me.imlAuxiliar
                Node = .Nodes.Add("", "Estado", "fechado")
                Node.Tag = "Estado"
            End With
            Exit Sub
        Catch excecao As Exception
        End Try
    End Sub

    Private Sub CarregaUf(ByVal andeTabela As TreeNode)
        Dim strRegistro As String
        Dim objUF As New entidadeUf
        Dim mtdUF As New repositorioUf
        Dim drUF As Object
        Dim objNode As TreeNode
        Try

            ' Children are loaded only the first time a node is clicked. Later clicks find them
            ' and skip the query, so data changed afterwards only shows once SetaPreencherEnde
            ' rebuilds the tree.
            If andeTabela.GetNodeCount(False) < 1 Then

                If vblnTodasUf = False Then
                    objUF.UF = gstrEmpresa_UF
                Else
                    objUF.UF = String.Empty
                End If
                drUF = mtdUF.SelectOthersTables_1(objUF)

                strRegistro = ""
                For Each item As entidadeUf In drUF
                    strRegistro = ""
                    ' Built as ", COD, UF, DESCR", and Mid(..., 2) drops the first comma, leaving
                    ' a leading space that TrvData_NodeClick trims. This field order fixes the
                    ' index 2 used there for DESCR.
                    strRegistro = strRegistro & ", " & item.COD & ", " & item.UF & ", " & item.DESCR

                    strRegistro = Mid(strRegistro, 2)
                    objNode = andeTabela.Nodes.Add("", strRegistro, "semiaberto")
                    objNode.Tag = "RegUF"
                    ' EnsureVisible expands the parent and scrolls, so the new children show
                    ' without a separate expand click.
                    objNode.EnsureVisible()
                Next
            End If
            Exit Sub
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CarregaCidade(ByVal andeTabela As TreeNode, ByVal astrCodigo As String)
        Dim strRegistro As String
        Dim objMunic As New entidadeMunic
        Dim mtdMunic As New repositorioMunic
        Dim drMunic As Object
        Dim objNode As TreeNode
        Try

            If andeTabela.GetNodeCount(False) < 1 Then
                ' The value placed in NOME is the state DESCR from the clicked node.
                objMunic.NOME = astrCodigo
                drMunic = mtdMunic.SelectOthersTables_5(objMunic)

                strRegistro = ""
                For Each item As entidadeMunic In drMunic
                    strRegistro = ""
                    ' Text becomes " COD, NOME", and only COD (index 0) is read back by the click
                    ' handler.
                    strRegistro = strRegistro & ", " & item.COD & ", " & item.NOME

                    strRegistro = Mid(strRegistro, 2)
                    objNode = andeTabela.Nodes.Add("", strRegistro, "semiaberto")
                    objNode.Tag = "RegCid"
                    objNode.EnsureVisible()
                Next
            End If
            Exit Sub
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CarregaDistrito(ByVal andeTabela As TreeNode, ByVal astrCodigo As String)
        Dim strRegistro As String
        Dim objDistrito As New entidadeDistrito
        Dim mtdDistrito As New repositorioDistrito
        Dim drDistrito As Object
        Dim objNode As TreeNode
        Try

            If andeTabela.GetNodeCount(False) < 1 Then
                ' The city code from the clicked node filters districts by CODCID.
                objDistrito.CODCID = astrCodigo
                drDistrito = mtdDistrito.SelectOthersTables_3(objDistrito)

                strRegistro = ""
                For Each item As entidadeDistrito In drDistrito
                    strRegistro = ""
                    strRegistro = strRegistro & ", " & item.COD & ", " & item.NOME

                    strRegistro = Mid(strRegistro, 2)
                    objNode = andeTabela.Nodes.Add("", strRegistro, "semiaberto")
                    objNode.Tag = "RegDistrito"
                    objNode.EnsureVisible()
                Next

            End If
            Exit Sub
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CarregaBairro(ByVal andeTabela As TreeNode, ByVal astrCodigo As String)
        Dim strRegistro As String
        Dim objBairro As New entidadeBairro
        Dim mtdBairro As New repositorioBairro
        Dim drBairro As Object
        Dim objNode As TreeNode
        Try

            If andeTabela.GetNodeCount(False) < 1 Then
                ' The district code from the clicked node filters neighbourhoods by CODDIST.
                objBairro.CODDIST = astrCodigo
                drBairro = mtdBairro.SelectOthersTables_3(objBairro)

                strRegistro = ""
                For Each item As entidadeBairro In drBairro
                    strRegistro = ""
                    strRegistro = strRegistro & ", " & item.COD & ", " & item.NOME

                    strRegistro = Mid(strRegistro, 2)
                    objNode = andeTabela.Nodes.Add("", strRegistro, "semiaberto")
                    objNode.Tag = "RegBair"
                    objNode.EnsureVisible()
                Next

            End If
            Exit Sub
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CarregaLogra(ByVal andeTabela As TreeNode, ByVal astrCodigo As String)
        Dim strRegistro As String
        Dim objLogra As New entidadeLogradouro
        Dim mtdLogra As New repositorioLogradouro
        Dim drLogra As Object
        Dim objNode As TreeNode
        Try

            If andeTabela.GetNodeCount(False) < 1 Then
                ' The neighbourhood code from the clicked node filters streets by CODBAI.
                objLogra.CODBAI = astrCodigo
                drLogra = mtdLogra.SelectOthersTables_3(objLogra)

                strRegistro = ""
                For Each item As entidadeLogradouro In drLogra
                    strRegistro = ""
                    ' CEP is the third field of the street text, but CarregaAllGlobal takes the
                    ' CEP from its query instead of from this text.
                    strRegistro = strRegistro & ", " & item.COD & ", " & item.NOME & ", " & item.CEP

                    strRegistro = Mid(strRegistro, 2)
                    objNode = andeTabela.Nodes.Add("", strRegistro, "semiaberto")
                    objNode.Tag = "RegLogra"
                    objNode.EnsureVisible()
                Next

            End If
            Exit Sub
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the full address of the clicked street. The five tables are not joined to one
    ''' another; each is filtered by its own key, so one match per key gives one row that combines
    ''' them. If any key matches nothing, no row returns and the text boxes and fields keep their
    ''' earlier values; with several rows the last one wins.
    ''' </summary>
    Private Sub CarregaAllGlobal(ByVal astrCodigo As String)
        Dim TB As DataTable
        Dim objQuery As New entidadeAtualizaBancoDados
        Dim mtdQuery As New repositorioAtualizaBancoDados
        Dim strQuery As String
        Dim dr As DataRow
        Try

            strQuery = "SELECT "
            strQuery = strQuery & " U.UF   AS NMUF , "
            strQuery = strQuery & " M.NOME AS NMCID,  "
            strQuery = strQuery & " D.NOME AS NMDIS,  "
            strQuery = strQuery & " B.NOME AS NMBAI, "
            strQuery = strQuery & " L.NOME AS NMRUA, "
            strQuery = strQuery & " L.CEP  AS NMCEP "
            strQuery = strQuery & " FROM UF       AS U, "
            strQuery = strQuery & " MUNIC    AS M, "
            strQuery = strQuery & " DISTRITO AS D,  "
            strQuery = strQuery & " BAIRRO   AS B, "
            strQuery = strQuery & " LOGRA    AS L  "
            strQuery = strQuery & " WHERE 1 = 1 "
            ' Each code comes from this street's own parents in the tree. CLng raises on
            ' non-numeric text, and the Catch then shows a message and leaves the fields as they
            ' were.
            strQuery = strQuery & " AND L.COD = " & CLng(vLogra)
            strQuery = strQuery & " AND B.COD = " & CLng(vBairro)
            strQuery = strQuery & " AND D.COD = " & CLng(vDistrito)
            strQuery = strQuery & " AND M.COD = " & CLng(vMunic)
            ' The state is matched on DESCR from the node, with single quotes doubled for the SQL
            ' literal, while the NMUF that comes back is the UF column.
            strQuery = strQuery & " AND U.DESCR = '" & Replace(CStr(vUF), "'", "''") & "'"

            objQuery.QUERY_NAME = strQuery
            TB = mtdQuery.Consultar(objQuery)

            For Each dr In TB.Rows
                'Endereço na janela principal
                txtCodEnd.Text = astrCodigo
                vstrEndCod = astrCodigo

                ' Each column goes to both its text box and its field. Convert.ToString turns
                ' DBNull into an empty string.
                txtLogradouro.Text = Convert.ToString(dr("NMRUA"))
                vstrEndRua = Convert.ToString(dr("NMRUA"))


                txtCep.Text = Convert.ToString(dr("NMCEP"))
                vstrEndCep = Convert.ToString(dr("NMCEP"))

                txtBairro.Text = Convert.ToString(dr("NMBAI"))
                vstrEndBai = Convert.ToString(dr("NMBAI"))

                txtDistrito.Text = Convert.ToString(dr("NMDIS"))
                vstrEndDis = Convert.ToString(dr("NMDIS"))

                txtCidade.Text = Convert.ToString(dr("NMCID"))
                vstrEndCid = Convert.ToString(dr("NMCID"))


                txtEstado.Text = Convert.ToString(dr("NMUF"))
                vstrEndUf = Convert.ToString(dr("NMUF"))
            Next

            Exit Sub
        Catch excecao As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
