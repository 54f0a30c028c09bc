Partial Friend Class frmCargaInstalada

    ''' <summary>The screen SetaCarga disabled is enabled again when this one closes.</summary>
    Private Sub frmCargaInstalada_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs)
        If vfrmOld IsNot Nothing Then
            vfrmOld.Enabled = True
        End If
    End Sub

End Class
