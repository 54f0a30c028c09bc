' Manages an auxiliary report table and the route and bank selection boxes on the form. Every SQL
' statement is sent the same way: the text is put into objAtualizaBancoDados.QUERY_NAME, and then
' repositorioAtualizaBancoDados.Execute runs it. The table AUX_REL_REAVISO is dropped and rebuilt
' empty by sCriaTabelaAuxiliar, and it is dropped again when the form closes. Three checkboxes
' (all banks, collection, debits) exclude one another, and each one rewrites the check state of
' every item in lsvBancos. The collection and debit boxes filter banks on a flag in the bank
' list's third column.
Imports System.Data.OleDb
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Partial Friend Class frmReaviso
    Inherits System.Windows.Forms.Form

    ' objetos de acesso a tabelas

#Region "Metodos"
    ''' <summary>
    ''' Dropping before creating means each call starts with an empty table and no rows left from an
    ''' earlier run. If the drop throws, execution jumps to Catch and the create is skipped, so the
    ''' table is not rebuilt on that call.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()
        Try
            'RESIDENCIAL
            Dim lSQL As String
            lSQL = ""
            ' IF EXISTS lets the first call succeed when the table has not been created yet.
            lSQL = "DROP TABLE IF EXISTS `AUX_REL_REAVISO`"
            objAtualizaBancoDados.QUERY_NAME = lSQL
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)
            lSQL = ""
            ' Every column is nullable text and the table has no key. Duplicate rows are accepted,
            ' and dates, deadlines and amounts are stored as strings.
            lSQL += "CREATE TABLE IF NOT EXISTS `AUX_REL_REAVISO` (" & vbCrLf
            lSQL += "  `NM_USUARIO`   varchar(20) DEFAULT NULL, " & vbCrLf 'NOME DO USUÁRIO
            lSQL += "  `ZONA`         varchar(50) DEFAULT NULL, " & vbCrLf ' COMUM, CENTRO ... ETC..
            lSQL += "  `LIVRO`        varchar(20) DEFAULT NULL,  " & vbCrLf ' A...ZZ   
            lSQL += "  `CONTA`        varchar(100) DEFAULT NULL,  " & vbCrLf ' zona+livro+numfim+rota = zz.al.1411.3.1
            lSQL += "  `ROTA`         varchar(30) DEFAULT NULL, " & vbCrLf ' zz.al.1411.3.1
            lSQL += "  `SEQUENCIA`    varchar(30) DEFAULT NULL, " & vbCrLf ' sequencia
            lSQL += "  `CODCLAS`      varchar(50) DEFAULT NULL, " & vbCrLf ' comercial, residencial ... etc...
            lSQL += "  `NOME`         varchar(100) DEFAULT NULL, " & vbCrLf
            lSQL += "  `NUMNF`        varchar(50) DEFAULT NULL, " & vbCrLf
            lSQL += "  `MESANO`       varchar(50) DEFAULT NULL, " & vbCrLf
            lSQL += "  `DATAREAV`     varchar(50) DEFAULT NULL,  " & vbCrLf
            lSQL += "  `PRAZOREAV`    varchar(30) DEFAULT NULL,  " & vbCrLf
            lSQL += "  `SIT`          varchar(30) DEFAULT NULL, " & vbCrLf
            lSQL += "  `CONS_ID`      varchar(50) DEFAULT NULL, " & vbCrLf
            lSQL += "  `UNID_ID`      varchar(30) DEFAULT NULL,  " & vbCrLf
            lSQL += "  `TA`           varchar(10) DEFAULT NULL,  " & vbCrLf
            lSQL += "  `CODBARRA`     varchar(10) DEFAULT NULL, " & vbCrLf
            lSQL += "  `DVCODBARRA`   varchar(30) DEFAULT NULL, " & vbCrLf
            lSQL += "  `SITUACAO`     varchar(50) DEFAULT NULL, " & vbCrLf
            lSQL += "  `ENDERECO`     varchar(200) DEFAULT NULL, " & vbCrLf
            lSQL += "  `MEDIDOR`      varchar(50) DEFAULT NULL, " & vbCrLf
            lSQL += "  `DATAVENC`     varchar(50) DEFAULT NULL, " & vbCrLf
            lSQL += "  `VALOR`        varchar(50) DEFAULT NULL,  " & vbCrLf
            lSQL += "  `AP_SAUDE`     varchar(30) DEFAULT NULL,  " & vbCrLf
            lSQL += "  `ORDIMP`       varchar(30) DEFAULT NULL, " & vbCrLf
            lSQL += "  `DATAPRAZO`    varchar(30) DEFAULT NULL, " & vbCrLf
            lSQL += "  `DIAS`         varchar(30) DEFAULT NULL) "
            objAtualizaBancoDados.QUERY_NAME = lSQL
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

        Catch ex As Exception
            ' Inside a Catch, Err.Description carries the caught exception's message. The routine
            ' name appended to it identifies which method failed.
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: sCriaTabelaAuxiliar" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Eventos"

    Private Sub chktodasrotas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chktodasrotas.CheckedChanged
        Dim i As Short
        Try
            If chktodasrotas.Checked = True Then
                ' When the list is empty, Count - 1 is -1 and the loop body never runs.
                For i = 0 To (lsvRotas.Items.Count - 1)
                    lsvRotas.Items(i).Checked = True
                Next
            Else
                If chktodasrotas.Checked = False Then
                    For i = 0 To (lsvRotas.Items.Count - 1)
                        lsvRotas.Items(i).Checked = False
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: chktodasrotas_CheckedChanged" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub chktodosbancos_CheckStateChanged(sender As Object, e As System.EventArgs) Handles chktodosbancos.CheckStateChanged
        Dim i As Short
        Try
            If chktodosbancos.Checked = True Then
                ' The filter boxes must be cleared before the loop. If either was checked, its own
                ' handler runs and unchecks every bank, and the loop below then checks them all
                ' again, so the final state is all checked. Setting a box that is already False
                ' raises no event.
                chkarrecadacao.Checked = False
                chkdebitos.Checked = False
                For i = 0 To (lsvBancos.Items.Count - 1)
                    lsvBancos.Items(i).Checked = True
                Next
            Else
                ' This branch also runs when a filter handler unchecks this box. Every bank is
                ' cleared here, and the calling handler then applies its own filter afterwards.
                If chktodosbancos.Checked = False Then
                    For i = 0 To (lsvBancos.Items.Count - 1)
                        lsvBancos.Items(i).Checked = False
                    Next
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: chktodosbancos_CheckStateChanged" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The table is dropped on close so it does not outlive the form. sCriaTabelaAuxiliar builds it
    ''' again when it is next needed.
    ''' </summary>
    Private Sub frmReaviso_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim lSQL As String
        Try
            lSQL = ""
            lSQL = "DROP TABLE IF EXISTS `AUX_REL_REAVISO`"
            objAtualizaBancoDados.QUERY_NAME = lSQL
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: frmReaviso_FormClosed" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub chkarrecadacao_CheckStateChanged(sender As Object, e As System.EventArgs) Handles chkarrecadacao.CheckStateChanged
        Dim i As Short
        Try
            If chkarrecadacao.Checked = True Then
                ' The same ordering rule applies here: the sibling handlers may clear every bank,
                ' so the filter loop has to run after them. For example, with three banks flagged
                ' N, D, N, the first and third end up checked.
                chkdebitos.Checked = False
                chktodosbancos.Checked = False
                For i = 0 To (lsvBancos.Items.Count - 1)
                    ' The comparison is an exact, case-sensitive match on the third column. A row
                    ' with fewer than three subitems throws, and rows before it keep the state
                    ' already set.
                    If lsvBancos.Items(i).SubItems(2).Text = "N" Then
                        lsvBancos.Items(i).Checked = True
                    Else
                        lsvBancos.Items(i).Checked = False
                    End If
                Next
            Else
                If chkarrecadacao.Checked = False Then
                    ' Unchecking this box clears every bank, not only those flagged N, so any
                    ' banks the user checked by hand are lost too.
                    For i = 0 To (lsvBancos.Items.Count - 1)
                        lsvBancos.Items(i).Checked = False
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: chkarrecadacao_CheckStateChanged" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub chkdebitos_CheckStateChanged(sender As Object, e As System.EventArgs) Handles chkdebitos.CheckStateChanged
        Dim i As Short
        Try
            If chkdebitos.Checked = True Then
                chkarrecadacao.Checked = False
                chktodosbancos.Checked = False
                For i = 0 To (lsvBancos.Items.Count - 1)
                    ' This mirrors the collection handler but selects the banks whose third column
                    ' is exactly D.
                    If lsvBancos.Items(i).SubItems(2).Text = "D" Then
                        lsvBancos.Items(i).Checked = True
                    Else
                        lsvBancos.Items(i).Checked = False
                    End If
                Next
            Else
                If chkdebitos.Checked = False Then
                    For i = 0 To (lsvBancos.Items.Count - 1)
                        ' Unchecking the debits box clears all banks, including any selected by
                        ' hand.
                        lsvBancos.Items(i).Checked = False
                    Next
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: chkarrecadacao_CheckStateChanged" + "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
