''' <summary>
''' Seven Crystal Reports cached-report sources, each implementing ICachedReport for one
''' rptFaturaPritavex report class, so that a report viewer or caching layer can ask for a new
''' ReportDocument and read how that document may be cached. The seven classes have the same body.
''' They differ only in which report type CreateReport builds. No class keeps any state between
''' calls. Each setter throws away the value it is given, so each caching answer comes from a getter
''' that returns a constant: cacheable, the library's default timeout, no custom cache key and False
''' for shared logon information. Editing a getter changes the policy for that one report only. The
''' other six classes keep their own copies.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.[Shared].ExportOptions), "report.bmp")>
Public Class CachedrptFaturaPritavexGrupoB
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    ' Methods
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Builds a new rptFaturaPritavexGrupoB on every call, so this method never hands the same
    ''' document to two requests. Reuse across requests is left to the caching layer.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim document1 As rptFaturaPritavexGrupoB
        document1 = New rptFaturaPritavexGrupoB()
        ' Passing this component's Site puts the new document in the same container as this
        ' source, so a host that sited this component can reach the document through the same
        ' services. If this component was never sited, Site is Nothing and the document is
        ' returned unsited. The order matters: the Site is set before the document is returned, so
        ' the caller never gets a document that is still being set up.
        document1.Site = Me.Site
        Return document1
    End Function

    ''' <summary>
    ''' Returning Nothing gives no custom key. The request argument is never read, so this method
    ''' returns the same result for every request for this report, whatever the request context
    ''' holds. To make the key depend on the request, the value would have to be built here from
    ''' request.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.[Shared].RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim text1 As String = Nothing
        Return text1
    End Function


    ' Properties
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' The setter below stores nothing, so this getter always returns the library's default
            ' timeout. It returns that value even after a caller has assigned a different
            ' TimeSpan.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property

    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Fixed at True, so the caching layer may keep documents made by CreateReport.
            ' Assigning False goes through the empty setter and has no effect.
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Fixed at False, so the caching layer is told that database logon information is not
            ' shared for this report. Any value assigned to the property is dropped by the empty
            ' setter.
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
End Class


''' <summary>
''' Cached report source for the barcode variant of the low-voltage group invoice. It follows the
''' same rules as CachedrptFaturaPritavexGrupoB: cacheable, default timeout, default key, no shared
''' logon.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.[Shared].ExportOptions), "report.bmp")>
Public Class CachedrptFaturaPritavexGrupoBBarras
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    ' Methods
    Public Sub New()
    End Sub

    ''' <summary>
    ''' A new rptFaturaPritavexGrupoBBarras is built on each call and given this component's Site.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim document1 As rptFaturaPritavexGrupoBBarras
        document1 = New rptFaturaPritavexGrupoBBarras()
        document1.Site = Me.Site
        Return document1
    End Function

    ''' <summary>
    ''' Same rule as in CachedrptFaturaPritavexGrupoB: Nothing means no custom key, and the request
    ''' argument is not read.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.[Shared].RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim text1 As String = Nothing
        Return text1
    End Function


    ' Properties
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property

    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
End Class


''' <summary>
''' Cached source for rptFaturaPritavexGrupoBBarras_Boleto. The only difference from the two classes
''' above is the report type that CreateReport builds. The caching answers are the same constants,
''' and the setters throw away assigned values.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.[Shared].ExportOptions), "report.bmp")>
Public Class CachedrptFaturaPritavexGrupoBBarras_Boleto
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    ' Methods
    Public Sub New()
    End Sub

    ''' <summary>
    ''' A new rptFaturaPritavexGrupoBBarras_Boleto is built on each call and given this component's
    ''' Site.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim document1 As rptFaturaPritavexGrupoBBarras_Boleto
        document1 = New rptFaturaPritavexGrupoBBarras_Boleto()
        ' As in the other sources, the document gets this component's Site before it is returned.
        ' If this component is unsited, the document is left unsited.
        document1.Site = Me.Site
        Return document1
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.[Shared].RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim text1 As String = Nothing
        Return text1
    End Function


    ' Properties
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' Default timeout from CachedReportConstants, no matter what a caller assigns.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property

    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
End Class



''' <summary>
''' Cached source for rptFaturaPritavexGrupoBVerso, built the same way as the GrupoB classes. Making
''' this report cache differently from the others means changing the getters in this class only,
''' because each of the seven classes has its own copy of the constants.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.[Shared].ExportOptions), "report.bmp")>
Public Class CachedrptFaturaPritavexGrupoBVerso
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    ' Methods
    Public Sub New()
    End Sub

    ''' <summary>
    ''' A new rptFaturaPritavexGrupoBVerso is built on each call and given this component's Site.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim document1 As rptFaturaPritavexGrupoBVerso
        document1 = New rptFaturaPritavexGrupoBVerso()
        document1.Site = Me.Site
        Return document1
    End Function

    ''' <summary>
    ''' No custom key. The request is ignored, so this method returns Nothing for every request.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.[Shared].RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim text1 As String = Nothing
        Return text1
    End Function


    ' Properties
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property

    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Always True: the empty setter means the report stays cacheable even after False is
            ' assigned.
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
End Class


''' <summary>
''' Cached source for rptFaturaPritavexGrupoB_Boleto. It has the same fixed caching answers as
''' CachedrptFaturaPritavexGrupoB and differs only in the document type that CreateReport builds.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.[Shared].ExportOptions), "report.bmp")>
Public Class CachedrptFaturaPritavexGrupoB_Boleto
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    ' Methods
    Public Sub New()
    End Sub

    ''' <summary>
    ''' A new rptFaturaPritavexGrupoB_Boleto is built on each call and given this component's Site.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim document1 As rptFaturaPritavexGrupoB_Boleto
        document1 = New rptFaturaPritavexGrupoB_Boleto()
        document1.Site = Me.Site
        Return document1
    End Function

    ''' <summary>
    ''' Nothing is returned as the key for every request. The request argument plays no part in the
    ''' result.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.[Shared].RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim text1 As String = Nothing
        Return text1
    End Function


    ' Properties
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property

    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Always False. The setter does not store what it is given.
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
End Class

''' <summary>
''' Cached source for rptFaturaPritavexGrupo_Complementar. It builds a report from outside the
''' GrupoB set, but its caching answers are the same constants: cacheable, the default timeout, no
''' custom key and no shared logon.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.[Shared].ExportOptions), "report.bmp")>
Public Class CachedrptFaturaPritavexGrupo_Complementar
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    ' Methods
    Public Sub New()
    End Sub

    ''' <summary>
    ''' A new rptFaturaPritavexGrupo_Complementar is built on each call and given this component's
    ''' Site.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim document1 As rptFaturaPritavexGrupo_Complementar
        document1 = New rptFaturaPritavexGrupo_Complementar()
        document1.Site = Me.Site
        Return document1
    End Function

    ''' <summary>
    ''' No custom key. Like the GrupoB sources, this method ignores the request and returns Nothing.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.[Shared].RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim text1 As String = Nothing
        Return text1
    End Function


    ' Properties
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property

    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            ' Fixed at True, so the empty setter cannot turn caching off for this report.
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
End Class

''' <summary>
''' Cached source for rptFaturaPritavexGrupo_Complementar_Boleto, the last of the seven. It is built
''' like the others. Only the report type created in CreateReport differs.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.[Shared].ExportOptions), "report.bmp")>
Public Class CachedrptFaturaPritavexGrupo_Complementar_Boleto
    Inherits System.ComponentModel.Component
    Implements CrystalDecisions.ReportSource.ICachedReport

    ' Methods
    Public Sub New()
    End Sub

    ''' <summary>
    ''' A new rptFaturaPritavexGrupo_Complementar_Boleto is built on each call and given this
    ''' component's Site.
    ''' </summary>
    Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim document1 As rptFaturaPritavexGrupo_Complementar_Boleto
        document1 = New rptFaturaPritavexGrupo_Complementar_Boleto()
        ' The Site is copied before the document is returned, the same as in every other
        ' CreateReport here. An unsited source gives an unsited document.
        document1.Site = Me.Site
        Return document1
    End Function

    Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.[Shared].RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim text1 As String = Nothing
        Return text1
    End Function


    ' Properties
    Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            ' Always the library default timeout. The setter below keeps no value.
            Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(ByVal value As TimeSpan)
        End Set
    End Property

    Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            ' Always False for shared logon information. Any value assigned to the property is
            ' dropped, the same as for every property in these seven classes.
            Return False
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property
End Class
