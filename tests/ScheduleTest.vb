Imports System.IO
Imports AsLinkMemo

Public Class ScheduleTest
    Inherits ProgramTest

    ''' <summary>
    ''' Lists the titles of the launcher rows whose column 8 reads as False. CBool turns an empty
    ''' cell into False, so rows with no value there also count as unchecked.
    ''' </summary>
    Private Shared Function Unchecked(f As A_メイン) As String()
        Return f.FDGV_Link.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not CBool(r.Cells(8).Value)).Select(Function(r) CStr(r.Cells(1).Value)).ToArray()
    End Function

    ''' <summary>Links of every schedule kind, checked at the last run; the INI's write time is that run</summary>
    Private Sub WriteSchedules(lastRun As Date)
        Dim today = Date.Today
        WriteSetting("AsLinkMemo.ini", "[FormSet]", "LinkSchedule=True")
        ' Dates are set relative to today so the cases hold on any run date. Yesterday and 50 days
        ' ago fall on either side of a last run 40 days back, and tomorrow is still ahead. The
        ' weekday and day-of-month choices point at today, with the day choice zero-based
        ' (today.Day - 1).
        WriteSetting("AsLinkMemoL.dat", "G",
                     LinkRow("G", "none", "/tmp"),
                     LinkRow("G", "date due", "/tmp", schedule:=1, day:=Format(today.AddDays(-1), "yyyy/MM/dd")),
                     LinkRow("G", "date before", "/tmp", schedule:=1, day:=Format(today.AddDays(-50), "yyyy/MM/dd")),
                     LinkRow("G", "date to come", "/tmp", schedule:=1, day:=Format(today.AddDays(1), "yyyy/MM/dd")),
                     LinkRow("G", "weekday", "/tmp", schedule:=2, choice:=today.DayOfWeek),
                     LinkRow("G", "day of month", "/tmp", schedule:=3, choice:=today.Day - 1),
                     LinkRow("G", "31st", "/tmp", schedule:=3, choice:=30),
                     LinkRow("G", "5 15 25", "/tmp", schedule:=4, choice:=0),
                     LinkRow("G", "1 16", "/tmp", schedule:=4, choice:=1))
        ' This must come after both writes, because writing the INI moves its write time to now.
        File.SetLastWriteTime(SettingFile("AsLinkMemo.ini"), lastRun)
    End Sub

    <Fact>
    Public Sub ADueScheduleLoadsUncheckedAndAClickChecksIt()
        WriteSetting("AsLinkMemo.ini", "[FormSet]", "LinkSchedule=True")
        ' The link is due today and the last run was three days back, so only "due" should load
        ' unchecked.
        WriteSetting("AsLinkMemoL.dat", "G", LinkRow("G", "ok", "/tmp"), LinkRow("G", "due", "/tmp", schedule:=1, day:=Format(Date.Today, "yyyy/MM/dd")))
        File.SetLastWriteTime(SettingFile("AsLinkMemo.ini"), Date.Today.AddDays(-3))
        Dim f = StartLauncher()
        Assert.Equal({"due"}, Unchecked(f))
        Assert.Equal(Color.MistyRose, f.FDGV_Link.Rows(1).Cells(1).Style.BackColor)
        Assert.Equal(Color.MistyRose, f.FCB_リンク一覧.BackColor)
        Assert.Equal(Color.MistyRose, f.TSSL_ホットキー説明L.BackColor)

        ' The click event is raised directly, so the current cell is set first to where a real
        ' click would put it.
        f.FDGV_Link.CurrentCell = f.FDGV_Link.Rows(1).Cells(1)
        Raise(f.FDGV_Link, "OnCellClick", New DataGridViewCellEventArgs(1, 1))
        Assert.Empty(Unchecked(f))
        Assert.NotEqual(Color.MistyRose, f.FCB_リンク一覧.BackColor)
        Assert.NotEqual(Color.MistyRose, f.TSSL_ホットキー説明L.BackColor)
        Quit(f)
        ' Quit saves the rows, and the saved "due" row must now carry checked:=1.
        Assert.Contains(LinkRow("G", "due", "/tmp", schedule:=1, day:=Format(Date.Today, "yyyy/MM/dd"), checked:=1), File.ReadAllText(SettingFile("AsLinkMemoL.dat")))
    End Sub

    <Fact>
    Public Sub EachKindFallsDueOnlyAfterTheLastRunAndNotAhead()
        WriteSchedules(Date.Today.AddDays(-40))
        Dim f = StartLauncher()
        ' Against a last run 40 days ago, "date before" (50 days back) and "date to come" stay
        ' checked. "31st" is left out of the comparison because whether a 31st fell in those 40
        ' days depends on today's date.
        Assert.Equal({"date due", "weekday", "day of month", "5 15 25", "1 16"}, Unchecked(f).Where(Function(t) t <> "31st"))
        Quit(f)

        ' With the last run at this moment, yesterday's date and today's weekday and day all fall
        ' before it, so nothing is due.
        WriteSchedules(Date.Now)
        f = StartLauncher()
        Assert.Empty(Unchecked(f))
    End Sub

    <Fact>
    Public Sub GroupsWithoutLinksFlagNothing()
        Dim f = StartLauncher()
        For Each name In {"A", "B", "C"}
            ' Each pass adds an empty group through the combo edit dialog, using "新規" and the
            ' name.
            WithDialogs(Sub() f.FBU_リンク一覧制御.PerformClick(), ComboEdit("新規", name))
        Next
        Assert.NotEqual(Color.MistyRose, f.FCB_リンク一覧.BackColor)
        Assert.NotEqual(Color.MistyRose, f.TSSL_ホットキー説明L.BackColor)
    End Sub

    <Fact>
    Public Sub TurningSchedulesOffClearsThem()
        WriteSchedules(Date.Today.AddDays(-40))
        Dim f = StartLauncher()
        Assert.NotEmpty(Unchecked(f))
        WithDialogs(Sub() f.FBU_設定.PerformClick(),
                    Sub(d)
                        Dim settings = DirectCast(d, C_設定)
                        settings.FCH_スケジュール使用.Checked = False
                        settings.OK_Button.PerformClick()
                    End Sub)
        ' Turning the option off and pressing OK must clear every unchecked flag and the
        ' highlight, and set column 5 of every row to 0.
        Assert.Empty(Unchecked(f))
        Assert.NotEqual(Color.MistyRose, f.FCB_リンク一覧.BackColor)
        Assert.All(f.FDGV_Link.Rows.Cast(Of DataGridViewRow)(), Sub(r) Assert.Equal(0, CInt(r.Cells(5).Value)))
    End Sub

End Class
