Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports Xunit
Imports drareno

' The forms that the program opens and that no file held, each driven through its own
' controls on a meet file made from the schema.
Public Class MissingFormsTests


    ' Heat draw: every athlete of the event gets exactly one heat and one lane; lanes are unique
    ' within a heat and within the event's lane count; heats are filled evenly.
    <Fact>
    Public Sub HeatDrawPutsEveryAthleteInOneHeatAndLane()
        Dim file = NewMeet()
        For i = 1 To 11
            Exec(file, "insert into items (itemtype, itemname, itemsequence, itemtext) values (?, ?, ?, ?)", "甲组", "100米", "预赛", CStr(i))
        Next
        Exec(file, "insert into items (itemtype, itemname, itemsequence, itemtext) values (?, ?, ?, ?)", "甲组", "跳远", "预赛", "1")
        Exec(file, "insert into itemnames (itemgroup, itemname, sportpd) values (?, ?, ?)", "甲组", "100米", "4")
        Using f As New SetItemGroup
            f.Show()
            f.ComboBoxItem.Text = "100米"
            Assert.Equal(4D, f.NumericUpDownLanes.Value)
            Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
        End Using
        Assert.False(ModuleMain.errproess)
        Dim drawn = Rows(file, "select itemplay, itemplaytouid from items where itemname = ?", "100米").Cast(Of DataRow)().ToList()
        Assert.Equal(11, drawn.Count)
        Assert.All(drawn, Sub(r) Assert.StartsWith("3A0", CStr(r(0))))
        Assert.All(drawn, Sub(r) Assert.InRange(CInt(r(1)), 1, 4))
        Dim heats = drawn.GroupBy(Function(r) CStr(r(0))).ToList()
        Assert.Equal({3, 4, 4}, heats.Select(Function(h) h.Count()).OrderBy(Function(n) n).ToArray())
        Assert.All(heats, Sub(h) Assert.Equal(h.Count(), h.Select(Function(r) CStr(r(1))).Distinct().Count()))
        Assert.True(IsDBNull(Rows(file, "select itemplay from items where itemname = ?", "跳远")(0)(0)))
    End Sub

    ' Meet parameters: OK writes row 0 of sportifo (the columns the open routine reads by position);
    ' the lane count is taken at once, the name only when registered.
    <Fact>
    Public Sub MeetParametersAreSaved()
        Dim file = NewMeet()
        ModuleMain.NT888 = False : ModuleMain.RegUnit = "未注册用户" : ModuleMain.RegUsername = "未注册" : ModuleMain.RegUserCode = "NO Code"
        ModuleMain.Sportifo = "旧名称"
        Using f As New SetItemAL
            f.Show()
            f.TextBoxName.Text = "春季田径运动会"
            f.NumericUpDownPD.Value = 6
            f.CheckBoxPass.Checked = True
            f.TextBoxPass.Text = "abc"
            f.TextBoxPass2.Text = "abd"
            Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
            Assert.Equal(0, Rows(file, "select * from sportifo").Count)
            f.TextBoxPass2.Text = "abc"
            f.OK_Button.PerformClick()
        End Using
        Dim r = Rows(file, "SELECT Sportifo,flock,Password,SportType,sportcd,sportpd,sportwd,SportJFFS from sportifo")
        Assert.Equal(1, r.Count)
        Assert.Equal("春季田径运动会", r(0)(0))
        Assert.Equal("abc", r(0)(2))
        Assert.Equal("6", r(0)(5))
        Assert.Equal("6", ModuleMain.SportPD)
        Assert.Equal("旧名称", ModuleMain.Sportifo)
        Using f As New SetItemAL
            f.Show()
            Assert.Equal("春季田径运动会", f.TextBoxName.Text)
            f.CheckBoxPass.Checked = False
            f.OK_Button.PerformClick()
        End Using
        r = Rows(file, "SELECT Sportifo,flock,Password from sportifo")
        Assert.Equal(1, r.Count)
        Assert.True(IsDBNull(r(0)(2)))
    End Sub

    ' Entry export: one group's entries go to an .xls file in the columns that the athlete-event import reads;
    ' imported into another meet, they come back as they were.
    <Fact>
    Public Sub EntriesAreExportedToExcel()
        Dim file = NewMeet()
        Exec(file, "insert into player values (?, ?, ?, ?, ?, ?, ?, ?)", "张三", "男", "一中", "甲组", "ID1", "*100米*跳远", "个人", "田赛")
        Exec(file, "insert into player (姓名, 性别, 单位名称, 组名, 项目) values (?, ?, ?, ?, ?)", "李四", "女", "二中", "乙组", "跳远")
        Dim xls = Path.ChangeExtension(file, ".xls")
        Using f As New ItemToexcel
            f.Show()
            f.ComboBoxGroup.Text = "甲组"
            f.TextBoxFile.Text = xls
            Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
        End Using
        Dim other = NewMeet()
        Using f As New ExcelToItem
            f.Show()
            f.TabControl1.SelectedTab = f.TabPage3
            ImportExportTests.Opening(xls, Sub() f.Button9.PerformClick())
        End Using
        Assert.Equal(Rows(file, "select * from player where 组名 = ?", "甲组")(0).ItemArray, Rows(other, "select * from player").Cast(Of DataRow).Single().ItemArray)
    End Sub

    ' Adding a group: the dialog lists zx's columns and OK inserts the typed row.
    <Fact>
    Public Sub GroupDialogAddsAZxRow()
        Dim file = NewMeet()
        Using f As New DialigFZGL
            f.Show()
            f.TableLayoutPanelFields.Controls("组名").Text = "少年组"
            f.OK_Button.PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
        End Using
        Assert.Equal("少年组", Rows(file, "select 组名 from zx")(0)(0))
    End Sub

    ' Grade scale: a new grade is checked (numeric bounds) and added to PESCOREGRAD in sports.mdb beside
    ' the program.
    <Fact>
    Public Sub GradeIsAddedToTheScale()
        Dim db = Shipped("sports.mdb")
        Try
            Using f As New Dialog_ADD_GRADE
                f.Show()
                f.ComboBoxItem.Text = "跳远"
                f.TextBoxGrade.Text = "优秀"
                f.TextBoxStart.Text = "五"
                f.TextBoxEnd.Text = "6.5"
                Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
                Assert.Equal(0, Rows(db, "select * from PESCOREGRAD").Count)
                f.TextBoxStart.Text = "5.8"
                f.OK_Button.PerformClick()
            End Using
            Dim r = Rows(db, "select 体育项目, 性别, 评分等级, 评分起点, 起点比较 from PESCOREGRAD")(0)
            Assert.Equal({"跳远", "男", "优秀", "5.8", ">="}, r.ItemArray.Select(Function(v) Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)).ToArray())
        Finally
            IO.File.Delete(db)
        End Try
    End Sub

    ' Entries per unit of an event: OK stores the number in item.aunum.
    <Fact>
    Public Sub EntriesPerUnitAreStored()
        Dim file = NewMeet()
        Exec(file, "insert into item (name, groups, aunum) values (?, ?, ?)", "100米", "甲组", "2")
        Exec(file, "insert into item (name, groups, aunum) values (?, ?, ?)", "跳远", "甲组", "2")
        Using f As New Item_AuNum_set
            f.Show()
            f.ComboBoxItem.Text = "跳远"
            Assert.Equal(2D, f.NumericUpDown1.Value)
            f.NumericUpDown1.Value = 3
            f.OK_Button.PerformClick()
        End Using
        Assert.Equal("3", Rows(file, "select aunum from item where name = ?", "跳远")(0)(0))
        Assert.Equal("2", Rows(file, "select aunum from item where name = ?", "100米")(0)(0))
    End Sub

    ' Event count of the time-cost list: OK stores the chosen event's I_num.
    <Fact>
    Public Sub EventNumberIsStored()
        Dim file = NewMeet()
        Exec(file, "insert into T_Item (G_name, I_name, I_num) values (?, ?, ?)", "甲组", "100米", "1")
        Using f As New PEdititem_Dialog
            f.ComboBoxGroup.Text = "甲组"
            f.ComboBoxItem.Text = "100米"
            f.Show()
            Assert.Equal(1D, f.NumericUpDownNum.Value)
            f.NumericUpDownNum.Value = 5
            f.OK_Button.PerformClick()
        End Using
        Assert.Equal("5", Rows(file, "select I_num from T_Item")(0)(0))
    End Sub

    ' Athlete photo: OK saves the chosen picture as a JPEG beside the meet file; none chosen, nothing saved.
    <Fact>
    Public Sub PhotoIsSavedBesideTheMeet()
        Dim file = NewMeet()
        Using f As New Photo With {.namecode = "张三", .sexcode = "男", .groupcade = "甲组", .unitcode = "一中"}
            f.Show()
            Answering(DialogResult.OK, Sub() f.OK_Button.PerformClick())
            Assert.False(IO.File.Exists(f.PhotoFile()))
            GetType(Photo).GetField("NewImage", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, New Bitmap(8, 8))
            f.OK_Button.PerformClick()
            Assert.Equal(Path.ChangeExtension(file, Nothing) & "-甲组-一中-男-张三.jpg", f.PhotoFile())
            Using img = Image.FromFile(f.PhotoFile())
                Assert.Equal(Imaging.ImageFormat.Jpeg, img.RawFormat)
            End Using
        End Using
    End Sub
End Class
