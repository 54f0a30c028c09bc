' Ties the Crystal Reports layout rptFaturaPritavexGrupoAHNovo_Boleto.rpt to a typed ReportClass
' subclass. All three overridden properties return constants, and their setters discard anything
' assigned.
Option Strict On
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine

Public Class rptFaturaPritavexGrupoAHNovo_Boleto
    Inherits ReportClass
    
    Public Overrides Property ResourceName() As String
        Get
            Return "rptFaturaPritavexGrupoAHNovo_Boleto.rpt"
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
    ''' Built as the prefix dalmera.UI.Desktop. plus ResourceName, so keep both strings in step when
    ''' renaming the report.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "dalmera.UI.Desktop.rptFaturaPritavexGrupoAHNovo_Boleto.rpt"
        End Get
        Set
            'Do nothing
        End Set
    End Property
End Class
