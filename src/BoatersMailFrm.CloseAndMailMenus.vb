Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports System.IO.Ports 'this enables you to use SerialPort throughout the form.
Imports System.Text 'this enables you to use stringbuilder.
Partial Public Class BoatersMailFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes the ports, disposes the other windows, renumbers the mail in each mailbox folder and
    ''' saves the settings to BelvaRo.ini.
    ''' </summary>
    Private Sub BoatersMailFrm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Dim Temp As String
        Dim Search As String

        'Close the COM port
        If SCScom1.IsOpen = True Then
            SCScom1.Close()
            SCScom1.Dispose()
        End If

        'if no error then Unregister the Callsigns
        If AgwpePort1.IsOpen = True Then
            ' A failure here is only reported, so the rest of the shutdown still runs.
            Try
                AgwpePort1.UnRegisterCallSign(MyCall)
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & "You can ignore this error since you are closing BelvaRo.", MsgBoxStyle.Information)
            End Try
        End If

        'close the TCP port
        AgwpePort1.Close()

        AddAddFrm.Dispose()
        AddBookFrm.Dispose()
        CreateMailAddFrm.Dispose()
        CreateMailFrm.Dispose()
        AgwConDisFrm.Dispose()
        EdFwdRepFrm.Dispose()
        EditAddFrm.Dispose()
        ImportHelpFrm.Dispose()
        SetupFrm.Dispose()
        ReadFrm.Dispose()
        SigFrm.Dispose()
        SearchFrm.Dispose()
        MacroFrm.Dispose()

        'Reset JbFileName.
        JbFileName = 0

        ' Dir returns only the file name, so each Rename rebuilds the full path. If the folder has
        ' no .bmf files, both passes are skipped.
        Temp = Dir(DataDirPath & "\inbox\*.bmf")
        If Not Temp = "" Then
            ' Keeps the name up to the first dot, so "12.bmf" gives "12".
            Search = Mid(Temp, 1, InStr(Temp, ".") - 1)
            Rename(DataDirPath & "\inbox\" & Temp, DataDirPath & "\inbox\" & Search & ".txt")
            ' Dir() with no argument continues the same listing and returns "" once it is used up.
            Do Until Temp = ""
                Temp = Dir()
                If Not Temp = "" Then
                    Search = Mid(Temp, 1, InStr(Temp, ".") - 1)
                    Rename(DataDirPath & "\inbox\" & Temp, DataDirPath & "\inbox\" & Search & ".txt")
                End If
            Loop
            ' The first pass moves every .bmf to .txt, so a new number such as 1.bmf cannot
            ' collide with an old file that still has that name. Each pass also lists a different
            ' extension from the one it writes, so a renamed file is never listed again. Any .txt
            ' file already in the folder is numbered with the mail.
            ' Numbers follow the old numbers, not the Dir listing order, so the mail keeps its
            ' order.
            For Each Temp In IO.Directory.GetFiles(DataDirPath & "\inbox\", "*.txt").OrderBy(Function(OldName) Val(IO.Path.GetFileName(OldName)))
                JbFileName += 1
                Rename(Temp, DataDirPath & "\inbox\" & Trim(Str(JbFileName)) & ".bmf")
            Next
        End If
        ' JbFileName is not reset between folders, so numbers stay unique across all four. If
        ' inbox holds 3 files, they become 1 to 3, and 2 outbox files become 4 and 5.
        Temp = Dir(DataDirPath & "\outbox\*.bmf")
        If Not Temp = "" Then
            Search = Mid(Temp, 1, InStr(Temp, ".") - 1)
            Rename(DataDirPath & "\outbox\" & Temp, DataDirPath & "\outbox\" & Search & ".txt")
            Do Until Temp = ""
                Temp = Dir()
                If Not Temp = "" Then
                    Search = Mid(Temp, 1, InStr(Temp, ".") - 1)
                    Rename(DataDirPath & "\outbox\" & Temp, DataDirPath & "\outbox\" & Search & ".txt")
                End If
            Loop
            For Each Temp In IO.Directory.GetFiles(DataDirPath & "\outbox\", "*.txt").OrderBy(Function(OldName) Val(IO.Path.GetFileName(OldName)))
                JbFileName += 1
                Rename(Temp, DataDirPath & "\outbox\" & Trim(Str(JbFileName)) & ".bmf")
            Next
        End If
        Temp = Dir(DataDirPath & "\sent\*.bmf")
        If Not Temp = "" Then
            Search = Mid(Temp, 1, InStr(Temp, ".") - 1)
            Rename(DataDirPath & "\sent\" & Temp, DataDirPath & "\sent\" & Search & ".txt")
            Do Until Temp = ""
                Temp = Dir()
                If Not Temp = "" Then
                    Search = Mid(Temp, 1, InStr(Temp, ".") - 1)
                    Rename(DataDirPath & "\sent\" & Temp, DataDirPath & "\sent\" & Search & ".txt")
                End If
            Loop
            For Each Temp In IO.Directory.GetFiles(DataDirPath & "\sent\", "*.txt").OrderBy(Function(OldName) Val(IO.Path.GetFileName(OldName)))
                JbFileName += 1
                Rename(Temp, DataDirPath & "\sent\" & Trim(Str(JbFileName)) & ".bmf")
            Next
        End If
        Temp = Dir(DataDirPath & "\trash\*.bmf")
        If Not Temp = "" Then
            Search = Mid(Temp, 1, InStr(Temp, ".") - 1)
            Rename(DataDirPath & "\trash\" & Temp, DataDirPath & "\trash\" & Search & ".txt")
            Do Until Temp = ""
                Temp = Dir()
                If Not Temp = "" Then
                    Search = Mid(Temp, 1, InStr(Temp, ".") - 1)
                    Rename(DataDirPath & "\trash\" & Temp, DataDirPath & "\trash\" & Search & ".txt")
                End If
            Loop
            For Each Temp In IO.Directory.GetFiles(DataDirPath & "\trash\", "*.txt").OrderBy(Function(OldName) Val(IO.Path.GetFileName(OldName)))
                JbFileName += 1
                Rename(Temp, DataDirPath & "\trash\" & Trim(Str(JbFileName)) & ".bmf")
            Next
        End If

        If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\BelvaRo.ini") Then
            ' Settings are saved only when BelvaRo.ini already exists.
            WriteIni()
        End If
    End Sub
#Region "Menus"
    Public Sub ForwardMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ForwardMenu.Click
        'The below code detects what row is selected in belvaro main form
        Dim Index As Integer
        Dim X As Short
        ' If several rows are selected, the lowest-indexed one is kept.
        If Data1.SelectedRows.Count > 0 Then
            'find row
            For X = 0 To Data1.Rows.Count - 1
                If Data1.Rows(X).Selected Then
                    Index = X
                    Exit For
                End If
            Next
            ' Clearing all rows and then selecting the found one leaves exactly one row selected
            ' when the dialog opens.
            For X = 0 To Data1.Rows.Count - 1
                Data1.Rows(X).Selected = False
            Next
            'select the row.
            Data1.Rows(Index).Selected = True
            ' The caption is set before the dialog is shown. The same dialog serves both Forward
            ' and Reply.
            EdCaptionTxt = "BelvaRo Forward Mail"
            EdFwdRepFrm.ShowDialog()
        Else
            MsgBox("You first have to select an item using the left mouse button.", MsgBoxStyle.Information, "BelvaRo")
        End If
    End Sub

    ''' <summary>
    ''' This only warns when no row is selected and opens nothing.
    ''' </summary>
    Private Sub ReadMenu_Click()
        Dim Index As Integer
        Index = Data1.Rows.GetRowCount(DataGridViewElementStates.Selected)
        If Index = 0 Then
            MsgBox("You first have to select an item using the left mouse button.", MsgBoxStyle.Information, "BelvaRo")
        End If
    End Sub

    Public Sub NewMailMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NewMailMenu.Click
        CreateMailFrm.ShowDialog()
    End Sub

    Public Sub ReplyMenu_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles ReplyMenu.Click
        'The below code detects what row is selected in belvaro main form
        Dim Index As Integer
        Dim X As Short

        If Data1.SelectedRows.Count > 0 Then
            'find row
            For X = 0 To Data1.Rows.Count - 1
                If Data1.Rows(X).Selected Then
                    Index = X
                    Exit For
                End If
            Next
            For X = 0 To Data1.Rows.Count - 1
                Data1.Rows(X).Selected = False
            Next
            'select the row.
            Data1.Rows(Index).Selected = True
            EdCaptionTxt = "BelvaRo Reply Mail"
            EdFwdRepFrm.ShowDialog()
        Else
            MsgBox("You first have to select an item using the left mouse button.", MsgBoxStyle.Information, "BelvaRo")
        End If
    End Sub

#End Region

End Class
