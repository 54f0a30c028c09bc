' A menu with one button a register screen of 010_DorvoLia; each screen opens as a user would open it.
Module Principal
    Sub Main()
        Dim menu As New Form With {.Text = "DorvoLia", .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink}
        Dim painel As New FlowLayoutPanel With {.AutoSize = True, .FlowDirection = FlowDirection.TopDown}
        For Each tela As Type In {GetType(DorvoLia.Frm_Cadastro_Uf), GetType(DorvoLia.Frm_Cadastro_Cidade), GetType(DorvoLia.Frm_Cadastro_Distrito),
                                  GetType(DorvoLia.Frm_Cadastro_Bairro), GetType(DorvoLia.Frm_Cadastro_Tplogra), GetType(DorvoLia.Frm_Cadastro_Logradouro)}
            Dim botao As New Button With {.Text = tela.Name.Replace("Frm_Cadastro_", ""), .Width = 200}
            AddHandler botao.Click, Sub() CType(Activator.CreateInstance(tela, "", 0.0, ""), Form).Show(menu)
            painel.Controls.Add(botao)
        Next
        menu.Controls.Add(painel)
        Application.Run(menu)
    End Sub
End Module
