Partial Friend Class frmRecArq

    ' The columns of mfgDados as MontaGrade lays them out for the counter receipts (layout 0); the
    ' debit layout has the debit date in _REC_Dt_Pgto and the due date in _REC_Dt_Cred.
    Private Const _REC_cod_Ass As Short = 0
    Private Const _REC_arquivo As Short = 1
    Private Const _REC_Dt_Pgto As Short = 2
    Private Const _REC_Dt_Cred As Short = 3
    Private Const _REC_Dt_Vcto As Short = 4
    Private Const _REC_Recbd As Short = 5
    Private Const _REC_tarif As Short = 6
    Private Const _REC_n_Bco As Short = 7
    Private Const _REC_n_Ag As Short = 8
    Private Const _REC_Form_Arr As Short = 9
    Private Const _REC_avisos As Short = 10
    Private Const _REC_grupo As Short = 11
    Private Const _REC_dif As Short = 12
    Private Const _REC_marc As Short = 13
    Private Const _REC_cons_Id As Short = 14
    Private Const _REC_unid_Id As Short = 15

    ' The header record ("A") of the return file: the company's short and full names, the bank's
    ' agency, and the collecting agency and account.
    Private istrBanApe As String
    Private istrBanNom As String
    Private istrBanAg As String
    Private istrAgCob As String
    Private istrContaCob As String

End Class
