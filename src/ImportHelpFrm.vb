''' <summary>
''' Shows step-by-step instructions for exporting an Outlook Express address book to a
''' comma-separated text file and importing that file into BelvaRo. On load, a single string is
''' built by appending a centred title, a blank line, twenty-five numbered steps and a closing note.
''' Every piece ends with vbNewLine, so each step sits on its own line. The finished string is
''' assigned to HelpTxt once, after all the lines have been joined. The close command disposes the
''' form outright, and no result is passed back to the form that opened it.
''' </summary>
Public Class ImportHelpFrm
  
    Private Sub CloseCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CloseCmd.Click
        Me.Dispose()
    End Sub
    Private Sub ImportHelpFrm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim instructions As String = "                           Outlook Express Export Address book Help" & vbNewLine
        instructions = instructions & vbNewLine
        instructions = instructions & "To export your Outlook Express Address book for use in BelvaRo please do the following." & vbNewLine
        instructions = instructions & "1 ) Start up Outlook." & vbNewLine
        instructions = instructions & "2 ) Click on the File Menu item" & vbNewLine
        instructions = instructions & "3 ) Click on Export" & vbNewLine
        instructions = instructions & "4 ) Click on Address Book" & vbNewLine
        instructions = instructions & "5 ) Click on Text File Comma Separated Values." & vbNewLine
        instructions = instructions & "6 ) Click on Export" & vbNewLine
        instructions = instructions & "7 ) Browse to where you want to save the exported file" & vbNewLine
        instructions = instructions & "8 ) Change Save as type to TXT" & vbNewLine
        instructions = instructions & "9 ) Type in a file name." & vbNewLine
        instructions = instructions & "10) Click on Save" & vbNewLine
        instructions = instructions & "11) Click on Next" & vbNewLine
        instructions = instructions & "12) Leave the Name field Checked" & vbNewLine
        instructions = instructions & "13) Leave the Email address field checked" & vbNewLine
        instructions = instructions & "14) Remove all the other check marks" & vbNewLine
        instructions = instructions & "15) Click on Finish" & vbNewLine
        instructions = instructions & "16) Click on OK on the message box" & vbNewLine
        instructions = instructions & "17) Click close" & vbNewLine
        instructions = instructions & "18) Close Outlook" & vbNewLine
        instructions = instructions & "19) Start BelvaRo if it is not already running" & vbNewLine
        instructions = instructions & "20) Click on the address book icon on the tool bar" & vbNewLine
        instructions = instructions & "21) Click on the file menu item" & vbNewLine
        instructions = instructions & "22) Click on the Import menu item" & vbNewLine
        instructions = instructions & "23) Click on the Outlook Express Txt file" & vbNewLine
        instructions = instructions & "24) Move to the directory that contains the exported outlook address text file" & vbNewLine
        instructions = instructions & "25) Click on Open" & vbNewLine
        instructions = instructions & vbNewLine
        instructions = instructions & "That should do it." & vbNewLine
        instructions = instructions & "Congradulations you have sucessfully imported your Outlook Express address book." & vbNewLine
        HelpTxt.Text = instructions

    End Sub

End Class
