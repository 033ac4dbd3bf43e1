''' <summary>
''' Displays fixed step-by-step instructions for exporting a Windows Mail address book to a CSV file
''' and then importing that file into BelvaRo. On load, the whole text is built by appending lines
''' to one string, each line ending in vbCrLf. The finished string is then assigned to HelpTxt in a
''' single step. Close disposes the form.
''' </summary>
Public Class WindMailImportHelpFrm
  Private Sub CloseCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseCmd.Click
    Dispose()
  End Sub

  Private Sub WindMailImportHelpFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim Msg As String
    ' The leading spaces indent the heading so it stands apart from the numbered steps below it.
    Msg = "                           Windows Mail Export Address book Help" & vbCrLf
    Msg = Msg & vbCrLf
    Msg = Msg & "To export your Windows Mail Address book for use in BelvaRo please do the following." & vbCrLf
    Msg = Msg & "1 ) Start up Windows Mail." & vbCrLf
    Msg = Msg & "2 ) Click on the File Menu item" & vbCrLf
    Msg = Msg & "3 ) Click on Export" & vbCrLf
    Msg = Msg & "4 ) Click on Windows Contacts" & vbCrLf
    Msg = Msg & "5 ) Click on CSV(Comma Separated Values)." & vbCrLf
    Msg = Msg & "6 ) Click on Export" & vbCrLf
    Msg = Msg & "7 ) Browse to where you want to save the exported file" & vbCrLf
    Msg = Msg & "8 ) Type in a file name." & vbCrLf
    Msg = Msg & "9 ) Click on Save" & vbCrLf
    Msg = Msg & "10) Click on Next" & vbCrLf
    Msg = Msg & "11) Leave the Name field Checked" & vbCrLf
    Msg = Msg & "12) Leave the Email address field checked" & vbCrLf
    Msg = Msg & "13) Remove all the other check marks" & vbCrLf
    Msg = Msg & "14) Click on Finish" & vbCrLf
    Msg = Msg & "15) Click on OK on the message box" & vbCrLf
    Msg = Msg & "16) Click close" & vbCrLf
    Msg = Msg & "17) Close Windows Mail" & vbCrLf
    ' Steps 18 onward switch from Windows Mail to BelvaRo's own address book import.
    Msg = Msg & "18) Start BelvaRo if it is not already running" & vbCrLf
    Msg = Msg & "19) Click on the address book icon on the tool bar" & vbCrLf
    Msg = Msg & "20) Click on the file menu item" & vbCrLf
    Msg = Msg & "21) Click on the Import menu item" & vbCrLf
    Msg = Msg & "22) Click on the Windows Mail Import Mail Item." & vbCrLf
    Msg = Msg & "23) Move to the directory that contains the exported Windows Mail address CSV file" & vbCrLf
    Msg = Msg & "24) Click on Open" & vbCrLf
    Msg = Msg & vbCrLf
    Msg = Msg & "That should do it." & vbCrLf
    Msg = Msg & "Congradulations you have sucessfully imported your Outlook Express address book." & vbCrLf
    ' Assigning once at the end replaces any text the box held before.
    HelpTxt.Text = Msg
  End Sub
End Class
