Imports Modulos

' Signs in a plain user and opens the trip screen of 007_VeiculosUI; a second button opens the times of OS 5001
' (database/210_veiculos.sql).
Module Principal
    Sub Main()
        classPrincipal.usuario.id = 1
        classPrincipal.usuario.nome = "OPERADOR"
        classPrincipal.usuario.login = "admin"
        Dim menu As New Form With {.Text = "Veículos", .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
        Dim painel As New FlowLayoutPanel With {.AutoSize = True, .FlowDirection = FlowDirection.TopDown}
        Dim movimento As New Button With {.Text = "Movimentação de veículo", .Width = 200}
        AddHandler movimento.Click, Sub() Call New Veiculos.UI.frmMovtoVeiculo(0, 0).Show(menu)
        Dim horarios As New Button With {.Text = "Horários da OS 5001", .Width = 200}
        AddHandler horarios.Click, Sub() Call New Veiculos.UI.frmMovtoVeiculoInfo(5001, 1, classPrincipal.strBD_Veiculos, classPrincipal.strBD_FatD, False, "5001").Show(menu)
        painel.Controls.AddRange({movimento, horarios})
        menu.Controls.Add(painel)
        Application.Run(menu)
    End Sub
End Module
