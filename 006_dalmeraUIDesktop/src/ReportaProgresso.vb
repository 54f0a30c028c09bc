''' <summary>
''' Publishes progress to subscribers. The caller first sets ValorInicial and ValorFinal as the
''' range, then calls Reportar with the current value and an optional message. Each call raises
''' ProgressoReportado at once, on the caller's thread, with new event args; the one-argument
''' overload leaves Mensagem as Nothing.
''' </summary>
Public Class ReportaProgresso
    Public Event ProgressoReportado As EventHandler(Of ReportaProgressoEventArgs)

    Public Property ValorInicial() As UInteger
    Public Property ValorFinal() As UInteger

    Public Sub Reportar(ByVal progresso As UInteger)
        RaiseEvent ProgressoReportado(Me, New ReportaProgressoEventArgs(progresso))
    End Sub

    Public Sub Reportar(ByVal progresso As UInteger, mensagem As String)
        RaiseEvent ProgressoReportado(Me, New ReportaProgressoEventArgs(progresso, mensagem))
    End Sub
End Class

Public Class ReportaProgressoEventArgs
    Inherits EventArgs

    Public Sub New(ByVal progresso As UInteger)
        Me.Progresso = progresso
    End Sub

    Public Sub New(ByVal progresso As UInteger, mensagem As String)
        Me.New(progresso)
        Me.Mensagem = mensagem
    End Sub

    Public Property Progresso() As UInteger
    Public Property Mensagem() As String
End Class
