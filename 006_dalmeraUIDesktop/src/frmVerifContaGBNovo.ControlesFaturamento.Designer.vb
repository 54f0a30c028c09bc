Partial Class frmVerifContaGBNovo
    Inherits System.Windows.Forms.Form

    Public WithEvents txt_Faturamento_Normal_Total_Faturas As System.Windows.Forms.TextBox
    Public WithEvents txt_Faturamento_Normal_Total_Avisos As System.Windows.Forms.TextBox
    Public WithEvents txt_Faturamento_Normal_Total_Erros As System.Windows.Forms.TextBox
    Public WithEvents btn_Faturamento_Normal_Imprimir_Avisos As System.Windows.Forms.Button
    Public WithEvents lsb_Faturamento_Normal_Avisos As System.Windows.Forms.ListBox
    Public WithEvents lbl_Faturamento_Normal_Total_Faturas As System.Windows.Forms.Label
    Public WithEvents lbl_Faturamento_Normal_Total_Avisos As System.Windows.Forms.Label
    Public WithEvents lbl_Faturamento_Normal_Total_Erros As System.Windows.Forms.Label
    Public WithEvents gbx_Faturamento_Normal_Lista_Avisos As System.Windows.Forms.GroupBox
    Public WithEvents txt_Faturamento_Normal_Individual_Leittura_Atual As System.Windows.Forms.TextBox
    Public WithEvents txt_Faturamento_Normal_Individual_Leitura_Anterior As System.Windows.Forms.TextBox
    Public WithEvents chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade As System.Windows.Forms.CheckBox
    Public WithEvents btn_Faturamento_Normal_Individual_Buscar As System.Windows.Forms.Button
    Public WithEvents txt_Faturamento_Normal_Individual_Zona As System.Windows.Forms.TextBox
    Public WithEvents txt_Faturamento_Normal_Individual_Livro As System.Windows.Forms.TextBox
    Public WithEvents txt_Faturamento_Normal_Individual_Conta As System.Windows.Forms.TextBox
    Public WithEvents lbl_Faturamento_Normal_Individual_Data_Leitura_Atual As System.Windows.Forms.Label
    Public WithEvents lbl_Faturamento_Normal_Individual_Leitura_Anterior As System.Windows.Forms.Label
    Public WithEvents lbl_Faturamento_Normal_Individual_leitura_Atual As System.Windows.Forms.Label
    Public WithEvents lbl_Faturamento_Normal_Individual_ZLC As System.Windows.Forms.Label
    Public WithEvents btn_Faturamento_Normal_Por_Faixa_Rotas_Buscar As System.Windows.Forms.Button
    Public WithEvents lbl_Faturamento_Normal_Por_Faixa_Rotas_Inicio As System.Windows.Forms.Label
    Public WithEvents lbl_Faturamento_Normal_Por_Faixa_Rotas_Termino As System.Windows.Forms.Label
    Public WithEvents btn_Faturamento_Normal_Por_Selecao_Rotas_Buscar As System.Windows.Forms.Button
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblPerc As System.Windows.Forms.Label
End Class
