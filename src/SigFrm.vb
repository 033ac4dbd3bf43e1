''' <summary>
''' Shows the shared Signature in a text box for editing; Save stores the text in Signature and in
''' signature.txt under DataDirPath, while Cancel closes the form and leaves both unchanged.
''' </summary>
Public Class SigFrm

  Private Sub CanCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CanCmd.Click
    Dispose()
  End Sub

  Private Sub SigFrm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
    SigTxt.Text = Signature
  End Sub

  Private Sub SaveCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SaveCmd.Click
    Dim OutFile As Short

    ' Empty text is refused, so Save never blanks the stored signature.
    If SigTxt.Text = "" Then
      MsgBox("You first have to add a Signature in the Signature Line(s) Text Box.", MsgBoxStyle.Information, "BelvaRo Signature Error")
      Exit Sub
    End If
    OutFile = FreeFile()
    ' OpenMode.Output replaces whatever the file held before.
    FileOpen(OutFile, DataDirPath & "\" & "signature.txt", OpenMode.Output)
    Signature = SigTxt.Text

    PrintLine(OutFile, Signature)
    FileClose(OutFile)
    Dispose()

  End Sub
End Class
