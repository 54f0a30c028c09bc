' Runs the import as up to eight steps, Etapa001 through Etapa008, always in numeric order, and
' writes each step's title to lblEtapas before calling it. A checked chkMedidores, chkConsumidor
' or chkLogradouro skips every step that needs that box unchecked, and step 008 also needs
' gstrEmpresa_CapSocialAutomatic to equal "S".
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports dalmera.BLL
Imports dalmera.UI.Util
Imports dalmera.SuiteClient

Partial Friend Class frmImportaMelreLia
    Inherits System.Windows.Forms.Form

    Private Sub Processa()

        Try

            ' The eight lblRegEtapa labels, indices 0 to 7, are blanked before any step runs so no
            ' text from an earlier run remains.
            Me.lblRegEtapa(0).Text = ""
            Me.lblRegEtapa(1).Text = ""
            Me.lblRegEtapa(2).Text = ""
            Me.lblRegEtapa(3).Text = ""
            Me.lblRegEtapa(4).Text = ""
            Me.lblRegEtapa(5).Text = ""
            Me.lblRegEtapa(6).Text = ""
            Me.lblRegEtapa(7).Text = ""

            If Me.chkMedidores.CheckState = CheckState.Unchecked Then

                Me.lblEtapas.Text = " Etapa 001 - Inclusão de novos consumidores"
                Me.Etapa001()

                If Me.chkConsumidor.CheckState = CheckState.Unchecked Then
                    Me.lblEtapas.Text = " Etapa 002 - Atualização dos dados dos consumidores"
                    Me.Etapa002()
                End If

            End If

            ' With only chkMedidores checked, steps 003 and 004 still run here, while 001, 002 and
            ' 005 to 008 are skipped.
            If Me.chkLogradouro.CheckState = CheckState.Unchecked Then
                If Me.chkConsumidor.CheckState = CheckState.Unchecked Then
                    Me.lblEtapas.Text = " Etapa 003  - inclusão de novos medidores"
                    Me.Etapa003()

                    Me.lblEtapas.Text = " Etapa 004 - atualização dos dados dos medidores"
                    Me.Etapa004(0)
                End If
            End If


            ' Steps 005 and 006 need both chkMedidores and chkConsumidor unchecked; 007 and 008
            ' also need chkLogradouro unchecked.
            If Me.chkMedidores.CheckState = CheckState.Unchecked Then

                If Me.chkConsumidor.CheckState = CheckState.Unchecked Then

                    Me.lblEtapas.Text = " Etapa 005 - Inclusão de novas unidades consumidoras"
                    Me.Etapa005()

                    Me.lblEtapas.Text = " Etapa 006 - Atualização dos dados das unidades consumidoras"
                    Me.Etapa006()

                    If Me.chkLogradouro.CheckState = CheckState.Unchecked Then


                        Me.lblEtapas.Text = " Etapa 007 - Movimentação dos medidores nas unidades consumidoras"
                        Me.Etapa007()

                        If gstrEmpresa_CapSocialAutomatic = "S" Then
                            Me.lblEtapas.Text = " Etapa 008 - Capital Social"
                            Me.Etapa008()
                        End If

                    End If
                End If

            End If

        Catch ex As Exception
            ' Any failure stops the remaining steps, and the caught exception is kept as
            ' InnerException.
            Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: Processa", ex)
        End Try

    End Sub

End Class
