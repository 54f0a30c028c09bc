' Saves a Ramal record edited on this form through the BLL repositories. lInsert and lUpdate copy
' the form's text boxes, phase check boxes and option button into an entidadeRamal and hand it to
' the repository. lInsert_1 walks lvwUnidadesConsumidoras and inserts a link row, keyed by the id
' in txtId, for each item flagged "N". lUpdate_1 and lDelete forward an entity built by the
' caller. Every method catches any exception and reports only True or False, so callers never see
' the cause of a failure.
Imports System.Data.OleDb
Imports dalmera.BLL
Imports dalmera.ENTIDADE

Partial Friend Class frmCadastroRamal
    Inherits System.Windows.Forms.Form

#Region "Metodo Incluir"

    Private Function lInsert() As Boolean
        Dim objRamal As New entidadeRamal
        Dim oRepositorioRamal As New BLL.Repositorio.repositorioRamal

        Try

            ' An empty description becomes a single space, which Trim then reduces to an empty
            ' string. Otherwise each single quote gets a backslash before it, so O'Neil is stored
            ' as O\'Neil.
            objRamal.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
            ' An empty id box defaults to 0. Non-numeric text makes Convert.ToInt32 throw, and the
            ' Catch then returns False with nothing inserted.
            objRamal.IDRAMAL_FORMACAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdRamalFormacao.Text), "0", txtIdRamalFormacao.Text)))
            objRamal.IDRAMAL_ISOLACAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdRamalIsolacao.Text), "0", txtIdRamalIsolacao.Text)))

            objRamal.IDRAMAL_MATERIAL = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdRamalMaterial.Text), "0", txtIdRamalMaterial.Text)))
            objRamal.IDRAMAL_TENSAO_ISOLACAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdRamalTensaoIsolacao.Text), "0", txtIdRamalTensaoIsolacao.Text)))
            objRamal.IDSITUACAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdSituacao.Text), "0", txtIdSituacao.Text)))
            objRamal.IDPROPRIETARIO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdProprietario.Text), "0", txtIdProprietario.Text)))

            ' The checked phases are joined in the fixed order A, B, C, N. For example, A and N
            ' checked gives "AN", and no box checked gives an empty string.
            objRamal.FASE_LIGACAO = Trim(IIf(chkFaseA.CheckState = CheckState.Checked, "A", "") & IIf(chkFaseB.CheckState = CheckState.Checked, "B", "") & IIf(chkFaseC.CheckState = CheckState.Checked, "C", "") & IIf(chkFaseN.CheckState = CheckState.Checked, "N", ""))

            ' Any state other than opbArea being checked is stored as "S".
            objRamal.TIPO_LIGACAO = IIf(opbArea.Checked, "A", "S")

            objRamal.BITOLA = Trim(IIf(String.IsNullOrEmpty(txtBitola.Text), " ", Replace(Trim(txtBitola.Text), "'", "\'")))
            objRamal.COMPRIMENTO = Trim(IIf(String.IsNullOrEmpty(txtComprimento.Text), " ", Replace(Trim(txtComprimento.Text), "'", "\'")))
            ' A new record is always stored with the literal status "Ativo", whatever
            ' txtIdSituacao holds.
            objRamal.SITUACAO = "Ativo"
            ' An empty vUsuario.ID is recorded as user 0.
            objRamal.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))


            oRepositorioRamal.Insert(objRamal)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' One entity object is refilled and passed to Insert for each qualifying item, rather than a
    ''' new one per row.
    ''' </summary>
    Private Function lInsert_1() As Boolean
        Dim itm As ListViewItem
        Dim objRamalUnidadeConsumidora As New entidadeRamalUnidadeConsumidora
        Dim oRepositorioRamalUnidadeConsumidora As New BLL.Repositorio.repositorioRamalUnidadeConsumidora

        Try

            For Each itm In lvwUnidadesConsumidoras.Items
                ' SubItems(8) marks which rows to insert. An empty cell is replaced by " ", so it
                ' never equals "N" and the row is skipped.
                If IIf(String.IsNullOrEmpty(itm.SubItems(8).Text), " ", itm.SubItems(8).Text) = "N" Then

                    ' AllowThousands lets ids shown with group separators parse under the current
                    ' culture. For example, "1,234" becomes 1234 where the comma is the group
                    ' separator.
                    objRamalUnidadeConsumidora.IDUNIDADE_CONSUMIDORA = Integer.Parse(Trim(IIf(String.IsNullOrEmpty(itm.SubItems(3).Text), "0", itm.SubItems(3).Text)), System.Globalization.NumberStyles.Integer Or System.Globalization.NumberStyles.AllowThousands)
                    ' The same txtId value links every inserted row. If txtId is empty, the rows
                    ' are linked to id 0.
                    objRamalUnidadeConsumidora.IDRAMAL = Integer.Parse(Trim(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text)), System.Globalization.NumberStyles.Integer Or System.Globalization.NumberStyles.AllowThousands)

                    ' Each row is stamped with the local time at the moment it is built, so rows
                    ' in one pass can differ slightly.
                    objRamalUnidadeConsumidora.LANCAMENTO = Date.Now
                    objRamalUnidadeConsumidora.IDTIPO_PADRAO_MEDICAO = Integer.Parse(Trim(IIf(String.IsNullOrEmpty(itm.SubItems(10).Text), "0", itm.SubItems(10).Text)), System.Globalization.NumberStyles.Integer Or System.Globalization.NumberStyles.AllowThousands)

                    objRamalUnidadeConsumidora.IDSITUACAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(itm.SubItems(11).Text), "0", itm.SubItems(11).Text)))

                    objRamalUnidadeConsumidora.SITUACAO = "Ativo"
                    objRamalUnidadeConsumidora.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))


                    ' If an insert throws, the loop stops and the method returns False. Rows
                    ' already passed to Insert are not undone here.
                    oRepositorioRamalUnidadeConsumidora.Insert(objRamalUnidadeConsumidora)
                End If
            Next
            itm = Nothing

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Metodo Alterar"
    ''' <summary>
    ''' Uses the same field mapping as lInsert, plus ID taken from txtId, with an empty box giving
    ''' 0. SITUACAO is reset to "Ativo" on every update.
    ''' </summary>
    Private Function lUpdate() As Boolean
        Dim objRamal As New entidadeRamal
        Dim oRepositorioRamal As New BLL.Repositorio.repositorioRamal

        Try

            objRamal.ID = Integer.Parse(Trim(IIf(String.IsNullOrEmpty(txtId.Text), "0", txtId.Text)), System.Globalization.NumberStyles.Integer Or System.Globalization.NumberStyles.AllowThousands)
            objRamal.DESCRICAO = Trim(IIf(String.IsNullOrEmpty(txtDescricao.Text), " ", Replace(Trim(txtDescricao.Text), "'", "\'")))
            objRamal.IDRAMAL_FORMACAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdRamalFormacao.Text), "0", txtIdRamalFormacao.Text)))
            objRamal.IDRAMAL_ISOLACAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdRamalIsolacao.Text), "0", txtIdRamalIsolacao.Text)))

            objRamal.IDRAMAL_MATERIAL = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdRamalMaterial.Text), "0", txtIdRamalMaterial.Text)))
            objRamal.IDRAMAL_TENSAO_ISOLACAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdRamalTensaoIsolacao.Text), "0", txtIdRamalTensaoIsolacao.Text)))
            objRamal.IDSITUACAO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdSituacao.Text), "0", txtIdSituacao.Text)))
            objRamal.IDPROPRIETARIO = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(txtIdProprietario.Text), "0", txtIdProprietario.Text)))

            objRamal.FASE_LIGACAO = Trim(IIf(chkFaseA.CheckState = CheckState.Checked, "A", "") & IIf(chkFaseB.CheckState = CheckState.Checked, "B", "") & IIf(chkFaseC.CheckState = CheckState.Checked, "C", "") & IIf(chkFaseN.CheckState = CheckState.Checked, "N", ""))

            objRamal.TIPO_LIGACAO = IIf(opbArea.Checked, "A", "S")

            objRamal.BITOLA = Trim(IIf(String.IsNullOrEmpty(txtBitola.Text), " ", Replace(Trim(txtBitola.Text), "'", "\'")))
            objRamal.COMPRIMENTO = Trim(IIf(String.IsNullOrEmpty(txtComprimento.Text), " ", Replace(Trim(txtComprimento.Text), "'", "\'")))
            objRamal.SITUACAO = "Ativo"
            objRamal.IDUSUARIOS = Convert.ToInt32(Trim(IIf(String.IsNullOrEmpty(vUsuario.ID), "0", vUsuario.ID)))

            oRepositorioRamal.Update(objRamal)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Sends the caller's entity unchanged to Update_1. Unlike lUpdate, it reads nothing from the
    ''' form.
    ''' </summary>
    Private Function lUpdate_1(ByRef objRamal As entidadeRamal) As Boolean
        Dim oRepositorioRamal As New BLL.Repositorio.repositorioRamal

        Try

            oRepositorioRamal.Update_1(objRamal)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region

#Region "Método Exluir"

    ''' <summary>
    ''' Passes the caller's entity to Delete. Any exception from the repository becomes a False
    ''' result.
    ''' </summary>
    Private Function lDelete(ByRef objRamal As entidadeRamal) As Boolean
        Dim oRepositorioRamal As New BLL.Repositorio.repositorioRamal

        Try

            oRepositorioRamal.Delete(objRamal)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region

End Class
