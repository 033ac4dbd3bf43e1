' Runs when the main form loads: it restores the window from saved settings, sets up a four-column
' message grid, and then loads the BelvaRo.ini setup file. If that file's first line is not the
' expected "[020]" header, the file is deleted so the user re-enters settings in SetupFrm.
' Otherwise the file's lines are read in a fixed order into shared fields, and which optional
' blocks follow depends on values read earlier. Afterwards it creates any missing data folders,
' loads the signature text, shows MacroFrm and calls EmailSort.
Partial Public Class BoatersMailFrm
    Inherits System.Windows.Forms.Form

    Private Sub BoatersMailFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Sepset() As Char = {CChar("/")}
        Dim B As Short
        Dim LineHold As String
        ' Window position, size and state come from user settings, so they return as they were
        ' saved.
        Me.Location = My.Settings("MyMainLoc")
        Me.Size = My.Settings("MyMainSize")
        Me.WindowState = My.Settings("MyMainState")
        Me.Data1.ColumnCount = 4
        Me.Data1.ColumnHeadersVisible = True
        ' Set the column header names.
        Me.Data1.Columns(0).Name = "From"
        Me.Data1.Columns(1).Name = "Subject"
        Me.Data1.Columns(2).Name = "Date"
        ' The fourth column exists but is kept hidden from the user.
        Me.Data1.Columns(3).Visible = False

        ' Checks the header first and deletes a mismatched file, so the FileExists test below
        ' sends that user to SetupFrm instead of reading fields in an unexpected layout.
        If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\BelvaRo.ini") Then
            ' FreeFile returns an unused file number, so B can be reused for each separate open
            ' and close.
            B = FreeFile()
            FileOpen(B, My.Application.Info.DirectoryPath & "\BelvaRo.ini", OpenMode.Input)
            LineHold = LineInput(B)
            FileClose(B)
            If LineHold <> "[020]" Then
                MsgBox("BelvaRo has found an old version BelvaRo.ini file." & vbCrLf & _
                            "The most likely reason for this is because I have upgraded BelvaRo " & _
                            "and these upgrades have caused the old versions .ini file to no longer " & _
                            " work." & vbCrLf & _
                            "BelvaRo will now delete the old ini file. You will have to reenter you setup form information." & vbCrLf & _
                            "Sorry for any inconvenience this action may have caused.", _
                             MsgBoxStyle.Information)
                Kill(My.Application.Info.DirectoryPath & "\BelvaRo.ini")
            End If
        End If
        JJBNumber = -1
        If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\BelvaRo.ini") Then
            B = FreeFile()
            FileOpen(B, My.Application.Info.DirectoryPath & "\BelvaRo.ini", OpenMode.Input)

            LineHold = LineInput(B)
            ' The header line is only consumed here; each following LineInput must match the order
            ' the file was written in, or every later field is shifted.
            LineHold = Nothing

            ' CShort raises an error if this line is not numeric, which aborts the rest of the
            ' load; MyBits has the same rule.
            JbFileName = CShort(LineInput(B))
            MyCall = LineInput(B)
            MyAlias = LineInput(B)
            MyComNum = LineInput(B)
            MyXflow = LineInput(B)
            MyEcho = LineInput(B)
            MyBits = CShort(LineInput(B))
            MyParity = LineInput(B)
            MyStopBits = LineInput(B)
            MyBBS = LineInput(B)
            MyHierarchicalAdd = LineInput(B)

            MyWinLink = LineInput(B)
            ' "BLANK" on disk stands for an empty value. Mapping it to "" here makes the WinLink
            ' and gateway tests further down skip their blocks.
            If MyWinLink = "BLANK" Then MyWinLink = ""
            MyGateWay = LineInput(B)
            If MyGateWay = "BLANK" Then MyGateWay = ""
            BbsTypeConnect = LineInput(B)
            ' The connect type decides how many route lines follow. DIGIPEATER and FLEX have one
            ' path line, NODES has three (path, disconnect commands, prompts), and any other value
            ' has none.
            Select Case BbsTypeConnect
                Case "DIGIPEATER", "FLEX"
                    LineHold = LineInput(B)
                    ' A trailing "/" is trimmed so Split gives no empty last entry. For example,
                    ' "N1/N2/" becomes "N1/N2" and then {"N1","N2"}.
                    If LineHold.EndsWith("/") Then LineHold = Mid(LineHold, 1, Len(LineHold) - 1)
                    BbsNode = LineHold.Split(Sepset)
                Case "NODES"
                    LineHold = LineInput(B)
                    If LineHold.EndsWith("/") Then LineHold = Mid(LineHold, 1, Len(LineHold) - 1)
                    BbsNode = LineHold.Split(Sepset)
                    LineHold = LineInput(B)
                    If LineHold.EndsWith("/") Then LineHold = Mid(LineHold, 1, Len(LineHold) - 1)
                    BbsNodeDisCmd = LineHold.Split(Sepset)
                    LineHold = LineInput(B)
                    If LineHold.EndsWith("/") Then LineHold = Mid(LineHold, 1, Len(LineHold) - 1)
                    BbsNodePrompt = LineHold.Split(Sepset)
            End Select
            If MyWinLink <> Nothing Then
                WinTypeConnect = LineInput(B)
                Select Case WinTypeConnect
                    Case "DIGIPEATER", "FLEX"
                        LineHold = LineInput(B)
                        If LineHold.EndsWith("/") Then LineHold = Mid(LineHold, 1, Len(LineHold) - 1)
                        WinNode = LineHold.Split(Sepset)
                    Case "NODES"
                        LineHold = LineInput(B)
                        If LineHold.EndsWith("/") Then LineHold = Mid(LineHold, 1, Len(LineHold) - 1)
                        WinNode = LineHold.Split(Sepset)
                        LineHold = LineInput(B)
                        If LineHold.EndsWith("/") Then LineHold = Mid(LineHold, 1, Len(LineHold) - 1)
                        WinNodeDisCmd = LineHold.Split(Sepset)
                        LineHold = LineInput(B)
                        If LineHold.EndsWith("/") Then LineHold = Mid(LineHold, 1, Len(LineHold) - 1)
                        WinNodePrompt = LineHold.Split(Sepset)
                End Select
            End If
            ' The gateway section comes after the WinLink section in the file, so the two checks
            ' must stay in this order.
            If MyGateWay <> Nothing Then
                GateTypeConnect = LineInput(B)
                Select Case GateTypeConnect
                    Case "DIGIPEATER", "FLEX"
                        LineHold = LineInput(B)
                        If LineHold.EndsWith("/") Then LineHold = Mid(LineHold, 1, Len(LineHold) - 1)
                        GateNode = LineHold.Split(Sepset)
                    Case "NODES"
                        LineHold = LineInput(B)
                        If LineHold.EndsWith("/") Then LineHold = Mid(LineHold, 1, Len(LineHold) - 1)
                        GateNode = LineHold.Split(Sepset)
                        LineHold = LineInput(B)
                        If LineHold.EndsWith("/") Then LineHold = Mid(LineHold, 1, Len(LineHold) - 1)
                        GateNodeDisCmd = LineHold.Split(Sepset)
                        LineHold = LineInput(B)
                        If LineHold.EndsWith("/") Then LineHold = Mid(LineHold, 1, Len(LineHold) - 1)
                        GateNodePrompt = LineHold.Split(Sepset)
                End Select
            End If
            ' With no argument, FileClose closes every file opened with FileOpen, including B.
            FileClose()
        Else
            '   If the BelvaRo.ini file doesn't exist. First time users
            SetupFrm.ShowDialog()
        End If
        ' These folders are created on every load, whichever branch ran above, so later code can
        ' rely on each subfolder of DataDirPath existing.
        If My.Computer.FileSystem.DirectoryExists(DataDirPath & "\inbox") = False Then
            My.Computer.FileSystem.CreateDirectory(DataDirPath & "\inbox")
        End If
        If My.Computer.FileSystem.DirectoryExists(DataDirPath & "\outbox") = False Then
            My.Computer.FileSystem.CreateDirectory(DataDirPath & "\outbox")
        End If
        If My.Computer.FileSystem.DirectoryExists(DataDirPath & "\sent") = False Then
            My.Computer.FileSystem.CreateDirectory(DataDirPath & "\sent")
        End If
        If My.Computer.FileSystem.DirectoryExists(DataDirPath & "\temp") = False Then
            My.Computer.FileSystem.CreateDirectory(DataDirPath & "\temp")
        End If
        If My.Computer.FileSystem.DirectoryExists(DataDirPath & "\trash") = False Then
            My.Computer.FileSystem.CreateDirectory(DataDirPath & "\trash")
        End If
        If My.Computer.FileSystem.DirectoryExists(DataDirPath & "\formsgin") = False Then
            My.Computer.FileSystem.CreateDirectory(DataDirPath & "\formsgin")
        End If
        If My.Computer.FileSystem.DirectoryExists(DataDirPath & "\formsgout") = False Then
            My.Computer.FileSystem.CreateDirectory(DataDirPath & "\formsgout")
        End If
        If My.Computer.FileSystem.DirectoryExists(DataDirPath & "\log") = False Then
            My.Computer.FileSystem.CreateDirectory(DataDirPath & "\log")
        End If
        If My.Computer.FileSystem.DirectoryExists(DataDirPath & "\bbs") = False Then
            My.Computer.FileSystem.CreateDirectory(DataDirPath & "\bbs")
        End If

        'Ascii value for Ctrl > C 
        Ctrlc = Chr(&H3)
        'Ascii value for Ctrl > D 
        Ctrld = Chr(&H4)
        'read the signature file:
        If Not My.Computer.FileSystem.FileExists(DataDirPath & "\signature.txt") = False Then
            B = FreeFile()
            FileOpen(B, DataDirPath & "\signature.txt", OpenMode.Input)
            ' MailHoldTxt is used only as a scratch buffer. The lines are joined with vbCrLf, so
            ' "A" and "B" give "A" & vbCrLf & "B", which SigFrm saves back as the same two lines.
            While EOF(B) = False
                LineHold = LineInput(B)
                MailHoldTxt.Text = MailHoldTxt.Text & If(MailHoldTxt.Text = "", "", vbCrLf) & LineHold
            End While
            ' Signature keeps the joined text, and the text box is cleared so its contents do not
            ' carry over to its next use.
            Signature = MailHoldTxt.Text
            MailHoldTxt.Text = ""
            FileClose(B)
        End If
        GLBbsIdTxt = "Pat Sample"
        MonitorTxt.Visible = False
        ' MacroFrm is shown modeless, and focus is then placed in SendTxt before EmailSort runs as
        ' the last step of loading.
        MacroFrm.Show()
        SendTxt.Select()
        EmailSort()
    End Sub
End Class
