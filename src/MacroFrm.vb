''' <summary>
''' Keeps a list of uppercase macro lines in a list box: it loads them from Macro.txt in the
''' application folder, edits them only in memory, and writes them back when OK is pressed. Cancel
''' reloads the file, so edits that were not saved are dropped. Double-clicking a line sends it
''' through BoatersMailFrm to whichever ports are open: the serial port SCScom1, the AGWPE port, or
''' both. On the AGWPE port, a line starting "C " opens an AX.25 connection, and any other line goes
''' out as connected data or unproto. Connection state is shared through AgwConPath,
''' AgwConnectedFlag and AgwConnectInProgress.
''' </summary>
Public Class MacroFrm

    Private Sub MacroFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\Macro.txt") = True Then
            ' FreeFile picks an unused file number, and each line of the file becomes one list
            ' item.
            Dim FreeUnit1 As Short = FreeFile()
            FileOpen(FreeUnit1, My.Application.Info.DirectoryPath & "\Macro.txt", OpenMode.Input)
            Do While Not EOF(FreeUnit1)
                MacroLst.Items.Add(LineInput(FreeUnit1))
            Loop
            FileClose()
        End If

    End Sub

    Private Sub OkCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkCmd.Click

        ' An empty list is written too, so deleting every macro empties the file.
        Dim FreeUnit1 As Short = FreeFile()
        ' Output mode creates the file or truncates it, so the list box fully replaces the saved
        ' contents.
        FileOpen(FreeUnit1, My.Application.Info.DirectoryPath & "\Macro.txt", OpenMode.Output)
        Dim LCtr As Long
        For LCtr = 0 To MacroLst.Items.Count - 1
            PrintLine(FreeUnit1, MacroLst.Items(LCtr))
        Next LCtr
        FileClose()

        ' The form is minimized rather than closed, so the list stays loaded for double-click
        ' sending.
        Me.WindowState = FormWindowState.Minimized

    End Sub

    Private Sub CanCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CanCmd.Click

        Dim FreeUnit1 As Short

        If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\Macro.txt") = True Then
            ' The list is cleared before reloading so unsaved additions disappear; if the file is
            ' missing, the current list is kept.
            MacroLst.Items.Clear()
            FreeUnit1 = FreeFile()
            FileOpen(FreeUnit1, My.Application.Info.DirectoryPath & "\Macro.txt", OpenMode.Input)
            Do While Not EOF(FreeUnit1)
                MacroLst.Items.Add(LineInput(FreeUnit1))
            Loop
            FileClose()
        End If

        MacroTxt.Focus()
        Me.WindowState = FormWindowState.Minimized

    End Sub

    Private Sub AddCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddCmd.Click

        If MacroTxt.Text = "" Then
            Exit Sub
        End If

        ' Macros are stored uppercase, which the "C " and "VIA" checks in the double-click handler
        ' depend on.
        MacroTxt.Text = UCase(MacroTxt.Text)
        MacroLst.Items.Add(MacroTxt.Text)
        MacroTxt.Text = ""
        MacroTxt.Focus()

    End Sub

    Private Sub ChangeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeCmd.Click

        If MacroLst.SelectedIndex = -1 Then
            Exit Sub
        End If

        Dim Macro As String = InputBox("Make changes to the Macro then click on the Ok button", "Change " & _
        "Macro", MacroLst.Items(MacroLst.SelectedIndex))

        ' InputBox returns an empty string on Cancel, so cancelling or blanking the text leaves
        ' the item unchanged.
        If Macro = vbNullString Then
            Exit Sub
        End If

        Macro = UCase(Macro)
        Dim R As Integer = MacroLst.SelectedIndex
        MacroLst.Items.RemoveAt(R)
        ' The edited macro is appended at the end of the list, not put back at its old position.
        MacroLst.Items.Add(Macro)
        MacroTxt.Text = ""
        MacroTxt.Focus()

    End Sub

    Private Sub DelCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelCmd.Click

        If MacroLst.SelectedIndex = -1 Then
            Exit Sub
        End If

        MacroLst.Items.RemoveAt(MacroLst.SelectedIndex)
        MacroTxt.Focus()

    End Sub

    Private Sub MacroLst_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MacroLst.DoubleClick

        Dim str As String
        Dim comPath() As String
        If MacroLst.SelectedIndex = -1 Then
            Exit Sub
        End If
        str = MacroLst.Items(MacroLst.SelectedIndex)
        ' The serial port and the AGWPE port are checked independently, so one line can go out on
        ' both.
        If BoatersMailFrm.SCScom1.IsOpen Then
            BoatersMailFrm.TermTxt.AppendText(MacroLst.Items(MacroLst.SelectedIndex) & vbNewLine)
            BoatersMailFrm.SCScom1.Write(str & vbCr)
        End If

        If BoatersMailFrm.AgwpePort1.IsOpen Then
            ' A "C " line is handled as a connect only while not connected; otherwise it falls
            ' through and is sent as ordinary data.
            If str.StartsWith("C ") And AgwConnectedFlag = False Then
                If InStr(str, "VIA") = 0 Then 'via clause missing
                    AgwConPath = Mid(str, 3)
                    Try
                        ' MyAgwPortNum is one-based, while AGWPE expects a zero-based port byte.
                        BoatersMailFrm.AgwpePort1.AX25Connect(CByte(Byte.Parse(MyAgwPortNum) - 1), MyCall, AgwConPath)
                    Catch ex As Exception
                        MsgBox(ex.Message & vbNewLine & "You have to restart BelvaRo or unexpected results may happen.", MsgBoxStyle.Information)
                        AgwConPath = Nothing
                        AgwConnectedFlag = False
                        AgwConnectInProgress = False
                        Exit Sub
                    End Try

                    AgwConnectInProgress = True
                Else                                 'via clause found
                    ' Example: "C W1AW VIA K2XX K3YY" becomes "W1AW,VIA,K2XX,K3YY", then
                    ' "W1AW,,,K2XX,K3YY", then "W1AW,K2XX,K3YY".
                    str = Mid(str, 3)
                    str = str.Replace(" ", ",") 'convert spaces to commas
                    str = str.Replace("VIA", ",")
                    str = str.Replace(",,,", ",")
                    AgwConPath = str  'and of course C and VIA are never wanted in the conpath
                    comPath = AgwConPath.Split(",")
                    ' dest holds the entries after the first, the digipeaters, e.g. K2XX and K3YY.
                    Dim dest(UBound(comPath) - 1) As String
                    Dim I As Short
                    For I = 1 To UBound(comPath)
                        dest(I - 1) = comPath(I)
                    Next
                    Dim EcomToCall As String
                    ' The first comma-separated entry is the station to connect to, e.g. W1AW.
                    EcomToCall = Mid(AgwConPath, 1, InStr(AgwConPath, ",") - 1)
                    Try
                        BoatersMailFrm.AgwpePort1.AX25Connect(CByte(Byte.Parse(MyAgwPortNum) - 1), MyCall, EcomToCall, dest)
                    Catch ex As Exception
                        MsgBox(ex.Message & vbNewLine & "You have to restart BelvaRo or unexpected results may happen.", MsgBoxStyle.Information)
                        AgwConPath = Nothing
                        AgwConnectedFlag = False
                        AgwConnectInProgress = False
                        Exit Sub
                    End Try

                    ' Only the in-progress flag is set here; AgwConnectedFlag is left as it was.
                    AgwConnectInProgress = True
                End If
                BoatersMailFrm.TermTxt.AppendText(MacroLst.Items(MacroLst.SelectedIndex) & vbNewLine)

            Else ' all other commands  in the macro file
                Dim tempdata As String
                Dim bdata() As Byte
                Dim fPath As String
                tempdata = str & vbCr
                ' ASCII encoding turns any non-ASCII character into a question mark before
                ' sending.
                bdata = System.Text.Encoding.ASCII.GetBytes(tempdata)
                fPath = Nothing
                If AgwConPath <> Nothing Then            'conpath has digi's
                    If InStr(AgwConPath, ",") = 0 Then   'but none found
                        fPath = AgwConPath
                    Else
                        ' With a path such as "W1AW,K2XX", data is addressed to W1AW, the first
                        ' entry.
                        fPath = Mid(AgwConPath, 1, InStr(AgwConPath, ",") - 1)
                    End If
                    BoatersMailFrm.TermTxt.AppendText(MacroLst.Items(MacroLst.SelectedIndex) & vbNewLine)
                    BoatersMailFrm.AgwpePort1.SendAX25Data(CByte(Byte.Parse(MyAgwPortNum) - 1), MyCall, fPath, bdata)
                Else                                  ' send unproto
                    BoatersMailFrm.TermTxt.AppendText(MacroLst.Items(MacroLst.SelectedIndex) & vbNewLine)
                    ' With no connect path stored, the line is broadcast unconnected to CQ.
                    BoatersMailFrm.AgwpePort1.SendUnproto(CByte(Byte.Parse(MyAgwPortNum) - 1), MyCall, "CQ", bdata)
                End If

            End If

        End If

        Me.WindowState = FormWindowState.Minimized
    End Sub

End Class 'MacroFrm
