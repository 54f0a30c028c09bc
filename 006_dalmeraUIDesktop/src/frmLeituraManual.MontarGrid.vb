' Resets the manual-reading grid mfgLeitura to a single header row and lays out a fixed set of
' columns, indexes 0 through 111, by width, caption and alignment. Only 21 of those columns get a
' nonzero width; the rest stay hidden but still hold per-row values addressed by index: monthly
' history, microgeneration, irrigation, time-of-use and remote self-consumption readings. Because
' it cuts the grid back to one row, any rows already loaded are lost, so it has to run before the
' grid is filled. Data rows then start at row 1, under the captions written here.
Imports System.Deployment.Internal
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports dalmera.UTIL
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports System.Math
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports System.Runtime.InteropServices.ComTypes

Imports dalmera.UI.Desktop.Modules.Leitura
Imports dalmera.UI.Desktop.Modules.Leitura.EstadoLeitura

Partial Class frmLeituraManual

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column positions set here act as the grid's schema: any code that reads or writes cells by
    ''' number depends on these indexes, so inserting or moving a column shifts every later index
    ''' and must be matched wherever those numbers are used.
    ''' </summary>
    Private Sub MontarGrid()
        ' The handler does not rethrow, so a failure at any step leaves the earlier widths and
        ' captions applied and the later ones unapplied, with nothing reported to the caller.
        Try
            With mfgLeitura
                ' Dropping to one row first means the following Clear only has the header row left
                ' to wipe, and row 0 remains available for the captions below.
                .Rows = 1
                ' Captions are written after this call on purpose; doing it the other way round
                ' would erase them.
                .Clear()

                ' A width of 0 hides a column but keeps its cells readable and writable by index.
                ' The nonzero widths from column 0 to 12 add up to 12630, and the whole visible
                ' set (0–12, 14, 15, 17–21 and 98) comes to 20900 in the grid's width units.
                .ColWidth(0) = 500   '  Gerado
                .ColWidth(1) = 500   '  Zona
                .ColWidth(2) = 450   '  Livro
                .ColWidth(3) = 700   '  Conta
                .ColWidth(4) = 2330   '  Nome
                .ColWidth(5) = 350   '  Sit.
                .ColWidth(6) = 1100   '  Medidor
                .ColWidth(7) = 1000   '  Seq.
                .ColWidth(8) = 1200  '  L. Anterior
                .ColWidth(9) = 1200  '  L. Atual
                .ColWidth(10) = 1150  '  Residuo
                .ColWidth(11) = 1150  '  Consumo
                .ColWidth(12) = 1000  '  Constante
                ' Column 13 is hidden while the two kVArh reading columns beside it (14 and 15)
                ' stay visible.
                .ColWidth(13) = 0   '  Med KVArh
                .ColWidth(14) = 1150  '  L. Ant.  KVArh
                .ColWidth(15) = 1150  '  L. Atual KVArh
                ' Column 16 is hidden, so whatever value rows store here is used only by code that
                ' reads it by index.
                .ColWidth(16) = 0    '  Gera Media
                .ColWidth(17) = 870   '  Ocorrencia
                .ColWidth(18) = 1150  '  Descricao
                .ColWidth(19) = 1150  '  Media Mes 1
                .ColWidth(20) = 1150  '  Media Mes 2
                ' Of the twelve monthly-average columns (19 to 30), only the first three are
                ' shown; 22 to 30 are zero-width.
                .ColWidth(21) = 1150  '  Media Mes 3  Consumo 1
                .ColWidth(22) = 0     '  Media Mes 4  Consumo 2
                .ColWidth(23) = 0     '  Media Mes 5  Consumo 3
                .ColWidth(24) = 0     '  Media Mes 6  Consumo 4
                .ColWidth(25) = 0     '  Media Mes 7  Consumo 5
                .ColWidth(26) = 0     '  Media Mes 8  Consumo 6
                .ColWidth(27) = 0     '  Media Mes 9  Consumo 7
                .ColWidth(28) = 0     '  Media Mes 10 Consumo 8
                .ColWidth(29) = 0     '  Media Mes 11 Consumo 9
                .ColWidth(30) = 0     '  Media Mes 12 Consumo 10
                ' Columns 31 to 42 form a block of twelve, paired by month with the averages in 19
                ' to 30, so month n sits at 18+n here and at 30+n in this block.
                .ColWidth(31) = 0     '  Ref. Mes 1
                .ColWidth(32) = 0     '  Ref. Mes 2
                .ColWidth(33) = 0     '  Ref. Mes 3
                .ColWidth(34) = 0     '  Ref. Mes 4
                .ColWidth(35) = 0     '  Ref. Mes 5
                .ColWidth(36) = 0     '  Ref. Mes 6
                .ColWidth(37) = 0     '  Ref. Mes 7
                .ColWidth(38) = 0     '  Ref. Mes 8
                .ColWidth(39) = 0     '  Ref. Mes 9
                .ColWidth(40) = 0     '  Ref. Mes 10
                .ColWidth(41) = 0     '  Ref. Mes 11
                .ColWidth(42) = 0     '  Ref. Mes 12
                ' Columns 43 to 54 are a twelve-month block following the same month offset
                ' pattern (month n at 42+n).
                .ColWidth(43) = 0     '  Ocorrencia Mes 1
                .ColWidth(44) = 0     '  Ocorrencia Mes 2
                .ColWidth(45) = 0     '  Ocorrencia Mes 3
                .ColWidth(46) = 0     '  Ocorrencia Mes 4
                .ColWidth(47) = 0     '  Ocorrencia Mes 5
                .ColWidth(48) = 0     '  Ocorrencia Mes 6
                .ColWidth(49) = 0     '  Ocorrencia Mes 7
                .ColWidth(50) = 0     '  Ocorrencia Mes 8
                .ColWidth(51) = 0     '  Ocorrencia Mes 9
                .ColWidth(52) = 0     '  Ocorrencia Mes 10
                .ColWidth(53) = 0     '  Ocorrencia Mes 11
                .ColWidth(54) = 0     '  Ocorrencia Mes 12
                ' Columns 55 to 66 are a second twelve-month occurrence block (month n at 54+n);
                ' their captions below repeat those of 43 to 54.
                .ColWidth(55) = 0     '  Ocorrencia Detalhe Mes 1
                .ColWidth(56) = 0     '  Ocorrencia Detalhe Mes 2
                .ColWidth(57) = 0     '  Ocorrencia Detalhe Mes 3
                .ColWidth(58) = 0     '  Ocorrencia Detalhe Mes 4
                .ColWidth(59) = 0     '  Ocorrencia Detalhe Mes 5
                .ColWidth(60) = 0     '  Ocorrencia Detalhe Mes 6
                .ColWidth(61) = 0     '  Ocorrencia Detalhe Mes 7
                .ColWidth(62) = 0     '  Ocorrencia Detalhe Mes 8
                .ColWidth(63) = 0     '  Ocorrencia Detalhe Mes 9
                .ColWidth(64) = 0     '  Ocorrencia Detalhe Mes 10
                .ColWidth(65) = 0     '  Ocorrencia Detalhe Mes 11
                .ColWidth(66) = 0     '  Ocorrencia Detalhe Mes 12
                ' Columns 67 to 69 hold single values per row, next to the monthly blocks, and are
                ' all hidden.
                .ColWidth(67) = 0    '  Qtde Meses que vai usar
                .ColWidth(68) = 0    '  Media
                .ColWidth(69) = 0    ' Qtde Medias que vai usar
                ' Columns 70 to 74 group a flag plus reverse-direction readings, energy and
                ' residue for microgeneration; 75 to 79 repeat the same shape for irrigation.
                .ColWidth(70) = 0    '  Microgeração
                .ColWidth(71) = 0    '  L.Ant.Reverso
                .ColWidth(72) = 0    '  L.Atual.Reverso
                .ColWidth(73) = 0    '  kWh.Reverso
                .ColWidth(74) = 0    '  kWh.Reverso.Residuo
                .ColWidth(75) = 0    '  Irrigacao
                .ColWidth(76) = 0    '  L.Ant.Irrigante
                .ColWidth(77) = 0    '  L.Atual.Irrigante
                .ColWidth(78) = 0    '  kWh.Irrigante
                .ColWidth(79) = 0    '  kWh.Irrigante.Residuo
                ' Columns 80 to 95 belong to the time-of-use set: a flag, then previous/current
                ' readings, energy, residue and constant for each of the three periods (peak,
                ' intermediate, off-peak).
                .ColWidth(80) = 0    '  Tarifa Branca
                .ColWidth(81) = 0    '  L.Anterior.Ponta
                .ColWidth(82) = 0    '  L.Atual.Ponta
                .ColWidth(83) = 0    '  L.Anterior.Intermediario
                .ColWidth(84) = 0    '  L.Atual.Intermediario
                .ColWidth(85) = 0    '  L.Anterior.ForaPonta
                .ColWidth(86) = 0    '  L.Atual.ForaPonta
                .ColWidth(87) = 0    '  kWh.Ponta
                .ColWidth(88) = 0    '  kWh.ResiduoPonta
                .ColWidth(89) = 0    '  kWh.Intermediario
                .ColWidth(90) = 0    '  kWh.ResiduoIntermediario
                .ColWidth(91) = 0    '  kWh.ForaPonta
                .ColWidth(92) = 0    '  kWh.ResiduoForaPonta
                .ColWidth(93) = 0    '  Constante.Ponta
                .ColWidth(94) = 0    '  Constante.Intermediario
                .ColWidth(95) = 0    '  Constante.ForaPonta
                .ColWidth(96) = 0  '  Microgeração Distribuída
                .ColWidth(97) = 0  '  Id_Unid
                ' Column 98 is the only visible column past 21, so it appears directly after the
                ' monthly averages on screen even though its index is far to the right.
                .ColWidth(98) = 500  '  Libera Media Critica
                .ColWidth(99) = 0  '  FotoEvidencia

                ' ************** AUTO CONSUMO REMOTO **********************************'
                .ColWidth(100) = 0  'L. Anterior Injt - Ponta
                ' Columns 100 to 111 repeat one four-column pattern per tariff period (peak at
                ' 100, intermediate at 104, off-peak at 108): previous reading, current reading,
                ' residue, injected consumption. The third item of a period therefore sits at its
                ' base + 2, for example off-peak residue at 110.
                .ColWidth(101) = 0  'L. Atual Injt - Ponta
                .ColWidth(102) = 0  'Residuo - Ponta
                .ColWidth(103) = 0  'Consumo Injt - Ponta
                .ColWidth(104) = 0  'L. Anterior Injt - Itermed
                .ColWidth(105) = 0  'L. Atual Injt - Itermed
                .ColWidth(106) = 0  'Residuo - Itermed
                .ColWidth(107) = 0  'Consumo Injt - Itermed
                .ColWidth(108) = 0  'L. Anterior Injt FPP
                .ColWidth(109) = 0  'L. Atual Injt - FPP
                .ColWidth(110) = 0  'Residuo Injt - FPP
                .ColWidth(111) = 0  'Consumo Injt - FPP

                ' Captions go in row 0, which is the only row left after the reset above.
                .TextMatrix(0, 0) = "Conf."
                .TextMatrix(0, 1) = "Zona"
                .TextMatrix(0, 2) = "Livro"
                .TextMatrix(0, 3) = "Conta"
                .TextMatrix(0, 4) = "Nome"
                .TextMatrix(0, 5) = "Sit."
                .TextMatrix(0, 6) = "Medidor"
                .TextMatrix(0, 7) = "Seq."
                .TextMatrix(0, 8) = "Leit. Anterior"
                .TextMatrix(0, 9) = "Leit. Atual"
                .TextMatrix(0, 10) = "Residuo"
                .TextMatrix(0, 11) = "Consumo"
                .TextMatrix(0, 12) = "Constante"
                .TextMatrix(0, 13) = "Med. kVArh"
                .TextMatrix(0, 14) = "L. Ant. kVArh"
                .TextMatrix(0, 15) = "L. Atual kVArh"
                .TextMatrix(0, 16) = "Gera Média"
                .TextMatrix(0, 17) = "Ocorrência"
                .TextMatrix(0, 18) = "Descrição Ocorrência"
                .TextMatrix(0, 19) = "Média Mês 1"
                .TextMatrix(0, 20) = "Média Mês 2"
                .TextMatrix(0, 21) = "Média Mês 3"
                .TextMatrix(0, 22) = "Média Mês 4"
                .TextMatrix(0, 23) = "Média Mês 5"
                .TextMatrix(0, 24) = "Média Mês 6"
                .TextMatrix(0, 25) = "Média Mês 7"
                .TextMatrix(0, 26) = "Média Mês 8"
                .TextMatrix(0, 27) = "Média Mês 9"
                .TextMatrix(0, 28) = "Média Mês 10"
                .TextMatrix(0, 29) = "Média Mês 11"
                .TextMatrix(0, 30) = "Média Mês 12"
                .TextMatrix(0, 31) = "Ref Mês 1"
                .TextMatrix(0, 32) = "Ref Mês 2"
                .TextMatrix(0, 33) = "Ref Mês 3"
                .TextMatrix(0, 34) = "Ref Mês 4"
                .TextMatrix(0, 35) = "Ref Mês 5"
                .TextMatrix(0, 36) = "Ref Mês 6"
                .TextMatrix(0, 37) = "Ref Mês 7"
                .TextMatrix(0, 38) = "Ref Mês 8"
                .TextMatrix(0, 39) = "Ref Mês 9"
                .TextMatrix(0, 40) = "Ref Mês 10"
                .TextMatrix(0, 41) = "Ref Mês 11"
                .TextMatrix(0, 42) = "Ref Mês 12"
                ' The captions for 43 to 54 and 55 to 66 are identical ("Ocorrencia 1" to
                ' "Ocorrencia 12"), so a column in these blocks cannot be located by header text;
                ' only its index tells the two blocks apart.
                .TextMatrix(0, 43) = "Ocorrencia 1"
                .TextMatrix(0, 44) = "Ocorrencia 2"
                .TextMatrix(0, 45) = "Ocorrencia 3"
                .TextMatrix(0, 46) = "Ocorrencia 4"
                .TextMatrix(0, 47) = "Ocorrencia 5"
                .TextMatrix(0, 48) = "Ocorrencia 6"
                .TextMatrix(0, 49) = "Ocorrencia 7"
                .TextMatrix(0, 50) = "Ocorrencia 8"
                .TextMatrix(0, 51) = "Ocorrencia 9"
                .TextMatrix(0, 52) = "Ocorrencia 10"
                .TextMatrix(0, 53) = "Ocorrencia 11"
                .TextMatrix(0, 54) = "Ocorrencia 12"
                .TextMatrix(0, 55) = "Ocorrencia 1"
                .TextMatrix(0, 56) = "Ocorrencia 2"
                .TextMatrix(0, 57) = "Ocorrencia 3"
                .TextMatrix(0, 58) = "Ocorrencia 4"
                .TextMatrix(0, 59) = "Ocorrencia 5"
                .TextMatrix(0, 60) = "Ocorrencia 6"
                .TextMatrix(0, 61) = "Ocorrencia 7"
                .TextMatrix(0, 62) = "Ocorrencia 8"
                .TextMatrix(0, 63) = "Ocorrencia 9"
                .TextMatrix(0, 64) = "Ocorrencia 10"
                .TextMatrix(0, 65) = "Ocorrencia 11"
                .TextMatrix(0, 66) = "Ocorrencia 12"
                ' Captions for the hidden columns are still set, so the header row carries a name
                ' for every index from 0 to 111 even where the column has no width.
                .TextMatrix(0, 67) = "Qtde Meses"
                .TextMatrix(0, 68) = "Média"
                .TextMatrix(0, 69) = "Qtde Médias"
                .TextMatrix(0, 70) = "Micro Geração"
                .TextMatrix(0, 71) = "L. Ant. Reverso"
                .TextMatrix(0, 72) = "L. Atual Reverso"
                .TextMatrix(0, 73) = "kWh Reverso"
                .TextMatrix(0, 74) = "kWh Reverso Residuo"
                .TextMatrix(0, 75) = "Irrigação/Aquicultura"
                .TextMatrix(0, 76) = "L. Ant. Irrigante"
                .TextMatrix(0, 77) = "L. Atual Irrigante"
                .TextMatrix(0, 78) = "kWh Irrigante"
                .TextMatrix(0, 79) = "kWh Irrigante Residuo"
                .TextMatrix(0, 80) = "Tarifa Branca"
                .TextMatrix(0, 81) = "L. Ant. Ponta"
                .TextMatrix(0, 82) = "L. Atual Ponta"
                .TextMatrix(0, 83) = "L. Ant. Intermediario"
                .TextMatrix(0, 84) = "L. Atual Intermediario"
                .TextMatrix(0, 85) = "L. Ant. Fora Ponta"
                .TextMatrix(0, 86) = "L. Atual Fora Ponta"
                .TextMatrix(0, 87) = "kWh Ponta"
                .TextMatrix(0, 88) = "kWh Residuo Ponta"
                .TextMatrix(0, 89) = "kWh Intermediario"
                .TextMatrix(0, 90) = "kWh Residuo Intermediario"
                .TextMatrix(0, 91) = "kWh Fora Ponta"
                .TextMatrix(0, 92) = "kWh Residuo Fora Ponta"
                .TextMatrix(0, 93) = "Constante Ponta"
                .TextMatrix(0, 94) = "Constante Intermediario"
                .TextMatrix(0, 95) = "Constante Fora Ponta"
                .TextMatrix(0, 96) = "Micro Geração Distribuida"
                .TextMatrix(0, 97) = "Id Unid"
                .TextMatrix(0, 98) = "Libera Media Critica"
                .TextMatrix(0, 99) = "FotoEvidencia"

                ' ************** AUTO CONSUMO REMOTO **********************************'
                .TextMatrix(0, 100) = "Leit. Anter Injt. Ponta"
                ' Captions follow the same per-period grouping as the widths: base + 0 previous, +
                ' 1 current, + 2 residue, + 3 injected.
                .TextMatrix(0, 101) = "Leit. Atual Injt. Ponta"
                .TextMatrix(0, 102) = "Residuo Injt. Ponta"
                .TextMatrix(0, 103) = "Injt. Ponta"

                .TextMatrix(0, 104) = "Leit. Anter Injt. Interm"
                .TextMatrix(0, 105) = "Leit. Atual Injt. Interm"
                .TextMatrix(0, 106) = "Residuo Injt. Interm"
                .TextMatrix(0, 107) = "Injt. Interm"

                .TextMatrix(0, 108) = "Leit. Anter Injt. Fora Ponta"
                .TextMatrix(0, 109) = "Leit. Atual Injt. Fora Ponta"
                .TextMatrix(0, 110) = "Residuo Injt. Fora Ponta"
                .TextMatrix(0, 111) = "Injt. Fora Ponta"

                ' Value 4 is applied only to columns 0, 1, 2, 3, 5, 7 and 98; every other column
                ' keeps whatever alignment the grid already has.
                .ColAlignment(0) = 4
                .ColAlignment(1) = 4
                .ColAlignment(2) = 4
                .ColAlignment(3) = 4
                .ColAlignment(5) = 4
                .ColAlignment(7) = 4
                ' Column 98 gets the same alignment as the narrow identifier columns at the left,
                ' in keeping with its 500 width.
                .ColAlignment(98) = 4

            End With
        Catch ex As Exception

        End Try
    End Sub

End Class
