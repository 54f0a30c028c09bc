Partial Friend Class frmLeituraManual

    ''' <summary>The columns of mfgLeitura that the panels of reverse flow, irrigation and white tariff read.</summary>
    Private Enum ENUM_COLUNAS_ENTRADA_BD
        MEDIDOR_REVERSO = 70
        L_ANTER_REV = 71
        L_ATUAL_REV = 72
        KWH_REV = 73
        RESID_REV = 74
        FORNECIMENTO_IRRIGANTE = 75
        L_ANTER_IRR = 76
        L_ATUAL_IRR = 77
        KWH_IRR = 78
        RESID_IRR = 79
        TARIFA_BRANCA = 80
        L_ANTER_P = 81
        L_ATUAL_P = 82
        L_ANTER_I = 83
        L_ATUAL_I = 84
        L_ANTER_FP = 85
        L_ATUAL_FP = 86
        KWH_P = 87
        RESID_P = 88
        KWH_I = 89
        RESID_I = 90
        KWH_FP = 91
        RESID_FP = 92
        TARIFA_BRANCA_GERACAO_DISTRIBUIDA = 96
        L_ANTER_INJ_P = 100
        L_ATUAL_INJ_P = 101
        RESID_INJ_P = 102
        KWH_INJ_P = 103
        L_ANTER_INJ_I = 104
        L_ATUAL_INJ_I = 105
        RESID_INJ_I = 106
        KWH_INJ_I = 107
        L_ANTER_INJ_FP = 108
        L_ATUAL_INJ_FP = 109
        RESID_INJ_FP = 110
        KWH_INJ_FP = 111
    End Enum

    ''' <summary>VB6's cyan (OLE colour), with which the cell being edited is painted.</summary>
    Private Const vbCyan As Integer = &HFFFF00

    ''' <summary>The OLE colour of the cell being edited, restored when the cursor leaves it.</summary>
    Private istrCor As String
    ''' <summary>The setting leitura.confirma.foramedia is "S": readings out of the average are confirmed.</summary>
    Private iblnConfirmaForaMedia As Boolean
    ''' <summary>The route already has saved readings for the month.</summary>
    Private iblnExiste As Boolean

End Class
