''' <summary>
''' Searches the rows of BoatersMailFrm.Data1 for typed text and opens a chosen match. OkCmd_Click
''' fills SearchResultsLst with matching rows and EmailIndexLst, at the same positions, with each
''' row's index. Double-clicking a result reads that index to select the row in Data1, then shows
''' ReadFrm.
''' </summary>
Public Class SearchFrm
    Private Sub CanCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CanCmd.Click
        Dispose()
    End Sub

   Private Sub OkCmd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OkCmd.Click
        Dim SearchData As String
        Dim I As Short
        If Len(SearchTxt.Text) = 0 Then Exit Sub

        SearchResultsLst.Items.Clear()
        EmailIndexLst.Items.Clear()

        For I = 0 To BoatersMailFrm.Data1.Rows.Count - 1
            SearchData = BoatersMailFrm.Data1.Rows(I).Cells(0).Value
            SearchData = SearchData & Space(5) & BoatersMailFrm.Data1.Rows(I).Cells(1).Value
            SearchData = SearchData & Space(5) & BoatersMailFrm.Data1.Rows(I).Cells(2).Value
            ' The match is case-insensitive across the first three cells. InStr returns 0 when the
            ' text is absent, which counts as False.
            If InStr(UCase$(SearchData), UCase$(SearchTxt.Text)) Then
                SearchResultsLst.Items.Add(SearchData)
                EmailIndexLst.Items.Add(Trim$(Str$(I)))
            End If
        Next I

    End Sub


    Private Sub SearchResultsLst_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SearchResultsLst.DoubleClick
        Dim I As Short
        If SearchResultsLst.SelectedIndex < 0 Then Exit Sub
        ' Deselects the first selected row each pass, emptying the selection before one row is
        ' chosen.
        For I = 0 To BoatersMailFrm.Data1.SelectedRows.Count - 1
            BoatersMailFrm.Data1.SelectedRows(0).Selected = False
        Next I
        BoatersMailFrm.Data1.Rows(CInt(Val(EmailIndexLst.Items(SearchResultsLst.SelectedIndex)))).Selected = True
        ReadFrm.ShowDialog()
    End Sub
End Class
