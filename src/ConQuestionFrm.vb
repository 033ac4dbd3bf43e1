' Shows a modal choice of connection type and reports the choice through DialogResult: OK for BBS,
' No for WinLink, Yes for gateway and Cancel to abort. On load it enables the WinLink and gateway
' buttons when MyWinLink or MyGateWay is non-empty. Each button sets the result first and then
' disposes the form.
Imports System.Windows.Forms

Public Class ConQuestionFrm

    Private Sub BBSCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BBSCmd.Click
        Me.DialogResult = DialogResult.OK
        Me.Dispose()
    End Sub

    Private Sub WinLinkCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WinLinkCmd.Click
        Me.DialogResult = DialogResult.No
        Me.Dispose()
    End Sub

    Private Sub GateWayCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GateWayCmd.Click
        Me.DialogResult = DialogResult.Yes
        Me.Dispose()
    End Sub

    Private Sub ConQuestionFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If MyWinLink <> "" Then
            WinLinkCmd.Enabled = True
        End If
        If MyGateWay <> "" Then
            GateWayCmd.Enabled = True
        End If

    End Sub


    Private Sub CanCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CanCmd.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Dispose()
    End Sub
End Class
