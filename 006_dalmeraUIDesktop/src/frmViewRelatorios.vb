''' <summary>
''' Shows a Crystal Reports document in a viewer that fills the form. The caller assigns rpt before
''' the form loads. Load maximizes the window and binds the report, and the resulting Resize
''' stretches the viewer over the client area. Errors are shown in a message box instead of
''' propagating.
''' </summary>
Friend Class frmViewRelatorios
    Inherits System.Windows.Forms.Form
    Public rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Public Orientation As CrystalDecisions.Shared.PaperOrientation = CrystalDecisions.Shared.PaperOrientation.DefaultPaperOrientation

    Private Sub frmViewRelatorios_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            Me.WindowState = FormWindowState.Maximized
            ' rpt is read only here, so assigning it after Load leaves the viewer unchanged.
            CRViewer.ReportSource = rpt
            CRViewer.Show()
           
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: " & "frmViewRelatorios_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmViewRelatorios_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize
        Try
            CRViewer.Top = 0
            CRViewer.Left = 0
            CRViewer.Height = Me.ClientRectangle.Height
            CRViewer.Width = Me.ClientRectangle.Width
            ' Drill-down is switched off on every resize, including the one caused by maximizing
            ' in Load.
            CRViewer.EnableDrillDown = False
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: " & "frmViewRelatorios_Resize", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub frmViewRelatorios_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing the closed form also disposes its child controls, including the viewer.
        Me.Dispose()
    End Sub

End Class
