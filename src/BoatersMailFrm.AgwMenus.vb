' Handles the main form's AGW packet port menus and its periodic beacon. Connect, disconnect and
' the heard-station list each require AgwpePort1 to be open, and they consult the shared
' AgwConnectedFlag and AgwConnectInProgress flags plus AgwConPath, which holds the target callsign
' and any via path. A successful connect call records the path and sets the in-progress flag, and
' a failed one clears all three. Every port call passes MyAgwPortNum minus one, so a configured
' port 1 becomes index 0.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms


Partial Public Class BoatersMailFrm
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Counts beacon timer ticks since the last beacon and is reset to zero each time one is due.
    ''' </summary>
    Private BeaconTicks As Short

Private Delegate Sub AddToData1(ByVal Shold As String, ByVal Ssubject As String, ByVal sDate As String, ByVal NameFile As String)
Private Delegate Sub InsertToData1(ByVal Sfrom As String, ByVal Ssubject As String, ByVal sDate As String, ByVal JbItemIndex As Integer)
Private Delegate Sub UpDateData1()
Private Delegate Sub UpDateMonitorTxt(ByVal RecordIn As String)
Private Delegate Sub UpDatePacketTextTxt(ByVal RecordIn As String)
Private Delegate Sub UpDateTermTxt(ByVal RecordIn As String)
Private Delegate Sub UpDateTermTxtJB(ByVal Msg As String)
Private Delegate Sub UpDateTermTxtMsg(ByVal Msg As String)

''' <summary>
''' Disconnects only an established link, and turns away a link that is still being set up.
''' </summary>
Private Sub DisconnectMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisconnectMenu.Click
    If AgwpePort1.IsOpen Then 'make sure we are open
        ' A non-empty path without the connected flag means a connect is still pending, because
        ' the connect handler stores the path before the link is up.
        If AgwConPath <> Nothing And AgwConnectedFlag = False Then
            MsgBox("You are trying to kill a connection in progress. Please use the Kill Link icon on the tool bar instead", MsgBoxStyle.Information)
            Exit Sub
        End If
        If AgwConnectedFlag = True Then
            ' The connect handler stores the full via string, so it is cut back to the destination
            ' here. For example "DEST,DIGI1" becomes "DEST", and AgwConPath itself is shortened.
            If InStr(AgwConPath, ",") <> 0 Then 'trim off the Via path
                AgwConPath = Mid(AgwConPath, 1, InStr(AgwConPath, ",") - 1)
            End If
            AgwpePort1.AX25Disconnect(Byte.Parse(MyAgwPortNum) - 1, MyCall, AgwConPath)
        Else
            MsgBox("Link state is disconnected", MsgBoxStyle.Information)
        End If
    Else
        MsgBox("The AGW Port is closed.", MsgBoxStyle.Information)
    End If
End Sub

''' <summary>
''' Opens the connect dialog only when idle. Every refusal and every completed request clears the
''' dialog's two combo boxes so that old entries are not shown next time.
''' </summary>
Private Sub ConnectMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectMenu.Click
    If AgwpePort1.IsOpen Then
        If AgwConnectInProgress = True Then
            MsgBox("There is a connect in progress to " & AgwConPath, MsgBoxStyle.Information)
            AgwConDisFrm.DirectComboTxt.Text = vbNullString
            AgwConDisFrm.ViaComboTxt.Text = vbNullString
            Exit Sub
        End If
        If AgwConnectedFlag = True Then
            MsgBox("Link State is Connected to " & AgwConPath, MsgBoxStyle.Information)
            AgwConDisFrm.DirectComboTxt.Text = vbNullString
            AgwConDisFrm.ViaComboTxt.Text = vbNullString
        Else
            ' The dialog is hidden, not disposed, when it closes, and Mono keeps its last result
            ' when it is shown again: cleared here, closing it with the window's X is no OK.
            AgwConDisFrm.DialogResult = DialogResult.None
            AgwConDisFrm.ShowDialog()
            If AgwConDisFrm.DialogResult = DialogResult.OK Then
                ' A direct entry takes precedence, and the via field is read only when the direct
                ' field is empty.
                If AgwConDisFrm.DirectComboTxt.Text <> vbNullString Then
                    AgwConPath = AgwConDisFrm.DirectComboTxt.Text
                    Try
                        AgwpePort1.AX25Connect(Byte.Parse(MyAgwPortNum) - 1, MyCall, AgwConPath)
                    Catch ex As Exception
                        MsgBox(ex.Message & vbNewLine & "You have to restart BelvaRo or unexpected results may happen.", MsgBoxStyle.Information)
                        AgwConPath = vbNullString
                        AgwConnectedFlag = False
                        AgwConnectInProgress = False
                        Exit Sub
                    End Try
                    ' Only the in-progress flag is set here, and the connected flag stays false at
                    ' this point.
                    AgwConnectInProgress = True
                    AgwConDisFrm.DirectComboTxt.Text = vbNullString
                    AgwConDisFrm.ViaComboTxt.Text = vbNullString
                Else
                    ' For "DEST,DIGI1,DIGI2", VPath is {DEST, DIGI1, DIGI2} and sParse is sized to
                    ' UBound 2 minus 1, giving {DIGI1, DIGI2}. EcomToCall is "DEST", the text
                    ' before the first comma.
                    AgwConPath = AgwConDisFrm.ViaComboTxt.Text
                    'we need to pass an array of paths and a seperate digi path
                    Dim EcomToCall As String
                    Dim VPath() As String
                    Dim sParse() As String
                    Dim sdelim() As Char = {","}
                    VPath = AgwConPath.Split(sdelim)
                    ReDim sParse(UBound(VPath) - 1)
                    Dim i As Int16
                    For i = 1 To UBound(VPath)
                        sParse(i - 1) = VPath(i)
                    Next
                    EcomToCall = Mid(AgwConPath, 1, InStr(AgwConPath, ",") - 1)
                    Try
                        AgwpePort1.AX25Connect(Byte.Parse(MyAgwPortNum) - 1, MyCall, EcomToCall, sParse)
                    Catch ex As Exception
                        MsgBox(ex.Message & vbNewLine & "You have to restart BelvaRo or unexpected results may happen.", MsgBoxStyle.Information)
                        AgwConPath = vbNullString
                        AgwConnectedFlag = False
                        AgwConnectInProgress = False
                        Exit Sub
                    End Try
                    AgwConnectInProgress = True
                    AgwConDisFrm.DirectComboTxt.Text = vbNullString
                    AgwConDisFrm.ViaComboTxt.Text = vbNullString
                End If
            End If
        End If
    Else
        MsgBox("The AGW Port is closed.", MsgBoxStyle.Information)
        AgwConDisFrm.DirectComboTxt.Text = vbNullString
        AgwConDisFrm.ViaComboTxt.Text = vbNullString
    End If
End Sub

''' <summary>
''' Asks the port for its heard-stations list, but only when there is no link and no pending
''' connect.
''' </summary>
Private Sub MheardMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MheardMenu.Click
    If AgwpePort1.IsOpen Then
        If AgwConnectedFlag = False And AgwConnectInProgress = False Then
            AgwpePort1.StationsHeard(Byte.Parse(MyAgwPortNum) - 1)
        Else
            MsgBox("The MH heard command is unavialable while you are connected" & vbNewLine & "or a connect is in progress", MsgBoxStyle.Information)
            Exit Sub
        End If
    Else
        MsgBox("The AGW Port is closed.", MsgBoxStyle.Information)
    End If
End Sub

Private Sub AgwBeaconTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AgwBeaconTimer.Tick
    ' The timer stays off while the handler runs, so a modal error box on a failed send cannot let
    ' further ticks re-enter and stack up more boxes.
    AgwBeaconTimer.Enabled = False
    Dim bText() As Byte
    ' BeaconTicks counts ticks, so with AGWBeaconTime 5 a beacon goes out on ticks 5, 10 and 15.
    ' The count advances even while the port is closed. A beacon time lowered below the count
    ' sends at the next tick.
    BeaconTicks += 1
    If BeaconTicks >= AGWBeaconTime Then
        BeaconTicks = 0
        ' ASCII encoding turns any non-ASCII characters in the beacon text into question marks.
        bText = System.Text.Encoding.ASCII.GetBytes(MyAgwBeacon & " <BelvaRo>")
        If AgwpePort1.IsOpen Then
            Try
                ' The beacon goes out as an unconnected frame from MyCall to "CQ".
                AgwpePort1.SendUnproto(Byte.Parse(MyAgwPortNum) - 1, MyCall, "CQ", bText)
            Catch ex As Exception
                MsgBox(ex.Message & vbNewLine & "You have to close BelvaRo or unexpected results may happen.", , "AGWPE connection lost")
            End Try
        End If
    End If
    AgwBeaconTimer.Enabled = True
End Sub
''' <summary>
''' Double-clicking the message list opens ReadFrm as a modal dialog.
''' </summary>
Private Sub Data1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Data1.DoubleClick
    ReadFrm.ShowDialog()
End Sub
End Class
