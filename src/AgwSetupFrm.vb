''' <summary>
''' Edits the AGW connection and beacon settings held in module-level variables. Load copies them
''' into the controls, OK validates the three connection fields and copies all values back before
''' closing, and Cancel closes without copying, so those variables change only on a valid OK.
''' </summary>
Public Class AgwSetupFrm


    Private Sub CancelCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelCmd.Click
        Me.Dispose()
    End Sub

    Private Sub OkCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkCmd.Click
        Dim ErrMsg As String = ""
        Dim PortNum As Byte
        'make sure all fields have an input
        If AgwIpAddTxt.Text = "" Then ErrMsg = "The AGW IP Address field is blank. Please fill it in."
        If AgwIpPortTxt.Text = "" Then ErrMsg = "The AGW IP Port field is blank. PLease fill it in."
        ' Each failing check overwrites ErrMsg, so only the last failure is reported; with every
        ' field blank, the user sees the radio port message.
        If AgwPortNumTxt.Text = "" Then ErrMsg = "The AGW Radio Port field is blank. Please fill it in."
        'make sure AGW Port number is 1 to 15; a blank field keeps its own message
        If AgwPortNumTxt.Text <> "" AndAlso (Not Byte.TryParse(AgwPortNumTxt.Text, PortNum) OrElse PortNum < 1 OrElse PortNum > 15) Then ErrMsg = "Your AGW Radio Port number is less than 1 or greater than 15. Please correct this error."
        'check for an errMsg
        If ErrMsg <> "" Then
            ' Returning here leaves the form open so the user can correct the field.
            MsgBox(ErrMsg, MsgBoxStyle.Information, "BelvaRo AGW Setup Form Error")
            Exit Sub
        End If
        'copy screen info to  module variables
        MyAgwIpAdd = AgwIpAddTxt.Text
        MyAgwIpPort = AgwIpPortTxt.Text
        MyAgwPortNum = AgwPortNumTxt.Text
        MyAgwBeacon = BeaconTxt.Text
        AGWBeaconTime = AgwBtime.Value
        Me.Dispose()
    End Sub

    Private Sub AgwSetupFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AgwIpAddTxt.Text = MyAgwIpAdd
        AgwIpPortTxt.Text = MyAgwIpPort
        AgwPortNumTxt.Text = MyAgwPortNum
        BeaconTxt.Text = MyAgwBeacon
        AgwBtime.Value = AGWBeaconTime
    End Sub


End Class
