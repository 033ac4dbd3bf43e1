' Provides the main mail window's menu actions and window handling. Deleting moves the selected
' messages' files between folder directories and then calls Boaters.EmailSort once. Editing
' narrows the selection to a single outbox row before opening the edit dialog. On closing, the
' window's placement is saved and the user is asked about the log. Resizing enforces a minimum
' size and switches font sizes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic.FileIO

Imports System.IO
Imports System.IO.Ports

Partial Public Class BoatersMailFrm
    Inherits System.Windows.Forms.Form
#Region "            BoatersMailFrm"

#End Region
#Region "            BoatersMailFrm Methods"
#Region "            AboutMenu Click"
    Public Sub AboutMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AboutMenu.Click
        MsgBox("BelvaRo By Sample Author" & CrLf & "Thank you for using BelvaRo" & CrLf & "If you have any questions then please E-Mail Me at author@mail.example" & CrLf & "Or better yet author@bbs.example", MsgBoxStyle.Information, "BelvaRo About Box")
    End Sub

#End Region
#Region "            AddressBookMenu Click"
    Public Sub AddressBookMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AddressBookMenu.Click

        My.Forms.AddBookFrm.ShowDialog()

    End Sub
#End Region
#Region "            DeleteMenu Cick"
    Public Sub DeleteMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DeleteMenu.Click
        ' Dir stays empty when no folder radio button is checked; then no Case matches and no file
        ' is touched.
        Dim Dir As String = ""

        If InBoxDirRad.Checked = True Then Dir = "inbox"
        If (OutBoxDirRad.Checked = True) Then Dir = "outbox"
        If (SentDirRad.Checked = True) Then Dir = "sent"
        If (TrashDirRad.Checked = True) Then Dir = "trash"

        ' Without a selection the method returns before any file work, so EmailSort is not called
        ' either.
        If (Data1.SelectedRows.Count = 0) Then
            MsgBox("You first have to select an item using the left mouse button.", MsgBoxStyle.Information, "BelvaRo")
            Exit Sub
        End If

        Select Case Dir
            Case "inbox"
                ' Cell index 3 holds the message's base file name. For example, a value of abc
                ' moves DataDirPath\inbox\abc.bmf to DataDirPath\trash\abc.bmf.
                For Each Row As DataGridViewRow In Data1.SelectedRows
                    ' The copy comes before Kill, so if the copy throws, the original file stays
                    ' where it was.
                    FileCopy(Boaters.DataDirPath & "\inbox\" & Row.Cells(3).Value & ".bmf", Boaters.DataDirPath & "\trash\" & Row.Cells(3).Value & ".bmf")
                    Kill(Boaters.DataDirPath & "\inbox\" & Row.Cells(3).Value & ".bmf")
                Next
            Case "outbox"
                For Each Row As DataGridViewRow In Data1.SelectedRows
                    FileCopy(Boaters.DataDirPath & "\outbox\" & Row.Cells(3).Value & ".bmf", Boaters.DataDirPath & "\trash\" & Row.Cells(3).Value & ".bmf")
                    Kill(Boaters.DataDirPath & "\outbox\" & Row.Cells(3).Value & ".bmf")
                Next
            Case "sent"
                For Each Row As DataGridViewRow In Data1.SelectedRows
                    FileCopy(Boaters.DataDirPath & "\sent\" & Row.Cells(3).Value & ".bmf", Boaters.DataDirPath & "\trash\" & Row.Cells(3).Value & ".bmf")
                    Kill(Boaters.DataDirPath & "\sent\" & Row.Cells(3).Value & ".bmf")
                Next
            Case "trash"
                ' Messages already in trash are deleted outright with no copy.
                For Each Row As DataGridViewRow In Data1.SelectedRows
                    Kill(Boaters.DataDirPath & "\trash\" & Row.Cells(3).Value & ".bmf")
                Next
        End Select
        ' EmailSort is called once, after every selected row has been handled, whichever folder
        ' was chosen.
        Boaters.EmailSort()
    End Sub

#End Region
#Region "            EditOutMailMenu Click"
    Public Sub EditOutMailMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EditOutMailMenu.Click


        Dim RowNum As Int32 'Integer

        ' RowNum is the number of selected rows, and Index is taken from the first of them before
        ' the selection is changed.
        RowNum = Data1.Rows.GetRowCount(DataGridViewElementStates.Selected)
        If RowNum > 0 Then
            Dim Index As Short = CShort(Data1.SelectedRows(0).Index)
            Dim I As Short
            ' The outbox check comes before any deselection, so refusing leaves the user's
            ' selection untouched.
            If Not OutBoxDirRad.Checked Then
                MsgBox("You first have to select the Outbox tab.", MsgBoxStyle.Information, "BelvaRo")
                Exit Sub
            End If

            ' Each pass unselects whatever is currently first in SelectedRows. As that collection
            ' shrinks, RowNum passes clear every row; with 3 selected, three passes leave none,
            ' and the next line reselects only the row at Index.
            For I = 0 To RowNum - 1
                Data1.SelectedRows(0).Selected = False
            Next I
            Data1.Rows(Index).Selected = True



            ' The caption is set before the modal dialog opens, so it is already in place when the
            ' dialog shows.
            Boaters.EdCaptionTxt = "BelvaRo Edit Out Going E-Mail"
            My.Forms.EdFwdRepFrm.ShowDialog()
        Else
            MsgBox("You first have to select an out going E-Mail to edit.", MsgBoxStyle.Information, "BelvaRo")
        End If
    End Sub

#End Region
#Region "            EmailLst DoubleClick"
    Private Sub EmailLst_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        My.Forms.ReadFrm.ShowDialog()
    End Sub
#End Region
#Region "            Exit Menu Click"
    Public Sub ExitMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExitMenu.Click
        Me.Close()
    End Sub
#End Region
#End Region
#Region "            Form Code"
#Region "            BoatersMailFrm Close"

    Private Sub BoatersMailFrm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Location and size are stored only in the Normal state, so maximized or minimized bounds
        ' never replace the restored bounds. The state itself is always stored.
        If WindowState = FormWindowState.Normal Then
            My.Settings.Item("MyMainLoc") = Location
            My.Settings.Item("MyMainSize") = Size
        End If
        My.Settings.Item("MyMainState") = WindowState
        ' Settings are saved before the prompt, so choosing Cancel still keeps the saved
        ' placement.
        My.Settings.Save()
        Select Case MsgBox("Would you like to save a Log File before exiting BelvaRo." & CrLf & "Yes to save Log and exit BelvaRo." & CrLf & "No Do not save log but still exit BelvaRo." & CrLf & "Cancel to Cancel ending BelvaRo." _
                            , MsgBoxStyle.YesNoCancel, "BelvaRo Log")
            Case MsgBoxResult.Yes
                Boaters.SaveLog()
            Case MsgBoxResult.Cancel
                ' Setting Cancel keeps the form open. Yes saves the log and then closes, while No
                ' closes without saving it.
                e.Cancel = True
        End Select
    End Sub
#End Region
#Region "            Form Size Code"
#Region "            Form Resize"
    Private Sub BoatersMailFrm_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        ' Minimized is skipped, so the minimum size of 607 by 564 is enforced only in the Normal
        ' or Maximized state.
        If WindowState = FormWindowState.Normal Or WindowState = FormWindowState.Maximized Then
            If Me.Width < 607 Then Me.Width = 607
            If Me.Height < 564 Then Me.Height = 564
            If WindowState = FormWindowState.Normal Then
                ' Each font keeps its family name, with the size set to 9 in the Normal state and
                ' 12 when maximized.
                TermTxt.Font = New System.Drawing.Font(TermTxt.Font.Name, 9)
                SendTxt.Font = New System.Drawing.Font(SendTxt.Font.Name, 9)
                Data1.Font = New System.Drawing.Font(Data1.Font.Name, 9)
            Else
                TermTxt.Font = New System.Drawing.Font(TermTxt.Font.Name, 12)
                SendTxt.Font = New System.Drawing.Font(SendTxt.Font.Name, 12)
                Data1.Font = New System.Drawing.Font(Data1.Font.Name, 12)
                Data1.Refresh()
            End If
        End If
    End Sub


#End Region
#End Region
#End Region
End Class
