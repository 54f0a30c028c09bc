' Ties the Crystal report class to its .rpt layout embedded in the assembly. ResourceName and
' FullResourceName name that resource and NewGenerator returns True. Every setter ignores its
' value, so these names cannot be changed from outside.
Option Strict On
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine

Namespace Global.Relatorio.UI

    Public Class rptMovimentoVeiculos
        Inherits ReportClass

        Public Overrides Property ResourceName() As String
            Get
                Return "rptMovimentoVeiculos.rpt"
            End Get
            Set
                'Do nothing
            End Set
        End Property

        Public Overrides Property NewGenerator() As Boolean
            Get
                Return True
            End Get
            Set
                'Do nothing
            End Set
        End Property

        Public Overrides Property FullResourceName() As String
            Get
                ' This is the namespace Relatorio.UI joined to ResourceName, so moving the class
                ' or its .rpt to another namespace means changing both strings together.
                Return "Relatorio.UI.rptMovimentoVeiculos.rpt"
            End Get
            Set
                'Do nothing
            End Set
        End Property
    End Class

End Namespace
