''' <summary>
''' Tells the connected station to start sending a text file that ends with /EX. Load does nothing
''' but show a message when both SCScom1 and AgwpePort1 are closed. Otherwise the prompt is written
''' to SCScom1 if that port is open. It is also sent over AgwpePort1, as ASCII AX.25 data, only
''' while AgwConnectedFlag is set. That send uses the part of AgwConPath before its first comma, so
''' "A,B" gives "A", and the port number MyAgwPortNum minus one. Activated disposes the form, so the
''' form closes as soon as it is shown.
''' </summary>
Public Class JbFlashFrm

    Private Sub JbFlashFrm_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dispose()
    End Sub

    Private Sub JbFlashFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strText As String
        Dim strAgwCallPath As String = Nothing
        'Check AgwPe Port Status once
        If BoatersMailFrm.SCScom1.IsOpen = False And Not BoatersMailFrm.AgwpePort1.IsOpen = True Then
            MsgBox("The TNC port and the AGWPE port are both closed. You have to open either port first.", MsgBoxStyle.Information)
            Exit Sub
        End If

        strText = "Ok Send Text File Now. Do not send anything else. End message with /EX" & vbCr
        If InStr(AgwConPath, ",") = 0 Then
            strAgwCallPath = AgwConPath
        Else
            strAgwCallPath = Mid(AgwConPath, 1, InStr(AgwConPath, ",") - 1)
        End If
        If BoatersMailFrm.SCScom1.IsOpen = True Then
            BoatersMailFrm.SCScom1.Write(strText)
        End If
        Select Case BoatersMailFrm.AgwpePort1.IsOpen
            Case True
                If AgwConnectedFlag = True Then
                    BoatersMailFrm.AgwpePort1.SendAX25Data(CByte(Byte.Parse(MyAgwPortNum) - 1), MyCall, strAgwCallPath, System.Text.Encoding.ASCII.GetBytes(strText))
                Else
                    MsgBox("You first have to connect to another station.", MsgBoxStyle.Information)
                End If
        End Select
    End Sub

End Class
