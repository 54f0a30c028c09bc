' Names the screen modes of the tariff-flag registers and maps each mode to six settings: title,
' detail form class name, facade interface type, hidden columns, filterable columns and grid
' columns. The two grid modes fill every item. The create and edit modes give only a title and a
' facade type, with an empty form name and empty arrays.
Imports dalmera.Domain.Interfaces.Facade.Crud

Namespace Global.dalmera.Domain.[Enum]

    ''' <summary>The modes of the register screens: the grids (Consultar, ConsultaBandeiras) and their detail forms.</summary>
    Public Enum EModoFormulario
        Consultar
        Criar
        Editar
        ConsultaBandeiras
        Inserindo
        Editando
    End Enum

End Namespace

Namespace Global.dalmera.Domain.Global

    Public Module ModoFormularioExtensions

        ''' <summary>
        ''' Title, detail form (by class name), facade type, columns hidden, columns offered to the filter and
        ''' columns of the grid, for a mode.
        ''' </summary>
        Public Function ObterModoFormulario(modoFormulario As dalmera.Domain.[Enum].EModoFormulario) As Tuple(Of String, String, Type, String(), String(), String())
            Select Case modoFormulario
                Case dalmera.Domain.[Enum].EModoFormulario.Consultar
                    ' The facade type is GetType of an interface, which CrudFacadeFactory compares
                    ' by identity to choose the concrete facade.
                    Return Tuple.Create("Tipos de Bandeira", "frmTipoBandeira_Detalhes", GetType(ITipoBandeirasFacade),
                                        {"Id"}, {"Descricao", "Situacao"}, {"Id", "Descricao", "Situacao"})
                Case dalmera.Domain.[Enum].EModoFormulario.Criar
                    Return Tuple.Create("Novo Tipo de Bandeira", String.Empty, GetType(ITipoBandeirasFacade), New String() {}, New String() {}, New String() {})
                Case dalmera.Domain.[Enum].EModoFormulario.Editar
                    Return Tuple.Create("Alterar Tipo de Bandeira", String.Empty, GetType(ITipoBandeirasFacade), New String() {}, New String() {}, New String() {})
                Case dalmera.Domain.[Enum].EModoFormulario.ConsultaBandeiras
                    ' Id and IdTipoBandeira are grid columns but hidden. When this grid array is
                    ' passed as colunas, GridDataHelper.CriarDataTable keeps its order.
                    Return Tuple.Create("Bandeiras Tarifárias", "frmBandeira_Detalhes", GetType(IBandeirasFacade),
                                        {"Id", "IdTipoBandeira"}, {"Vigencia", "Valor", "Situacao"},
                                        {"Id", "IdTipoBandeira", "Vigencia", "Valor", "Situacao"})
                Case dalmera.Domain.[Enum].EModoFormulario.Inserindo
                    Return Tuple.Create("Nova Bandeira", String.Empty, GetType(IBandeirasFacade), New String() {}, New String() {}, New String() {})
                ' Covers Editando and any value outside the enum, so both get the edit title of
                ' the flag screen.
                Case Else
                    Return Tuple.Create("Alterar Bandeira", String.Empty, GetType(IBandeirasFacade), New String() {}, New String() {}, New String() {})
            End Select
        End Function

    End Module

End Namespace
