Imports Boaters

Public Class DocCtrl

    Public Sub New()
        InitializeComponent()
        ' AddTextBoxCmd has no Handles clause, so this line is its only wiring; adding Handles as
        ' well would create two boxes per click.
        AddHandler AddTextBoxCmd.Click, AddressOf AddTextBoxCmd_Click
    End Sub

    Private Sub AddTextBoxCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        My.Forms.DocumentFrm.NewBox()
    End Sub

    ''' <summary>
    ''' Each ValueChanged handler copies one input straight onto MyControl, so any change resizes or
    ''' moves the selected control at once.
    ''' </summary>
    Private Sub TextBoxWidth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxWidth.ValueChanged

        MyControl.Width = TextBoxWidth.Value

    End Sub

    Private Sub TextBoxHeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxHeight.ValueChanged

        MyControl.Height = TextBoxHeight.Value

    End Sub

    Private Sub RemoveTextBoxCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveTextBoxCmd.Click

        If (MyControl IsNot Nothing) Then
            ' The exact type is compared, so a class derived from TextBox is not removed; after
            ' removal the size and position inputs and their labels are hidden.
            If MyControl.GetType Is GetType(TextBox) Then
                My.Forms.DocumentFrm.Panel1.Controls.Remove(MyControl)
                TextBoxHeight.Visible = False
                TextBoxWidth.Visible = False
                LblTextBoxH.Visible = False
                LblTextBoxW.Visible = False
                TextBoxX.Visible = False
                TextBoxY.Visible = False
                TextBoxXLbl.Visible = False
                TextBoxYLbl.Visible = False

            End If
        End If


    End Sub

    ''' <summary>
    ''' Writes a line-based layout: one orientation line, then for each control its X, Y, Width and
    ''' Height on separate lines, then its text and an End-Of-Text marker, or the word Blank. A box
    ''' at (10, 20) sized 100 by 30 holding "Hi" writes 10, 20, 100, 30, Hi, End-Of-Text.
    ''' </summary>
    Private Sub SaveFormCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveFormCmd.Click

        SaveFileDialog1.InitialDirectory = DataDirPath

        SaveFileDialog1.Title = "BelvaRo Open Form"

        SaveFileDialog1.DefaultExt = ".FRM"

        ' Automatically add extension if user does not supply one.
        SaveFileDialog1.AddExtension = True

        SaveFileDialog1.Filter = "BelvaRo Form FIles|*.FRM"
        Dim MyCtrl As Control
        If (SaveFileDialog1.ShowDialog() = DialogResult.OK) Then

            Dim fnum As Short
            fnum = FreeFile()


            ' OpenMode.Output creates the file or replaces an existing one.
            FileOpen(fnum, SaveFileDialog1.FileName, OpenMode.Output)

            ' Write output to that file.
            If (My.Forms.DocumentFrm.Height = 650) Then
                PrintLine(fnum, "Landscape")
            Else
                PrintLine(fnum, "Portrait")
            End If

            For Each MyCtrl In My.Forms.DocumentFrm.Panel1.Controls
                ' Use PrintLine method to write some text.
                PrintLine(fnum, MyCtrl.Location.X)
                PrintLine(fnum, MyCtrl.Location.Y)
                PrintLine(fnum, MyCtrl.Width)
                PrintLine(fnum, MyCtrl.Height)

                ' Comparing with Nothing treats an empty string the same, so empty text is saved
                ' as Blank.
                If MyCtrl.Text <> Nothing Then
                    PrintLine(fnum, MyCtrl.Text)
                    PrintLine(fnum, "End-Of-Text")
                Else
                    PrintLine(fnum, "Blank")
                End If

            Next
            ' Clean up.

            FileClose(fnum)

        End If
    End Sub


    Private Sub PrintFormCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintFormCmd.Click

        My.Forms.DocumentFrm.PrintDocument1.Print()


    End Sub

    Private Sub PrintPreViewCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintPreViewCmd.Click

        Try

            ' The document is attached before the dialog opens, and a failure during preview shows
            ' a message box, unlike PrintFormCmd, which has no handler.
            My.Forms.DocumentFrm.PrintPreviewDialog1.Document = My.Forms.DocumentFrm.PrintDocument1

            My.Forms.DocumentFrm.PrintPreviewDialog1.ShowDialog()

        Catch ex As Exception

            MsgBox("The Printing operation failed" & vbCrLf _
              & ex.Message, MsgBoxStyle.Critical, _
              "BelvaRo Printer Error")

        End Try
    End Sub

    Private Sub TextBoxX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxX.ValueChanged
        MyControl.Left = TextBoxX.Value

    End Sub

    Private Sub TextBoxY_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxY.ValueChanged
        MyControl.Top = TextBoxY.Value

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' HelpPath is assigned before the modal help form opens.
        HelpPath = DataDirPath & "\CreateFormHelp.rtf"
        My.Forms.HelpFrm.ShowDialog()

    End Sub
End Class
