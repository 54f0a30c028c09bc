''' <summary>
''' Shows a progress window that runs a supplied action as soon as it is shown and then closes
''' itself. With a ReportaProgresso, the action runs on the UI thread inside the Shown handler. Each
''' ProgressoReportado event then sets the bar range from ValorInicial and ValorFinal, sets its
''' value and, when given, the label text. With only an action, it runs on the bgConsulta
''' BackgroundWorker while the bar shows a marquee. The Shown handler pumps messages until the
''' worker finishes, copying the public pMensagem into Label2 on each pass. RunWorkerCompleted
''' returns the bar to blocks at 0 and sets DialogResult to Abort when the action threw.
''' </summary>
Public Class FrmBarraProgressoGenerica
    Private pReportaProgresso As ReportaProgresso

    Private pAcaoPraExecutar As Action

    Public pMensagem As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(reportaProgresso As ReportaProgresso, acaoPraExecutar As Action)
        Me.New()
        pAcaoPraExecutar = acaoPraExecutar
        pReportaProgresso = reportaProgresso
        AddHandler reportaProgresso.ProgressoReportado, AddressOf ReportaProgresso_ProgressoReportado
    End Sub

    Public Sub New(ByVal acaoPraExecutar As Action)
        Me.New()
        pAcaoPraExecutar = acaoPraExecutar
        pgProgresso.Style = ProgressBarStyle.Marquee
        pgProgresso.MarqueeAnimationSpeed = 0
        pgProgresso.MarqueeAnimationSpeed = 5
    End Sub

    Private Sub FrmBarraProgresso_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            If IsNothing(pReportaProgresso) Then
                bgConsulta.RunWorkerAsync()
            Else
                pAcaoPraExecutar.Invoke
            End If
        Finally
            Do While bgConsulta.IsBusy = True
                Application.DoEvents()
                Me.Label2.Text = pMensagem
            Loop

            Me.Close()
        End Try
    End Sub

    Private Sub ReportaProgresso_ProgressoReportado(sender As Object, e As ReportaProgressoEventArgs)
        Me.pgProgresso.Minimum = CInt(pReportaProgresso.ValorInicial)
        Me.pgProgresso.Maximum = CInt(pReportaProgresso.ValorFinal)
        Me.pgProgresso.Value = CInt(e.Progresso)
        If Not String.IsNullOrWhiteSpace(e.Mensagem) Then Me.Label2.Text = e.Mensagem
        Me.Refresh()
    End Sub

    Private Sub bgConsulta_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgConsulta.DoWork
        Try
            pAcaoPraExecutar.Invoke
            If bgConsulta.CancellationPending = True Then
                e.Cancel = True
                Return
            End If
        Catch ex As Exception
            ' The exception is shown and passed on, so RunWorkerCompleted sees it in e.Error.
            MessageBox.Show(ex.Message, "Erros", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        End Try
    End Sub

    Private Sub bgConsulta_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) _
        Handles bgConsulta.RunWorkerCompleted
        If e.Cancelled = True Then
            pgProgresso.MarqueeAnimationSpeed = 0
            pgProgresso.Style = ProgressBarStyle.Blocks
            pgProgresso.Value = 0
        ElseIf IsNothing(e.Error) = False Then
            Me.DialogResult = DialogResult.Abort
            pgProgresso.MarqueeAnimationSpeed = 0
            pgProgresso.Style = ProgressBarStyle.Blocks
            pgProgresso.Value = 0
        Else
            pgProgresso.MarqueeAnimationSpeed = 0
            pgProgresso.Style = ProgressBarStyle.Blocks
            pgProgresso.Value = 0
        End If
    End Sub

End Class
