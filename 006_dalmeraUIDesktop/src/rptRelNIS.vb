' Wraps the embedded rptRelNIS.rpt layout in a typed ReportClass with constant resource names;
' each setter discards assigned values.
Option Strict On
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine

Public Class rptRelNIS
    Inherits ReportClass
    
    Public Overrides Property ResourceName() As String
        Get
            Return "rptRelNIS.rpt"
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
    ''' Manifest name of the embedded layout; renaming the .rpt or root namespace means editing this
    ''' string.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "dalmera.UI.Desktop.rptRelNIS.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
End Class
