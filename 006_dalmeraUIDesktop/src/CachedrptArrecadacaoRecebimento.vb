''' <summary>
''' Supplies the cached report source for rptArrecadacaoRecebimento through the Crystal Reports
''' ICachedReport interface, whose caching layer reads the properties and calls CreateReport to
''' build a report. Caching is always on, database logon info is never shared, and the timeout is
''' the library default; all three setters discard the value given.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(CrystalDecisions.Shared.ExportOptions), "report.bmp")>
Public Class CachedrptArrecadacaoRecebimento
  Inherits System.ComponentModel.Component
  Implements CrystalDecisions.ReportSource.ICachedReport


  Public Sub New()
    MyBase.New()
  End Sub

  Public Overridable Property IsCacheable() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.IsCacheable
    Get
      Return True
    End Get
    Set(ByVal Value As Boolean)
    End Set
  End Property

  Public Overridable Property ShareDBLogonInfo() As Boolean Implements CrystalDecisions.ReportSource.ICachedReport.ShareDBLogonInfo
    Get
      Return False
    End Get
    Set(ByVal Value As Boolean)
    End Set
  End Property

  Public Overridable Property CacheTimeOut() As TimeSpan Implements CrystalDecisions.ReportSource.ICachedReport.CacheTimeOut
    Get
      Return CrystalDecisions.ReportSource.CachedReportConstants.DEFAULT_TIMEOUT
    End Get
    Set(ByVal Value As TimeSpan)
    End Set
  End Property

  Public Overridable Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument Implements CrystalDecisions.ReportSource.ICachedReport.CreateReport
    Dim rpt As New rptArrecadacaoRecebimento
    ' Giving the new report this component's Site places it in the same container as this
    ' component.
    rpt.Site = Me.Site
    Return rpt
  End Function

  Public Overridable Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String Implements CrystalDecisions.ReportSource.ICachedReport.GetCustomizedCacheKey
    Dim key As String
    ' Returning Nothing supplies no custom key, so the caching layer keeps its own default key.
    key = Nothing

    Return key
  End Function

End Class
