Public Class OrintationFrm


    ''' <summary>
    ''' Applies the chosen orientation and zero margins to DocumentFrm's print document, then shows
    ''' that form modally. This dialog is disposed once DocumentFrm closes.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If LandScapeChk.Checked Then
            DocumentFrm.PrintDocument1.DefaultPageSettings.Landscape = True
            DocumentFrm.Width = 850
            DocumentFrm.Height = 650

        Else
            DocumentFrm.PrintDocument1.DefaultPageSettings.Landscape = False
            DocumentFrm.Width = 850
            DocumentFrm.Height = 700
        End If
        DocumentFrm.PrintDocument1.DefaultPageSettings.Margins.Top = 0
        DocumentFrm.PrintDocument1.DefaultPageSettings.Margins.Left = 0
        DocumentFrm.PrintDocument1.DefaultPageSettings.Margins.Bottom = 0
        DocumentFrm.PrintDocument1.DefaultPageSettings.Margins.Right = 0
        ' Set after Landscape and the margins, so the bounds follow the chosen orientation; with no
        ' margins they are the printable part of the page. They are in hundredths of an inch and are
        ' used directly as pixels.
        DocumentFrm.Panel1.Width = DocumentFrm.PrintDocument1.DefaultPageSettings.Bounds.Width
        DocumentFrm.Panel1.Height = DocumentFrm.PrintDocument1.DefaultPageSettings.Bounds.Height



        DocumentFrm.ShowDialog()
        Me.Dispose()
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' The two boxes act as a pair with exactly one checked. Clicking the checked box again leaves
    ''' neither checked, so the other one is rechecked.
    ''' </summary>
    Private Sub PortraitChk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PortraitChk.Click
        If PortraitChk.Checked = True Then
            LandScapeChk.Checked = False
        Else
            LandScapeChk.Checked = True
        End If


    End Sub

    Private Sub LandScapeChk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LandScapeChk.Click
        If LandScapeChk.Checked = True Then
            PortraitChk.Checked = False
        Else
            PortraitChk.Checked = True
        End If

    End Sub
End Class
