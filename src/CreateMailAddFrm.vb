' Builds a recipient list by copying names from NameLst into PrimaryLst with Add or a
' double-click, and removing them with Delete. OK only hides the form, keeping PrimaryLst's
' entries, while Cancel empties the list and disposes the form.
Imports VB = Microsoft.VisualBasic
Public Class CreateMailAddFrm

    Private Sub AddCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddCmd.Click

        If NameLst.SelectedIndex = -1 Then Exit Sub
        ' No duplicate check, so adding the same name twice lists it twice.
        PrimaryLst.Items.Add(NameLst.Items(NameLst.SelectedIndex))

    End Sub

    Private Sub CanCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CanCmd.Click

        PrimaryLst.Items.Clear()
        Dispose()

    End Sub

    Private Sub DeleteCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DeleteCmd.Click

        If PrimaryLst.SelectedIndex = -1 Then Exit Sub
        PrimaryLst.Items.RemoveAt(PrimaryLst.SelectedIndex)

    End Sub

    Private Sub NameLst_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NameLst.DoubleClick

        ' Reuses Add's logic, including its no-selection guard.
        AddCmd_Click(AddCmd, New System.EventArgs())

    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OkCmd.Click
        Me.Hide()
    End Sub

End Class
