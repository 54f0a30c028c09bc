' Supplies six report-source components that answer the ICachedReport questions for one invoice
' report each: whether the report may be cached, for how long, whether database logon is shared,
' under what custom key, and how to build a fresh copy. Every answer except CreateReport is a
' fixed value: caching on, logon sharing off, the timeout from
' CachedReportConstants.DEFAULT_TIMEOUT, and no customized key. CreateReport is the only member
' that produces an object. It returns a new report document that carries the wrapper's Site, so
' each call gives a separate instance. The setters discard their values, so changing behaviour
' means overriding the Overridable members in a subclass. Option Strict Off allows late binding
' and implicit narrowing conversions anywhere in this file.
Option Strict Off
Option Explicit On

Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ComponentModel

''' <summary>
''' Wraps rptFatura_Verso_Alneto as a cached report source for the viewer. The other five
''' classes repeat this pattern member for member and differ only in the report type that
''' CreateReport builds.
''' </summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> Public Class CachedrptFatura_Verso_Alneto
    Inherits Component
    Implements ICachedReport
    ''' <summary>
    ''' The getter keeps no state and returns True. Because the setter is empty, assigning False
    ''' raises no error, but reading the property back still gives True.
    ''' </summary>
    Public Overridable Property IsCacheable As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Fixed at False, so this report never asks to share database logon information. As with
    ''' IsCacheable, any value written through the setter is dropped.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' The value comes from one shared constant, so changing CachedReportConstants.DEFAULT_TIMEOUT
    ''' changes the cache lifetime of all six classes at once. Assigning a different TimeSpan here
    ''' has no effect.
    ''' </summary>
    Public Overridable Property CacheTimeOut As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value As TimeSpan)
        End Set
    End Property

    ''' <summary>
    ''' Builds a new rptFatura_Verso_Alneto on every call and keeps no reference to it, so nothing
    ''' in this class disposes the returned document.
    ''' </summary>
    Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        Dim reportObj As New rptFatura_Verso_Alneto
        ' Copying Site gives the report the same container site as this component. When the
        ' component is not sited, Me.Site is Nothing and the report's Site becomes Nothing too.
        reportObj.Site = Me.Site

        Return reportObj
    End Function

    ''' <summary>
    ''' The request argument is never read and the result is always Nothing, so two different
    ''' requests get the same answer: no customized cache key.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing

        Return key
    End Function
End Class


''' <summary>
''' Same members and rules as the Alneto class; CreateReport builds rptFatura_Verso_Norsavel.
''' </summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> Public Class CachedrptFatura_Verso_Norsavel
    Inherits Component
    Implements ICachedReport
    ''' <summary>
    ''' Fixed to True; setting it to False from outside still reads back as True.
    ''' </summary>
    Public Overridable Property IsCacheable As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Shares the same DEFAULT_TIMEOUT constant as the other five classes, so this report's cache
    ''' lifetime cannot differ from theirs without an override.
    ''' </summary>
    Public Overridable Property CacheTimeOut As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value As TimeSpan)
        End Set
    End Property

    Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' Apart from the class name, this New is the only difference from the Alneto class. A copy
        ' of the class can target another report by changing just this type.
        Dim reportObj As New rptFatura_Verso_Norsavel
        reportObj.Site = Me.Site

        Return reportObj
    End Function

    ''' <summary>
    ''' Returns Nothing regardless of the request.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing

        Return key
    End Function
End Class


''' <summary>
''' Same members and rules as the Alneto class; CreateReport builds rptFatura_Verso_Pritavex.
''' </summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> Public Class CachedrptFatura_Verso_Pritavex
    Inherits Component
    Implements ICachedReport
    Public Overridable Property IsCacheable As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Logon sharing is off for this report as well, whatever value is assigned.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(value As Boolean)
        End Set
    End Property

    Public Overridable Property CacheTimeOut As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value As TimeSpan)
        End Set
    End Property

    Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' A fresh document is built per call, so two calls return two independent
        ' rptFatura_Verso_Pritavex objects.
        Dim reportObj As New rptFatura_Verso_Pritavex
        reportObj.Site = Me.Site

        Return reportObj
    End Function

    ''' <summary>
    ''' The request is ignored, so no customized key is built from it.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing

        Return key
    End Function
End Class


''' <summary>
''' Same members and rules as the Alneto class; CreateReport builds
''' rptFatura_Historico_Faturas_II.
''' </summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> Public Class CachedrptFatura_Historico_Faturas_II
    Inherits Component
    Implements ICachedReport
    Public Overridable Property IsCacheable As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' The timeout is read from the constant on every access rather than stored in the instance.
    ''' </summary>
    Public Overridable Property CacheTimeOut As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value As TimeSpan)
        End Set
    End Property

    Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' Instantiates rptFatura_Historico_Faturas_II and passes on this component's Site, which
        ' is Nothing if the component is unsited.
        Dim reportObj As New rptFatura_Historico_Faturas_II
        reportObj.Site = Me.Site

        Return reportObj
    End Function

    ''' <summary>
    ''' The result is always Nothing, independent of the request.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing

        Return key
    End Function
End Class

''' <summary>
''' Same members and rules as the Alneto class; CreateReport builds rptFatura_Reaviso.
''' </summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> Public Class CachedrptFatura_Reaviso
    Inherits Component
    Implements ICachedReport
    Public Overridable Property IsCacheable As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Always False; the empty setter makes writes have no effect.
    ''' </summary>
    Public Overridable Property ShareDBLogonInfo As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(value As Boolean)
        End Set
    End Property

    Public Overridable Property CacheTimeOut As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value As TimeSpan)
        End Set
    End Property

    Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' Builds a new rptFatura_Reaviso on every call; this wrapper keeps no reference to the
        ' report it returns.
        Dim reportObj As New rptFatura_Reaviso
        reportObj.Site = Me.Site

        Return reportObj
    End Function

    ''' <summary>
    ''' The request is never examined, and the method returns Nothing.
    ''' </summary>
    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        Dim key As String = Nothing

        Return key
    End Function
End Class


''' <summary>
''' Same members and rules as the Alneto class; CreateReport builds rptFaturaPadrao. A change
''' to caching, logon sharing or the cache key must be made in all six classes to keep them
''' consistent.
''' </summary>
<ToolboxBitmap(GetType(ExportOptions), "report.bmp")> Public Class CachedrptFaturaPadrao
    Inherits Component
    Implements ICachedReport
    ''' <summary>
    ''' Always True. A subclass must override this property to turn caching off, because the setter
    ''' ignores assignments.
    ''' </summary>
    Public Overridable Property IsCacheable As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
        Get
            Return True
        End Get
        Set(value As Boolean)
        End Set
    End Property

    Public Overridable Property ShareDBLogonInfo As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
        Get
            Return False
        End Get
        Set(value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same shared timeout constant as the other five classes; an assigned TimeSpan is
    ''' discarded.
    ''' </summary>
    Public Overridable Property CacheTimeOut As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
        Get
            Return CachedReportConstants.DEFAULT_TIMEOUT
        End Get
        Set(value As TimeSpan)
        End Set
    End Property

    Public Overridable Function CreateReport() As ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
        ' Creates rptFaturaPadrao, the last of the six report types built in this file.
        Dim reportObj As New rptFaturaPadrao
        reportObj.Site = Me.Site

        Return reportObj
    End Function

    Public Overridable Function GetCustomizedCacheKey(request As RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
        ' As in every class here, the key stays Nothing and the request argument goes unused.
        Dim key As String = Nothing

        Return key
    End Function
End Class
