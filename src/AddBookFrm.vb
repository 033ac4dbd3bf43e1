' Keeps an address book whose entries are stored in DataDirPath\addressbook.bmf, one per line as a
' name, a Chr(1) separator, then an address. NameLst and AddressLst hold names and addresses in
' step, so one index picks the same entry in both. Deleting rewrites the file from those two
' lists, while the two import menus append rows split from exported comma-separated files. AddSort
' runs whenever the form is activated and after each delete or import, so the lists are refreshed
' after the file changes. Edit and new-mail commands copy the selected entry into other forms
' before showing them.
Option Strict Off
Option Explicit On
Public Class AddBookFrm

	Private Sub AddHelpMenu_Click()
	End Sub

	Public Sub AddMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddMenu.Click
        AddAddFrm.ShowDialog()
	End Sub

	Private Sub CancelCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelCmd.Click
        Me.Hide()
    End Sub
	
	Public Sub CloseMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CloseMenu.Click
        Me.Hide()
	End Sub
	
	Public Sub DeleteMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DeleteMenu.Click
		Dim fhbook, XII As Short
		If NameLst.SelectedIndex = -1 Then
			MsgBox("You first have to select a name entry.", MsgBoxStyle.Information, "BelvaRo")
			Exit Sub
		End If
		fhbook = FreeFile
		
		' The same index is removed from both lists so they stay paired; removing it from only one
		' would shift every later address onto the wrong name.
		XII = NameLst.SelectedIndex
		NameLst.Items.RemoveAt(XII)
		AddressLst.Items.RemoveAt(XII)
		
		' When the last entry is removed the book file is deleted instead of being rewritten
		' empty.
		If NameLst.Items.Count = 0 Then
			Kill(DataDirPath & "\addressbook.bmf")
		Else
			' Output mode truncates the file, so it is rebuilt in full from the remaining list
			' items; for example, deleting index 1 of three entries writes back only the former
			' entries 0 and 2.
			FileOpen(fhbook, DataDirPath & "\addressbook.bmf", OpenMode.Output)
			
			Dim XI As Short
			For XI = 0 To NameLst.Items.Count - 1
				PrintLine(fhbook, NameLst.Items(XI) & Chr(1) & AddressLst.Items(XI))
			Next XI
			FileClose(fhbook)
		End If
		
		' The address box showed the removed entry, so it is cleared.
		AddressTxt.Text = ""
		AddSort()
		
	End Sub

    Public Sub EditMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EditMenu.Click
        If NameLst.SelectedIndex = -1 Then
            MsgBox("You first have to select a name entry.", MsgBoxStyle.Information, "BelvaRo")
            Exit Sub
        End If

        ' Name and address are both read at the current SelectedIndex, which is the same position
        ' in the paired lists.
        EditAddFrm.NameTxt.Text = NameLst.Items.Item(NameLst.SelectedIndex)
        EditAddFrm.AddressTxt.Text = AddressLst.Items.Item(NameLst.SelectedIndex)
        ' XindexNameLst records which entry is being edited and is set before the modal dialog
        ' opens, so it already holds the index while the edit form is shown.
        XindexNameLst = NameLst.SelectedIndex
        EditAddFrm.ShowDialog()
        AddressTxt.Text = ""
    End Sub
	
	Private Sub AddBookFrm_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		AddSort()
	End Sub
	
    Public Sub ImportHelpMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ImportHelpMenu.Click
		ImportHelpFrm.ShowDialog()
	End Sub
	
	Private Sub NameLst_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NameLst.SelectedIndexChanged
		' SelectedIndex is -1 when nothing is selected, and indexing AddressLst with -1 would
		' throw.
		If NameLst.SelectedIndex = -1 Then Exit Sub
		AddressTxt.Text = AddressLst.Items(NameLst.SelectedIndex)
	End Sub
	
    Public Sub OutlookMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OutlookMenu.Click
		Dim fh, fhbook As Short
		Dim fname As String
		Dim LineRead As String
		
		BoatersMailFrm.OpenFileDialog1.ShowReadOnly = False
		BoatersMailFrm.OpenFileDialog1.Filter = "Text Files (*.txt)|*.txt;"
		BoatersMailFrm.OpenFileDialog1.FilterIndex = 1
		BoatersMailFrm.OpenFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath & "\"
		BoatersMailFrm.OpenFileDialog1.Title = "BelvaRo Outlook Express Import Form"
		
		Dim result As DialogResult
		result = BoatersMailFrm.OpenFileDialog1.ShowDialog()
		
		If result = Windows.Forms.DialogResult.Cancel Then
			Exit Sub
		End If
		
		fh = FreeFile
		
		FileOpen(fh, BoatersMailFrm.OpenFileDialog1.FileName, OpenMode.Input)
		
		LineRead = LineInput(fh)
		' The first line must match this header exactly; any other export layout is rejected and
		' the source file is closed before leaving.
		If LineRead <> "Name,E-mail Address" Then
            MsgBox("You need to export the Outlook Express Address Book to a comma delimeted text file. This file must contain only the Name and E-Mail address fields. Please Export the file and try again.", MsgBoxStyle.Information, "BelvaRo Import Address book")
			
			FileClose(fh)
			Exit Sub
		End If
		
		fhbook = FreeFile
		
		' Dir finds no match when the book does not exist yet, so an existing book is appended to
		' and a missing one is created in Output mode.
		fname = Dir(DataDirPath & "\addressbook.bmf")
		If fname <> "" Then
			FileOpen(fhbook, DataDirPath & "\addressbook.bmf", OpenMode.Append)
			
		Else
			FileOpen(fhbook, DataDirPath & "\addressbook.bmf", OpenMode.Output)
		End If
		
		Do While Not EOF(fh)
			LineRead = LineInput(fh)
            ' A line without a comma, such as a blank last line, holds no entry and is skipped.
            If InStr(LineRead, ",") > 0 Then PrintLine(fhbook, Mid(LineRead, 1, InStr(LineRead, ",") - 1) & Chr(1) & Mid(LineRead, InStr(LineRead, ",") + 1))
		Loop 
		' Both files are closed before AddSort is called.
		FileClose(fhbook)
		FileClose(fh)
		AddSort()
	End Sub

	Private Sub STartNewCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles STartNewCmd.Click
		If NameLst.SelectedIndex = -1 Then
			MsgBox("You first have to select a name entry.", MsgBoxStyle.Information, "BelvaRo")
			Exit Sub
		End If
		
		' Only the selected name is passed to the To box, and this form hides after the mail
		' dialog closes.
		CreateMailFrm.ToTxt.Text = NameLst.Items(NameLst.SelectedIndex)
		CreateMailFrm.ShowDialog()
		Me.Hide()
	End Sub

    Private Sub WindMailImportHelpMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WindMailImportHelpMenu.Click
        WindMailImportHelpFrm.ShowDialog()
    End Sub

    Private Sub WindMailMenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WindMailMenu.Click
        Dim fh, fhbook As Short
        Dim fname As String
        Dim LineRead As String

        BoatersMailFrm.OpenFileDialog1.ShowReadOnly = False
        BoatersMailFrm.OpenFileDialog1.Filter = "CSV Files (*.csv)|*.csv;"
        BoatersMailFrm.OpenFileDialog1.FilterIndex = 1
        BoatersMailFrm.OpenFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath & "\"
        BoatersMailFrm.OpenFileDialog1.Title = "BelvaRo Windows Mail Import Form"

        Dim result As DialogResult
        result = BoatersMailFrm.OpenFileDialog1.ShowDialog()

        If result = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        fh = FreeFile()

        FileOpen(fh, BoatersMailFrm.OpenFileDialog1.FileName, OpenMode.Input)

        LineRead = LineInput(fh)
        ' Surrounding spaces are trimmed from the header line before it is checked.
        LineRead = Trim(LineRead)
        ' Mid from position 4 skips the first three characters, so only the text from the fourth
        ' character on has to equal the header.
        If Mid(LineRead, 4) <> "Name,E-mail Address" Then
            MsgBox("You need to export Windows Mail Contacts to a Comma Separated Value CSV file. This file must contain only the Name and E-Mail address fields. Please Export the file and try again.", MsgBoxStyle.Information, "BelvaRo Import Address book")
            FileClose(fh)
            Exit Sub
        End If

        fhbook = FreeFile()

        fname = Dir(DataDirPath & "\addressbook.bmf")
        If fname <> "" Then
            FileOpen(fhbook, DataDirPath & "\addressbook.bmf", OpenMode.Append)

        Else
            FileOpen(fhbook, DataDirPath & "\addressbook.bmf", OpenMode.Output)
        End If

        Do While Not EOF(fh)
            LineRead = LineInput(fh)
            ' Rows with no comma, or nothing after the first comma, have no address and are not
            ' written to the book.
            If InStr(LineRead, ",") > 0 AndAlso Mid(LineRead, InStr(LineRead, ",") + 1) <> "" Then
                PrintLine(fhbook, Mid(LineRead, 1, InStr(LineRead, ",") - 1) & Chr(1) & Mid(LineRead, InStr(LineRead, ",") + 1))
            End If
        Loop
        FileClose(fhbook)
        FileClose(fh)
        AddSort()
    End Sub
End Class
