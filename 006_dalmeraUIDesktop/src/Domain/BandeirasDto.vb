' Holds the data objects of the tariff-flag registers and the facade interfaces the screens use to
' reach them. The read DTOs mirror the columns of the facades' SELECT statements. The create DTOs
' carry the values bound to the @ parameters of the INSERT, and the update DTOs add the Id that
' the UPDATE's WHERE needs.
Namespace Global.dalmera.Domain.Dto.Crud

    ''' <summary>A row of `tipo_bandeira` (the kinds of tariff flag).</summary>
    Public Class TipoBandeirasReadResultDto
        Public Property Id As Integer
        Public Property Descricao As String
        Public Property Situacao As String
    End Class

    Public Class TipoBandeirasCreateResponseDto
        Public Property Descricao As String
        Public Property Situacao As String
        Public Property IdUsuarios As Integer
    End Class

    Public Class TipoBandeirasUpdateResponseDto
        Inherits TipoBandeirasCreateResponseDto
        Public Property Id As Integer
    End Class

    ''' <summary>A row of `bandeiras` (a flag's value from its start of validity).</summary>
    Public Class BandeirasReadResultDto
        Public Property Id As Integer
        Public Property IdTipoBandeira As Integer
        ''' <summary>
        ''' Nullable on read, so a row with a null validity date still maps. The create DTO uses a
        ''' plain Date, which is never Nothing.
        ''' </summary>
        Public Property Vigencia As Date?
        Public Property Valor As Decimal
        Public Property Situacao As String
    End Class

    Public Class BandeirasCreateResponseDto
        Public Property IdTipoBandeira As Integer
        Public Property Vigencia As Date
        Public Property Valor As Decimal
        Public Property Situacao As String
        Public Property IdUsuarios As Integer
    End Class

    Public Class BandeirasUpdateResponseDto
        Inherits BandeirasCreateResponseDto
        Public Property Id As Integer
    End Class

End Namespace

Namespace Global.dalmera.Domain.Interfaces.Facade.Crud

    ''' <summary>Read, create, update and delete of one register; sigla is the signed-in company.</summary>
    Public Interface ICrudFacade
        ''' <summary>
        ''' where and orderBy are appended to the SELECT as given, so each must carry its own WHERE
        ''' or ORDER BY keyword.
        ''' </summary>
        Function Read(sigla As String, where As String, orderBy As String) As dalmera.Facade.Global.CrudResultado
        Function Create(sigla As String, dto As Object) As dalmera.Facade.Global.CrudResultado
        Function Update(sigla As String, dto As Object) As dalmera.Facade.Global.CrudResultado
        Function Delete(sigla As String, id As Integer) As dalmera.Facade.Global.CrudResultado
    End Interface

    ''' <summary>
    ''' Both empty interfaces serve as type tokens. CrudFacadeFactory picks the concrete facade by
    ''' comparing against them.
    ''' </summary>
    Public Interface ITipoBandeirasFacade
        Inherits ICrudFacade
    End Interface

    Public Interface IBandeirasFacade
        Inherits ICrudFacade
    End Interface

End Namespace
