' Checks that showing the main window loads the settings written by WriteSettings into Boaters and
' lists each inbox mail as one grid row.
Imports BelvaRo

Public Class StartTests
    <Fact>
    Public Sub StartReadsSettingsAndListsInbox()
        ResetData()
        WriteSettings("DIRECT")
        WriteLines(DataFile("inbox", "1.bmf"), "SP ", "BelvaRo", "From: ka6abc@w0bbs.#nca", "Date: Wed, 05 Mar 2003 15:22:11", "To: N0CALL", "Subject: Hello", "", "Body")
        Dim Main = StartMain()
        Assert.Equal(7S, Boaters.JbFileName)
        Assert.Equal("N0CALL", Boaters.MyCall)
        Assert.Equal("N0BBS", Boaters.MyBBS)
        Assert.Equal("DIRECT", Boaters.BbsTypeConnect)
        Assert.Equal(1, Main.Data1.Rows.Count)
        ' The Date line "Wed, 05 Mar 2003 15:22:11" appears as 2003/03/05_15:22:11, and the last
        ' cell is 1, the number from the file name 1.bmf.
        Assert.Equal({"ka6abc@w0bbs.#nca", "Hello", "2003/03/05_15:22:11", "1"}, Main.Data1.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(C) CStr(C.Value)))
    End Sub
End Class
