Imports System.Reflection
Imports System.Windows.Forms
Imports dalmera.BLL.Repositorio
Imports Xunit

' Relatórios > Outros opened from their menu items in the running program, reading what a report was handed:
' the Crystal stand-in keeps a copy of its data source (the viewer's rpt).
<Collection("Programa")>
Public Class RelatoriosOutrosTests
    Private ReadOnly p As Programa

    Public Sub New(p As Programa)
        Me.p = p
    End Sub

    ' Clicks the button (the viewer is modal) and returns the rows of the report the viewer shows, closing it.
    Private Function Relatorio(botao As Button) As DataTable
        p.Post(AddressOf botao.PerformClick)
        Dim visor = p.Tela("frmViewRelatorios")
        Return p.Ui(Function()
                        Dim rpt = visor.GetType().GetField("rpt").GetValue(visor)
                        Dim tabelas = rpt.GetType().BaseType.BaseType.GetProperty("Tabelas", BindingFlags.NonPublic Or BindingFlags.Instance)
                        visor.Close()
                        Return CType(tabelas.GetValue(rpt), IEnumerable(Of DataTable)).Single()
                    End Function)
    End Function

    <Fact>
    Public Sub Mercado_TotaisPorMunicipioEPorZona()
        repositorioBase.Executar("DELETE FROM `nf` WHERE `mesano` = '07/2031'")
        repositorioBase.Executar("INSERT INTO `nf` (`numnf`, `mesano`, `zona`, `codclas`, `itensserv`) VALUES " &
            "(9031, '07/2031', '091', '9100', '0302010009?100$;0302020009?80.00$;'), (9032, '07/2031', '092', '9100', '0302010009?50$;0302020009?40.00$;'), " &
            "(9033, '07/2031', '092', '4100', '0302010009?300$;0302020009?240.00$;')")
        Try
            p.Menu("mnuRelatorio_Outros_Mercado")
            Dim tela = p.Tela("frmRelMercado")
            Dim emitir = p.Ui(Function()
                                  Programa.Controle(tela, "tMesAno").Text = "07/2031"
                                  Return CType(Programa.Controle(tela, "Command1"), Button)
                              End Function)
            ' By municipality: every zone of a class added, in the company's municipality.
            Dim linhas = Relatorio(emitir).Rows.Cast(Of DataRow)().Select(Function(r) $"{r("CLASSE")} {r("NMCIDADE")} {r("KWH_FAT")} {r("TOTAL")} {r("NCONS")}")
            Assert.Equal({"4 PRITAVEX 300 240,00 1", "9 PRITAVEX 150 120,00 2"}, linhas)
            ' By zone: a line a zone and class.
            p.Ui(Sub() CType(Programa.Controle(tela, "cTipo"), ComboBox).SelectedIndex = 1)
            linhas = Relatorio(emitir).Rows.Cast(Of DataRow)().Select(Function(r) $"{r("ZONA")} {r("CLASSE")} {r("KWH_FAT")} {r("TOTAL")} {r("NCONS")}")
            Assert.Equal({"091 9 100 80,00 1", "092 4 300 240,00 1", "092 9 50 40,00 1"}, linhas)
            p.Ui(Sub() tela.Close())
        Finally
            repositorioBase.Executar("DELETE FROM `nf` WHERE `mesano` = '07/2031'")
        End Try
    End Sub
End Class
