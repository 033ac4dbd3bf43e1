''' <summary>
''' Saves an edit to one address-book entry: after checking that both text boxes are filled, it
''' replaces the entry at index XindexNameLst in AddBookFrm's two parallel lists, then rewrites the
''' whole data file from those lists.
''' </summary>
Public Class EditAddFrm

    Private Sub CanCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CanCmd.Click
        ' Cancel closes the form without changing the lists or the file.
        Me.Dispose()

    End Sub

    Private Sub OkCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OkCmd.Click
        If NameTxt.Text = "" Then
            MsgBox("You first have to type in a Name.", MsgBoxStyle.Information, "BelvaRo Add Address")
            Exit Sub
        End If
        If AddressTxt.Text = "" Then
            MsgBox("You first have to type in an Address.", MsgBoxStyle.Information, "BelvaRo Add Address")
            Exit Sub
        End If

        Dim Filenum As Short
        Filenum = FreeFile()
        ' Removing and inserting at the same index in both lists keeps each name aligned with its
        ' address.
        AddBookFrm.NameLst.Items.RemoveAt(XindexNameLst)
        AddBookFrm.AddressLst.Items.RemoveAt(XindexNameLst)
        AddBookFrm.NameLst.Items.Insert(XindexNameLst, NameTxt.Text)
        AddBookFrm.AddressLst.Items.Insert(XindexNameLst, AddressTxt.Text)
        ' OpenMode.Output truncates the file, so every entry is written out again.
        FileOpen(Filenum, DataDirPath + "\addressbook.bmf", OpenMode.Output)
        Dim x As Short
        For x = 0 To AddBookFrm.NameLst.Items.Count - 1
            ' Each line holds the name and address separated by Chr(1).
            PrintLine(Filenum, AddBookFrm.NameLst.Items.Item(x) & Chr(1) & AddBookFrm.AddressLst.Items.Item(x))
        Next
        FileClose(Filenum)
        AddSort()
        Me.Dispose()
    End Sub
End Class
