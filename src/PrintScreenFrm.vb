''' <summary>
''' Shows the session text (File > Print) and prints it through the main form's PrintDocument1.
''' </summary>
Public Class PrintScreenFrm

    Private Sub PrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintCmd.Click
        On Error GoTo L0
        Boaters.TextToPrint = PrintScreenTxt.Text
        BoatersMailFrm.PrintDocument1.Print()
        Exit Sub
L0:
        MsgBox("The following printer error has happened:" & vbCrLf & Err.Description & vbCrLf & " Please fix the error and then try again to print.", MsgBoxStyle.Critical, "BelvaRo Printer Error Report.")
        Err.Clear()
        On Error GoTo 0
    End Sub

    Private Sub CloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseCmd.Click
        Me.Dispose()
    End Sub
End Class
