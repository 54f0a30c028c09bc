' Defines the result of register operations, a generic facade that runs one table's SQL through
' repositorioBase, its two tariff-flag subclasses, and a factory that picks a facade from an
' interface type. A screen calls CrudFacadeFactory with its facade type, and the factory builds a
' new facade for each call. The facade wraps its repository call in Executar, and Gravado or Lidos
' turns the affected-row count or the list into a CrudResultado. Errors thrown inside those calls
' come back as Result False, with the exception attached.
Imports dalmera.BLL.Repositorio
Imports dalmera.Domain.Dto.Crud
Imports dalmera.Domain.Interfaces.Facade.Crud

Namespace Global.dalmera.Facade.Global

    ''' <summary>What a register operation gives back: success, messages and the rows read.</summary>
    Public Class CrudResultado
        Public Property Result As Boolean
        Public Property Message As String
        Public Property TechnicalMessage As String
        ''' <summary>
        ''' Filled only when Executar catches an error. Successful results leave it Nothing.
        ''' </summary>
        Public Property Exception As Exception
        Public Property Data As Object
    End Class

    Public NotInheritable Class FacadeFactory

        ''' <summary>Runs an operation on the facade that implements the interface type the screen holds.</summary>
        Public NotInheritable Class CrudFacadeFactory

            Private Shared Function Facade(tipo As Object) As ICrudFacade
                ' Compares Type identity. Any other value, including Nothing or
                ' ITipoBandeirasFacade, gets a TipoBandeirasFacade.
                If tipo Is GetType(IBandeirasFacade) Then Return New BandeirasFacade()
                Return New TipoBandeirasFacade()
            End Function

            Public Shared Function Read(tipo As Object, sigla As String, where As String, orderBy As String) As CrudResultado
                Return Facade(tipo).Read(sigla, where, orderBy)
            End Function

            Public Shared Function Create(tipo As Object, sigla As String, dto As Object) As CrudResultado
                Return Facade(tipo).Create(sigla, dto)
            End Function

            Public Shared Function Update(tipo As Object, sigla As String, dto As Object) As CrudResultado
                Return Facade(tipo).Update(sigla, dto)
            End Function

            Public Shared Function Delete(tipo As Object, sigla As String, id As Integer) As CrudResultado
                Return Facade(tipo).Delete(sigla, id)
            End Function

        End Class

        ''' <summary>Runs a step, turning its error into a failed result with the connector's text.</summary>
        Friend Shared Function Executar(acao As Func(Of CrudResultado)) As CrudResultado
            Try
                Return acao()
            Catch ex As Exception
                ' Message matches the EMensagemForm.ErroPersistir text, while TechnicalMessage
                ' carries the exception's own message.
                Return New CrudResultado With {.Result = False, .Message = "Não foi possível concluir a operação.",
                                               .TechnicalMessage = ex.Message, .Exception = ex}
            End Try
        End Function

        Friend Shared Function Gravado(linhas As Integer) As CrudResultado
            ' One or more affected rows give success. Zero gives Result False with the "no record
            ' changed" text, not an error.
            Return New CrudResultado With {.Result = linhas > 0,
                                           .Message = If(linhas > 0, "Registro gravado com sucesso.", "Nenhum registro foi alterado.")}
        End Function

        Friend Shared Function Lidos(Of T)(lista As List(Of T)) As CrudResultado
            ' An empty list gives Result False with the "no record found" text, yet Data still
            ' holds that empty list.
            Return New CrudResultado With {.Result = lista.Count > 0, .Data = lista,
                                           .Message = If(lista.Count > 0, String.Empty, "Nenhum registro encontrado.")}
        End Function

    End Class

    ''' <summary>
    ''' A register over one table: reads with the screen's WHERE and ORDER BY after its SELECT, writes with the
    ''' DTO's properties as parameters, deletes by `id`.
    ''' </summary>
    Public MustInherit Class CrudFacade(Of TDto As New)
        Implements ICrudFacade

        Private ReadOnly tabela, consulta, inclusao, alteracao As String

        Protected Sub New(tabela As String, consulta As String, inclusao As String, alteracao As String)
            Me.tabela = tabela : Me.consulta = consulta : Me.inclusao = inclusao : Me.alteracao = alteracao
        End Sub

        Public Function Read(sigla As String, where As String, orderBy As String) As CrudResultado Implements ICrudFacade.Read
            ' Joins the SELECT, where and orderBy with single spaces. For example, consulta
            ' followed by "WHERE tb.`situacao` = 'A'" and "ORDER BY tb.`descricao`" filters
            ' through the table alias. Empty strings leave the plain SELECT.
            Return FacadeFactory.Executar(Function() FacadeFactory.Lidos(repositorioBase.Consultar(Of TDto)(consulta & " " & where & " " & orderBy)))
        End Function

        Public Function Create(sigla As String, dto As Object) As CrudResultado Implements ICrudFacade.Create
            ' The dto's property names must match the INSERT's @ parameters, and the row count
            ' returned decides success through Gravado.
            Return FacadeFactory.Executar(Function() FacadeFactory.Gravado(repositorioBase.Executar(inclusao, dto)))
        End Function

        Public Function Update(sigla As String, dto As Object) As CrudResultado Implements ICrudFacade.Update
            Return FacadeFactory.Executar(Function() FacadeFactory.Gravado(repositorioBase.Executar(alteracao, dto)))
        End Function

        Public Function Delete(sigla As String, id As Integer) As CrudResultado Implements ICrudFacade.Delete
            ' The table name is quoted with backticks, and the anonymous object's Id property
            ' fills @Id.
            Return FacadeFactory.Executar(Function() FacadeFactory.Gravado(repositorioBase.Executar(
                "DELETE FROM `" & tabela & "` WHERE `id` = @Id", New With {.Id = id})))
        End Function
    End Class

    ''' <summary>The kinds of tariff flag, table `tipo_bandeira` (alias tb in the screens' filters).</summary>
    Public Class TipoBandeirasFacade
        Inherits CrudFacade(Of TipoBandeirasReadResultDto)
        Implements ITipoBandeirasFacade

        Public Sub New()
            ' The SELECT columns line up with the properties of TipoBandeirasReadResultDto.
            MyBase.New("tipo_bandeira",
                       "SELECT tb.`id`, tb.`descricao`, tb.`situacao` FROM `tipo_bandeira` tb",
                       "INSERT INTO `tipo_bandeira` (`descricao`, `situacao`, `idusuarios`) VALUES (@Descricao, @Situacao, @IdUsuarios)",
                       "UPDATE `tipo_bandeira` SET `descricao` = @Descricao, `situacao` = @Situacao, `idusuarios` = @IdUsuarios WHERE `id` = @Id")
        End Sub
    End Class

    ''' <summary>The flags' values by start of validity, table `bandeiras` (alias b in the screens' filters).</summary>
    Public Class BandeirasFacade
        Inherits CrudFacade(Of BandeirasReadResultDto)
        Implements IBandeirasFacade

        Public Sub New()
            ' idtipo_bandeira is aliased to IdTipoBandeira so that it fills the read DTO property
            ' of that name.
            MyBase.New("bandeiras",
                       "SELECT b.`id`, b.`idtipo_bandeira` AS `IdTipoBandeira`, b.`vigencia`, b.`valor`, b.`situacao` FROM `bandeiras` b",
                       "INSERT INTO `bandeiras` (`idtipo_bandeira`, `vigencia`, `valor`, `situacao`, `idusuarios`) VALUES (@IdTipoBandeira, @Vigencia, @Valor, @Situacao, @IdUsuarios)",
                       "UPDATE `bandeiras` SET `idtipo_bandeira` = @IdTipoBandeira, `vigencia` = @Vigencia, `valor` = @Valor, `situacao` = @Situacao, `idusuarios` = @IdUsuarios WHERE `id` = @Id")
        End Sub
    End Class

End Namespace
