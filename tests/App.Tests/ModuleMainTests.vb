Imports Xunit
Imports drareno

Public Class ModuleMainTests
    ' Results exist once the result table holds a row: the checks before grouping and renumbering rest on it.
    <Fact>
    Public Sub IsnullResultTableSeesAResultRow()
        Dim file = NewMeet()
        Assert.True(ModuleMain.isnull_Result_table())
        Exec(file, "insert into result (AUNumber, itemname, GroupName) values (?, ?, ?)", "0101", "100米", "甲组")
        Assert.False(ModuleMain.isnull_Result_table())
    End Sub

    ' The result format of an event is read per group, or by name alone when the name holds "#group#".
    <Fact>
    Public Sub GetItemCJGSReadsTheEventsFormat()
        Dim file = NewMeet()
        Exec(file, "insert into item (Name, groups, free) values (?, ?, ?)", "100米", "甲组", "秒")
        Exec(file, "insert into item (Name, groups, free) values (?, ?, ?)", "跳远#乙组#", "", "米")
        Assert.Equal("秒", ModuleMain.Get_ItemCJGS("100米", "甲组"))
        Assert.Equal("米", ModuleMain.Get_ItemCJGS("跳远#乙组#", "乙组"))
        Assert.Equal("", ModuleMain.Get_ItemCJGS("100米", "乙组"))
    End Sub

    ' Grade points for a result between two standards (5 m: 90, 6 m: 100) are interpolated: 5.5 m gives 95.
    <Fact>
    Public Sub GreadNumInterpolatesBetweenStandards()
        Assert.Equal("95.00", ModuleMain.GreadNum(5.5, "6#5", "100#90", "", "", False, ""))
    End Sub

    ' Automatic backup on opening a meet: a copy named after the meet file goes to the backup folder
    ' (none set: the user's application data folder).
    <Fact>
    Public Sub BackFCopiesTheOpenMeet()
        Dim file = NewMeet()
        Dim folder = Windows.Forms.Application.LocalUserAppDataPath
        Answering(DialogResult.OK, Sub() ModuleMain.Back_F(file))
        Dim copies = IO.Directory.GetFiles(folder, IO.Path.GetFileName(file) & "*.back")
        Assert.Single(copies)
        IO.File.Delete(copies(0))
    End Sub
End Class

Public Class RoundOrderTests
    ' The next round of an event follows the rounds' numeric order (cint(sc) in the SQL), not their text order.
    <Fact>
    Public Sub WillscGivesTheNextRoundInNumericOrder()
        Dim file = NewMeet()
        Exec(file, "insert into exam (itemname, groups, itemtype, sc) values (?, ?, ?, ?)", "100米", "甲组", "决赛", "10")
        Exec(file, "insert into exam (itemname, groups, itemtype, sc) values (?, ?, ?, ?)", "100米", "甲组", "预赛", "1")
        Exec(file, "insert into exam (itemname, groups, itemtype, sc) values (?, ?, ?, ?)", "100米", "甲组", "复赛", "2")
        Assert.Equal("复赛", ModuleMain.willsc("100米", "甲组", "预赛"))
        Assert.Equal("决赛", ModuleMain.willsc("100米", "甲组", "复赛"))
        Assert.Equal("", ModuleMain.willsc("100米", "甲组", "决赛"))
    End Sub
End Class
