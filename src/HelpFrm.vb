''' <summary>
''' Shows the help text and lets the user print or close it. On load, HelpRichTxt is filled from the
''' rich text file at HelpPath. Print puts the box's plain text into the shared TextToPrint and then
''' calls Print on BoatersMailFrm's PrintDocument1. Cancel sets DialogResult to Cancel and disposes
''' the form.
''' </summary>
Public Class HelpFrm

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Dispose()
    End Sub

    Private Sub HelpFrm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HelpRichTxt.LoadFile(HelpPath, RichTextBoxStreamType.RichText)
    End Sub

    Private Sub PrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintCmd.Click
        TextToPrint = Nothing

        TextToPrint = HelpRichTxt.Text
        BoatersMailFrm.PrintDocument1.Print()
    End Sub

End Class
