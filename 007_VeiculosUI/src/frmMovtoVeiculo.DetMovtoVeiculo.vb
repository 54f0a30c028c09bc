' Loads one vehicle movement's collaborators and service orders into the form's two list views,
' clearing each list first so a failed or empty query leaves it blank.
Imports Modulos

Partial Public Class frmMovtoVeiculo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The id is concatenated straight into both queries, so 12 gives WHERE `id_movto_veiculo` =
    ''' 12.
    ''' </summary>
    Private Sub LocalizarDetMovtoVeiculo(ByVal id As Double)
        Dim rst As New ADODB.Recordset
        Dim strSQL As String = "SELECT * " & _
                                "FROM " & classPrincipal.strBD_Veiculos & ".`movto_veiculo_det` " & _
                                "WHERE `id_movto_veiculo` = " & id

        lvColaboradores.Items.Clear()
        If classMySQL.Consultar(strSQL, rst, True, True) Then
            If rst.RecordCount > 0 Then
                ' Each collaborator id becomes item text padded to five digits, so 42 shows as
                ' 00042, with the name added as its subitem.
                Do While Not rst.EOF
                    'id_colaborador
                    lvColaboradores.Items.Add(Format(rst.Fields("id_colaborador").Value, "00000"))
                    'nome_colaborador
                    lvColaboradores.Items(lvColaboradores.Items.Count - 1).SubItems.Add(rst.Fields("nome_colaborador").Value.ToString)
                    rst.MoveNext()
                Loop
            End If
            rst.Close()
        End If

        lvOS.Items.Clear()
        ' The recordset closed above is reused for this second query.
        strSQL = "SELECT * FROM " & classPrincipal.strBD_Veiculos & ".`movto_veiculo_os` WHERE `id_movto_veiculo` = " & id
        If classMySQL.Consultar(strSQL, rst, True, True) Then
            If rst.RecordCount > 0 Then
                Do Until rst.EOF
                    Dim item As System.Windows.Forms.ListViewItem = lvOS.Items.Add(rst.Fields("id").Value)
                    ' Concatenating with "" yields text even when the field is null.
                    item.SubItems.Add(rst.Fields("protocolo").Value & "")
                    item.SubItems.Add(rst.Fields("descricao").Value & "")
                    item.SubItems.Add(rst.Fields("sub_protocolo").Value)
                    rst.MoveNext()
                Loop
            End If
            rst.Close()
        End If
    End Sub

End Class
