''' <summary>
''' A connection dialog that accepts either a direct call sign or a comma-separated via path, but
''' not both. A typed entry or a list item copied in by a click is checked by JbConnect, which
''' uppercases it and adds it to its list if it is not already there. It then closes with
''' DialogResult OK. Cancel clears both text boxes and closes with DialogResult Cancel.
''' </summary>
Public Class AgwConDisFrm

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        JbConnect()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        'Burn the entered call so that it does not show the next time
        If DirectComboTxt.Text <> Nothing Then
            DirectComboTxt.Text = Nothing
        End If
        If ViaComboTxt.Text <> Nothing Then
            ViaComboTxt.Text = Nothing
        End If
        Me.Close()
    End Sub

    Private Sub JbConnect()
        ' In VB a string compared with Nothing also matches an empty string, so a blank box counts
        ' as unfilled; exactly one of the two boxes must hold text.
        If DirectComboTxt.Text = Nothing And ViaComboTxt.Text = Nothing Then
            MsgBox("You have to select a call sign to connect to or you have to type one in.")
            Exit Sub
        End If
        If DirectComboTxt.Text <> Nothing And ViaComboTxt.Text <> Nothing Then
            MsgBox("You have selected a Direct Connection and A Via connection. This is not allowed.")
            Exit Sub
        End If
        If DirectComboTxt.Text <> Nothing Then
            DirectComboTxt.Text = DirectComboTxt.Text.ToUpper
            'Check to see if it is already in the list
            Dim foundone As Boolean
            Dim felement As Long
            foundone = False
            For felement = 0 To DirectCombo.Items.Count - 1
                ' The text is uppercased before this search, so entries typed in different case
                ' collapse to one uppercase item.
                If DirectCombo.Items(felement) = DirectComboTxt.Text Then foundone = True
            Next
            If foundone = False Then DirectCombo.Items.Add(DirectComboTxt.Text)
        End If
        If ViaComboTxt.Text <> Nothing Then
            ViaComboTxt.Text = ViaComboTxt.Text.ToUpper
            'See if we have a leading comma
            If ViaComboTxt.Text.StartsWith(",") = True Then
                MsgBox("The Via path starts with a , this is not allowed")
                Exit Sub
            End If
            'See if we have a trailing comma
            If ViaComboTxt.Text.EndsWith(",") = True Then
                MsgBox("The Via path ends with a , this is not allwoed")
                Exit Sub
            End If
            ' A via path needs at least one inner comma, e.g. "AAA,BBB" passes while "AAA" alone
            ' is rejected.
            If InStr(ViaComboTxt.Text, ",") = 0 Then
                MsgBox("You have not entered a node or digi path. This is not allowed")
                Exit Sub
            End If
            ViaComboTxt.Text = ViaComboTxt.Text.ToUpper
            'Check to see if it is already in the list
            Dim foundone As Boolean
            Dim felement As Long
            foundone = False
            For felement = 0 To ViaCombo.Items.Count - 1
                If ViaCombo.Items(felement) = ViaComboTxt.Text Then foundone = True
            Next
            If foundone = False Then ViaCombo.Items.Add(ViaComboTxt.Text)
        End If

        ' Only reached when every check passed; each failed check exits early and leaves the
        ' dialog open for editing.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub DirectCombo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DirectCombo.Click
        If DirectCombo.SelectedIndex <> -1 Then
            ' SelectedIndex is -1 when nothing is selected, so this guard avoids indexing the list
            ' with -1.
            DirectComboTxt.Text = DirectCombo.Items(DirectCombo.SelectedIndex)
        End If
    End Sub

    Private Sub DirectCombo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DirectCombo.DoubleClick
        ' Runs the same checks as OK on whatever text is in the box, such as an item a click
        ' copied in.
        JbConnect()
    End Sub

    Private Sub ViaCombo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViaCombo.Click
        If ViaCombo.SelectedIndex <> -1 Then
            ViaComboTxt.Text = ViaCombo.Items(ViaCombo.SelectedIndex)
        End If
    End Sub

    Private Sub ViaCombo_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ViaCombo.DoubleClick
        JbConnect()
    End Sub

End Class
