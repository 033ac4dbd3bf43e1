Imports System.IO
Imports System.Drawing.Printing

Public Class DocumentFrm
    Private Sub DocumentFrm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        DocCtrl.Dispose()
        Dispose()

    End Sub
    '==============================================================================
    '   - Purpose:   Box Around Text When Click On Text Box
    '   - Called By: Private Sub
    '==============================================================================
    Public Sub JbText(ByVal sender As Object, ByVal e As System.EventArgs)
        'Top Left Corner
        Boaters.MyControl = sender
        ' Dragging on the panel is enabled until the next left button release.
        Boaters.StatusFlag = True
        DocCtrl.TextBoxWidth.Value = Boaters.MyControl.Width
        DocCtrl.TextBoxHeight.Value = Boaters.MyControl.Height
        DocCtrl.TextBoxWidth.Visible = True
        DocCtrl.TextBoxHeight.Visible = True
        DocCtrl.LblTextBoxW.Visible = True
        DocCtrl.LblTextBoxH.Visible = True

        DocCtrl.TextBoxX.Value = Boaters.MyControl.Location.X
        DocCtrl.TextBoxY.Value = Boaters.MyControl.Location.Y
        DocCtrl.TextBoxX.Visible = True
        DocCtrl.TextBoxY.Visible = True
        DocCtrl.TextBoxXLbl.Visible = True
        DocCtrl.TextBoxYLbl.Visible = True
    End Sub
    '==============================================================================
    '   - Purpose:   Trapp Mouse Down And Up
    '   - Called By: Private Sub
    '==============================================================================
    Private Sub Panel1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            DocCtrl.Show()
            DocCtrl.Focus()
        End If
    End Sub
    '==============================================================================
    '   - Purpose:   Trapp Mouse Dragg
    '   - Called By: Private Sub
    '==============================================================================
    Private Sub Panel1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseMove
        Dim TmpPoint As New Point
        ' These events come from Panel1 only, so the drag follows the mouse only while it is over
        ' the panel itself and not over a text box.
        If Boaters.StatusFlag And e.Button = Windows.Forms.MouseButtons.Left Then
            Windows.Forms.Cursor.Current = Cursors.Cross
            Boaters.StatusFlag = True
            TmpPoint.X = e.X
            TmpPoint.Y = e.Y
            ' The box's top left corner jumps to the mouse position in panel coordinates.
            Boaters.MyControl.Location = TmpPoint
        End If
    End Sub
    '==============================================================================
    '   - Purpose:   Trapp Mouse Left Button Up
    '   - Called By: Private Sub
    '==============================================================================
    Private Sub Panel1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel1.MouseUp
        Dim TmpPoint As New Point
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            If (Boaters.StatusFlag = True) Then
                Boaters.StatusFlag = True
                TmpPoint.X = e.X
                TmpPoint.Y = e.Y
                Boaters.MyControl.Location = TmpPoint
                Windows.Forms.Cursor.Current = Cursors.Arrow
                DocCtrl.TextBoxHeight.Visible = False
                DocCtrl.TextBoxWidth.Visible = False
                DocCtrl.LblTextBoxH.Visible = False
                DocCtrl.LblTextBoxW.Visible = False
                DocCtrl.TextBoxX.Visible = False
                DocCtrl.TextBoxY.Visible = False
                DocCtrl.TextBoxXLbl.Visible = False
                DocCtrl.TextBoxYLbl.Visible = False
            End If
            ' Any left release clears the selection, even when nothing was selected.
            Boaters.StatusFlag = False
        End If
    End Sub
    '==============================================================================
    '   - Purpose:   Displayed Saved Screen When Form Opens
    '   - Called By: Private Sub
    '==============================================================================
    Private Sub DocumentFrm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim FrmTextBox As TextBox
        Dim LineTxt As String = Nothing
        Dim Sizes As Integer = 0
        Dim BoxText As String = Nothing
        Dim Temp As New Point(0, 0)
        Dim FilePointer As Int16
        ' Layout file format: one header line that is skipped, then records of X, Y, width and
        ' height lines, then text lines closed by "End-Of-Text", or a single "Blank" line in place
        ' of the text and marker.
        If (Boaters.FormFilePath <> Nothing) Then
            FilePointer = FreeFile()
            FileOpen(FilePointer, Boaters.FormFilePath, OpenMode.Input)
            ' A size line that is not a number, or a missing "End-Of-Text", ends the reading
            ' with a message, and the file is closed either way.
            Try
                LineTxt = LineInput(FilePointer)
                While Not EOF(FilePointer)
                    FrmTextBox = NewBox()
                    ' Each size line is converted to Integer on assignment, so a non-numeric line
                    ' throws here.
                    Sizes = LineInput(FilePointer)
                    Temp.X = Sizes
                    Sizes = LineInput(FilePointer)
                    Temp.Y = Sizes
                    Sizes = LineInput(FilePointer)
                    FrmTextBox.Width = Sizes
                    Sizes = LineInput(FilePointer)
                    FrmTextBox.Height = Sizes
                    LineTxt = LineInput(FilePointer)
                    BoxText = Nothing
                    ' A "Blank" record has no "End-Of-Text" line after it. Its box gets a single
                    ' space as text.
                    If (LineTxt = "Blank") Then
                        FrmTextBox.Text = " "
                    Else
                        ' The text lines are joined with vbCrLf. For example, "A" and "B" become
                        ' "A" & vbCrLf & "B", which SaveFormCmd writes back as the same two lines.
                        BoxText = BoxText & LineTxt
                        ' If "End-Of-Text" is missing, LineInput reads past the end of the file and
                        ' throws.
                        While (LineTxt <> "End-Of-Text")
                            LineTxt = LineInput(FilePointer)
                            If (LineTxt <> "End-Of-Text") Then
                                BoxText = BoxText & vbCrLf & LineTxt
                            End If
                        End While
                        FrmTextBox.Text = BoxText
                    End If
                    ' Point is a structure, so the box keeps its own copy and Temp can be reused for
                    ' the next record.
                    FrmTextBox.Location = Temp
                End While
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & "This form file is damaged. Only the boxes read before the damage are shown.", MsgBoxStyle.Information, "BelvaRo Form Error")
            Finally
                FileClose(FilePointer)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' A new box on the panel, as the saved boxes and the form editor's Add TextBox make it.
    ''' </summary>
    Public Function NewBox() As TextBox
        Dim FrmTextBox As New TextBox
        FrmTextBox.Multiline = True
        FrmTextBox.WordWrap = False

        FrmTextBox.BackColor = Color.LightGreen
        Panel1.Controls.Add(FrmTextBox)
        ' Clicking a box makes it the one that the panel's drag and drop handlers move.
        AddHandler FrmTextBox.Click, AddressOf JbText
        Return FrmTextBox
    End Function
    '==============================================================================
    '   - Purpose:   Print Screen From Here On Are The Rotines For Printer
    '   - Called By: Private Sub
    '==============================================================================
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim ControlItem As Control
        Dim TmpX As Integer = 0
        Dim FontBit As Font
        'Setup A Font
        For Each ControlItem In Me.Panel1.Controls
            FontBit = New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular)

            'Write The Selections To The Print Screen
            e.Graphics.DrawRectangle(Pens.Black, ControlItem.Location.X, ControlItem.Location.Y, ControlItem.Width, ControlItem.Height)
            e.Graphics.DrawString(ControlItem.Text, FontBit, Brushes.Black, ControlItem.Location.X, ControlItem.Location.Y)
        Next
    End Sub

End Class
