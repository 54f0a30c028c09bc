' Supplies the engine with constant names locating the embedded rptRelGTF.rpt layout for this
' ReportClass subclass; setters are no-ops, so values never change.
Option Strict On
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine

Public Class rptRelGTF
    Inherits ReportClass
    
    Public Overrides Property ResourceName() As String
        Get
            Return "rptRelGTF.rpt"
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
    ''' Has to match the embedded resource's manifest name exactly, namespace prefix included.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "dalmera.UI.Desktop.rptRelGTF.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
End Class
