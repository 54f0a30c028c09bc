' Exposes the Crystal Reports layout rptRelSpeed_ICMS_PIS_COFINS_Novo.rpt as a typed class with
' fixed names and a fixed True flag.
Option Strict On
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine

Public Class rptRelSpeed_ICMS_PIS_COFINS_Novo
    Inherits ReportClass
    
    Public Overrides Property ResourceName() As String
        Get
            Return "rptRelSpeed_ICMS_PIS_COFINS_Novo.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    Public Overrides Property NewGenerator() As Boolean
        Get
            Return true
        End Get
        Set
            'Do nothing
        End Set
    End Property
    
    ''' <summary>
    ''' The embedded name of the layout under dalmera.UI.Desktop. It must agree with the file name
    ''' in ResourceName, because the setter ignores any override.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "dalmera.UI.Desktop.rptRelSpeed_ICMS_PIS_COFINS_Novo.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
End Class
