''' <summary>
''' Lets the user pick a file from the outbox directory, preview it, and send it line by line to
''' whichever of the TNC serial port and the AGW port is open (both, if both are). Each line is also
''' echoed to the terminal. Loading the form fills the list, selecting an item loads its preview,
''' and OK sends the file. The file is deleted only when the loop ends without the AGW "not
''' connected" error.
''' </summary>
Public Class OutBoxListFrm

    ''' <summary>
    ''' Set at load; makes the first send pass use "TEXT" in place of the line already read.
    ''' </summary>
    Dim OnlyOnce As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim FileNum As Short
        Dim EcomLine As String
        Dim OkPressed As Boolean = True
        Dim EcomToCall As String = Nothing
        Dim MyError As String = Nothing
        If BoatersMailFrm.SCScom1.IsOpen = False And Not BoatersMailFrm.AgwpePort1.IsOpen Then
            MsgBox("You first have to open the TNC Port or the AGW port.", MsgBoxStyle.Information)
            GoTo EndIt
        End If
        If FileLst.Items.Count = 0 Then
            MsgBox("You First have to create an E-Mail to send. Please create the E-Mail then click on File/Send E-Mail As Text File menu item to try again", MsgBoxStyle.Critical, "BelvaRo No E-mail To Send Error")
            GoTo EndIt
        End If
        If FileLst.SelectedIndex = -1 Then
            MsgBox("You first have to select an item in the file list box", MsgBoxStyle.Critical, "BelvaRo No File Selected Error")
            ' Only this exit keeps the form open so a file can be chosen; the other exits close
            ' it.
            OkPressed = False
            GoTo EndIt
        End If

        FileNum = FreeFile()
        FileOpen(FileNum, FileLst.Items(FileLst.SelectedIndex), OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
        ' On the first pass this line is replaced by "TEXT", so it is never sent.
        EcomLine = LineInput(FileNum)
        ' Only the text before the first comma is the destination, e.g. "A,B" gives "A".
        If InStr(AgwConPath, ",") = 0 Then
            EcomToCall = AgwConPath
        Else
            EcomToCall = Mid(AgwConPath, 1, InStr(AgwConPath, ",") - 1)
        End If
        Do Until EOF(FileNum) = True
            If OnlyOnce Then
                EcomLine = "TEXT"
                OnlyOnce = False
            Else
                EcomLine = LineInput(FileNum)
            End If

            BoatersMailFrm.TermTxt.AppendText(EcomLine + vbCrLf)
            EcomLine = EcomLine + Chr(13)
            If BoatersMailFrm.SCScom1.IsOpen Then
                BoatersMailFrm.SCScom1.Write(EcomLine)
            End If

            If BoatersMailFrm.AgwpePort1.IsOpen Then
                If AgwConnectedFlag Then
                    ' MyAgwPortNum is one-based text; "1" becomes port byte 0.
                    BoatersMailFrm.AgwpePort1.SendAX25Data(Byte.Parse(MyAgwPortNum) - 1, MyCall, EcomToCall, System.Text.Encoding.ASCII.GetBytes(EcomLine))
                Else

                    MsgBox("You first have to connect to another station.", MsgBoxStyle.Information)
                    MyError = "Error"

                    ' Jumps past the delete, so the file is closed but kept.
                    GoTo EndWhileLoop
                End If
            End If

        Loop


EndWhileLoop:
        FileClose(FileNum)
        If MyError = "Error" Then GoTo EndIt
        Kill(FileLst.Items(FileLst.SelectedIndex))
EndIt:
        If OkPressed Then Me.Dispose()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Dispose()
    End Sub

    Private Sub OutBoxListFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OnlyOnce = True
        Dim Files() As String
        Dim FilePath As String
        ' Fills the list with full paths, which OK later opens and deletes.
        Files = IO.Directory.GetFiles(DataDirPath + "\outbox\")
        For Each FilePath In Files
            FileLst.Items.Add(FilePath)
        Next
    End Sub


    Private Sub FileLst_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FileLst.SelectedIndexChanged
        ' A cleared selection gives -1, which has no item to load.
        If FileLst.SelectedIndex = -1 Then Exit Sub
        FileTxt.LoadFile(FileLst.Items(FileLst.SelectedIndex), RichTextBoxStreamType.PlainText)
    End Sub
End Class
