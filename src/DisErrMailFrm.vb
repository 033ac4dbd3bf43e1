''' <summary>
''' Clicking the close button disposes the form, which also closes it.
''' </summary>
Public Class DisErrMailFrm

    Private Sub CloseCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CloseCmd.Click
        Me.Dispose()
    End Sub
End Class
