''' <summary>
''' Appends the typed name and address as one line to addressbook.bmf in DataDirPath, clears
''' AddBookFrm's address box, calls AddSort and closes the form; Cancel closes it without writing.
''' </summary>
Public Class AddAddFrm
    Private Sub CanCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CanCmd.Click
        Me.Dispose()
    End Sub
    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        Dim outFile As Short
        ' A blank name or address shows a message and returns before any file is opened.
        If NameTxt.Text = "" Then
            MsgBox("You first have to type in a Name.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "BelvaRo Add Address")
            Exit Sub
        End If
        If AddressTxt.Text = "" Then
            MsgBox("You first have to type in an Address.", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "BelvaRo Add Address")
            Exit Sub
        End If
        outFile = FreeFile()
        ' Dir$ returns "" when the file is missing, so the file is appended to if it exists and
        ' created otherwise.
        Dim sourceFile As String = Dir$(DataDirPath & "\addressbook.bmf", FileAttribute.Normal)
        If sourceFile <> "" Then
            FileOpen(outFile, DataDirPath & "\addressbook.bmf", OpenMode.Append)
            ' Each entry is one line with Chr(1) between name and address.
            PrintLine(outFile, NameTxt.Text & Chr(1) & AddressTxt.Text)
        Else
            FileOpen(outFile, DataDirPath & "\addressbook.bmf", OpenMode.Output)
            PrintLine(outFile, NameTxt.Text & Chr(1) & AddressTxt.Text)
        End If
        FileClose(outFile)
        AddBookFrm.AddressTxt.Text = ""
        AddSort()
        Dispose()
    End Sub
End Class
