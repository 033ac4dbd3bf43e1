' Small handlers that write text into the form's text boxes and rows into the Data1 grid, each
' changing exactly one control per call.
Imports System.Media
Imports Microsoft.Win32

Partial Public Class BoatersMailFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Has the standard event-handler signature, ignores sender and e, and just runs EmailSort.
    ''' </summary>
    Private Sub JBSortRad(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call EmailSort()
    End Sub


    Private Sub UpDateTermTxtHandler(ByVal RecordInHandler As String)
        TermTxt.AppendText(RecordInHandler)
    End Sub

    Private Sub UpDateTermTxtMsgHand(ByVal MsgHand As String)
        ' Wraps the message in line breaks, unlike UpDateTermTxtJBHand, which only adds a trailing
        ' one.
        TermTxt.AppendText(vbCrLf & MsgHand & vbCrLf)
    End Sub
    Private Sub UpDateTermTxtJBHand(ByVal MsgHand As String)
        TermTxt.AppendText(MsgHand & vbCrLf)
    End Sub
    Private Sub UpDateData1Hand()
        Data1.Rows.Clear()
    End Sub


    Private Sub InsertToData1Hand(ByVal Sfrom As String, ByVal Ssubject As String, ByVal sDate As String, ByVal JbItemIndex As Integer)

        ' All three fields go into one cell separated by four spaces, e.g. "a    b    c", placed
        ' at row JbItemIndex.
        Data1.Rows.Insert(JbItemIndex,
                        New Object() {Sfrom & "    " & Ssubject & "    " & sDate})
    End Sub
    Private Sub UpDatePacketTextTxtHandler(ByVal RecordInHandler As String)
        ' Once the text exceeds 2,000,000,000 characters it is cleared, so the new record starts
        ' an empty box.
        If Len(PacketTextTxt.Text) > 2000000000 Then
            PacketTextTxt.Text = ""
        End If
        PacketTextTxt.AppendText(RecordInHandler)

    End Sub

    Private Sub UpDateMonitorTxtHandler(ByVal RecordInHandler As String)
        If Len(MonitorTxt.Text) > 2000000000 Then
            MonitorTxt.Text = ""
        End If
        MonitorTxt.AppendText(RecordInHandler)

    End Sub

    Private Sub AddToData1Hand(ByVal Shold As String, ByVal Ssubject As String, ByVal sDate As String, ByVal NameFile As String)
        With Data1
            ' Adds one row whose four cells take the values in parameter order.
            .Rows.Add(New Object() {Shold, Ssubject, sDate, NameFile})
        End With
    End Sub

End Class
