Imports System.IO
Imports PrinoNix
Imports Xunit

' Run with the culture sv-SE and TZDIR at stubs/tz, as the README's test command does.
Public Class UtilsTests
    <Fact>
    Public Sub KryptEncodesAndDecodesBack()
        ' Krypt undoes itself with the same key. Encoding adds the xxx prefix and changes the
        ' text, and running it again on that result gives back the original, non-ASCII letters
        ' included. Empty text or an empty key gives an empty string.
        Dim encoded As String = Utils.Krypt("Hemligt lösen 42", "nyckel")
        Assert.StartsWith("xxx", encoded)
        Assert.NotEqual("xxxHemligt lösen 42", encoded)
        Assert.Equal("Hemligt lösen 42", Utils.Krypt(encoded, "nyckel"))
        Assert.Equal("", Utils.Krypt("", "nyckel"))
        Assert.Equal("", Utils.Krypt("text", ""))
        Assert.Equal("Åsa", Utils.Krypt(Utils.Krypt("Åsa", ":"), ":"))
    End Sub

    ''' <summary>
    ''' The rows cover fixed holidays, moving holidays and an ordinary weekday, which gives an empty
    ''' name with ob 2. The two Julafton rows differ only in year, and so in weekday, and expect ob
    ''' 6 and 7. The two Alla helgons dag rows fall on different dates, so the name follows the
    ''' moving day.
    ''' </summary>
    <Theory>
    <InlineData("2024-01-06", "Trettondagen", True, 7)>
    <InlineData("2024-03-29", "Långfredag", True, 7)>
    <InlineData("2024-06-21", "Midsommarafton", False, 6)>
    <InlineData("2024-06-22", "Midsommardagen", True, 7)>
    <InlineData("2024-11-02", "Alla helgons dag", True, 7)>
    <InlineData("2024-12-01", "1:a i advent", False, 7)>
    <InlineData("2024-12-22", "4:e i advent", False, 7)>
    <InlineData("2024-12-24", "Julafton", True, 6)>
    <InlineData("2024-03-12", "", False, 2)>
    <InlineData("2026-10-31", "Alla helgons dag", True, 7)>
    <InlineData("2016-03-25", "Långfredag", True, 7)>
    <InlineData("2071-06-06", "Sveriges Nationaldag", True, 7)>
    <InlineData("2023-12-24", "Julafton", True, 7)>
    Public Sub ChkHolidaysNamesTheDayWithItsRedDayAndOb(day As String, name As String, redDay As Boolean, ob As Integer)
        ' isRed and dayOb start at values the expected ones never have. The asserts can therefore
        ' pass only if ChkHolidays writes both ByRef arguments.
        Dim isRed As Boolean = Not redDay
        Dim dayOb As Integer = -1
        Assert.Equal(name, Utils.ChkHolidays(Date.Parse(day), isRed, dayOb))
        Assert.Equal(redDay, isRed)
        Assert.Equal(ob, dayOb)
    End Sub

    ''' <summary>
    ''' In the Friday, Saturday and Sunday rows of one week, a payment day that falls on the weekend
    ''' is named on the Friday before it, and the weekend days themselves give an empty string.
    ''' </summary>
    <Theory>
    <InlineData("2024-04-25", "Lön")>
    <InlineData("2024-02-23", "Lön")>
    <InlineData("2024-02-24", "")>
    <InlineData("2024-02-25", "")>
    <InlineData("2024-03-25", "Våffeldagen m m..")>
    <InlineData("2024-04-22", "Pension")>
    <InlineData("2025-11-21", "Pension")>
    <InlineData("2024-02-20", "Barnbidrag")>
    <InlineData("2020-05-20", "Barnbidrag")>
    Public Sub ChkSpecialDaysMovesPaymentsBeforeWeekends(day As String, expected As String)
        ' redDay is only an output slot here, and the test checks only the returned name.
        Dim redDay As Boolean
        Assert.Equal(expected, Utils.ChkSpecialDays(Date.Parse(day), redDay))
    End Sub

    <Fact>
    Public Sub PaskdagWeekNoAndGetMonday()
        Assert.Equal(#3/31/2024#, Utils.Paskdag(2024))
        Assert.Equal(#4/23/2000#, Utils.Paskdag(2000))
        ' WeekNo is expected to follow ISO 8601 weeks: late-December days can belong to week 1 of
        ' the next year, and some years reach week 53.
        Assert.Equal(24, Utils.WeekNo(#6/10/2024#))
        Assert.Equal(1, Utils.WeekNo(#12/30/2024#))
        Assert.Equal(1, Utils.WeekNo(#12/31/2024#))
        Assert.Equal(53, Utils.WeekNo(#12/28/2020#))
        ' GetMonday goes back to the Monday of the same week and keeps the time of day. A Monday
        ' gives itself.
        Assert.Equal(#6/10/2024 8:15:00 AM#, Utils.GetMonday(#6/16/2024 8:15:00 AM#))
        Assert.Equal(#6/10/2024#, Utils.GetMonday(#6/10/2024#))
    End Sub

    <Fact>
    Public Sub TimeArithmetic()
        ' Int2date and the True form of Date2Int read the last two digits as hundredths of an
        ' hour. 13:30 is 1330 in clock digits but 1350 as 13.50 hours.
        Assert.Equal(#1:30:00 PM#.TimeOfDay, Utils.Int2date(1350).TimeOfDay)
        Assert.Equal(1330, Utils.Date2Int(#1:30:00 PM#))
        Assert.Equal(1350, Utils.Date2Int(#1:30:00 PM#, True))
        ' GetHoursDec gives decimal hours, so 90 minutes is 1.5. GetNoOfDays counts calendar days,
        ' so a 23:00 end on the tenth still gives 9.
        Assert.Equal(1.5, Utils.GetHoursDec(#1/1/2024 8:00:00 AM#, #1/1/2024 9:30:00 AM#))
        Assert.Equal(9, Utils.GetNoOfDays(#1/1/2024#, #1/10/2024 11:00:00 PM#))
        Assert.True(Utils.CompareDates(#1/1/2024#, #1/2/2024#) < 0)
        ' DayNo gives the OLE Automation serial day, and noon adds 0.5. DayNoDate turns an
        ' unrepresentable number into Date.MinValue instead of throwing.
        Assert.Equal(45292.5, Utils.DayNo(#1/1/2024 12:00:00 PM#))
        Assert.Equal(#1/1/2024 12:00:00 PM#, Utils.DayNoDate(45292.5))
        Assert.Equal(Date.MinValue, Utils.DayNoDate(Double.MaxValue))
    End Sub

    <Fact>
    Public Sub UsaSqldateGivesAJetDateLiteral()
        ' The month comes first inside the # delimiters, even though the tests run under a
        ' day-first culture.
        Assert.Equal("#3/5/2024#", Utils.UsaSqldate(#3/5/2024#))
    End Sub

    <Fact>
    Public Sub ValueConversions()
        Assert.Equal("Anna Svensson", Utils.PCase("anna SVENSSON"))
        Assert.Equal("", Utils.PCase(DBNull.Value))
        Assert.Equal("", Utils.ToStr(Nothing))
        Assert.Equal("12", Utils.ToStr(12))
        ' Unreadable input gives 0 rather than an exception. ToBoolean is True for a real Boolean
        ' True but not for the string "True".
        Assert.Equal(3.5, Utils.ToDouble("3.5"))
        Assert.Equal(0, Utils.ToDouble("tre"))
        Assert.Equal(12, Utils.ToInteger("12"))
        Assert.Equal(0, Utils.ToInteger("1,5"))
        Assert.Equal(9000000000L, Utils.ToLong("9000000000"))
        Assert.Equal(0L, Utils.ToLong(Nothing))
        Assert.True(Utils.ToBoolean(True))
        Assert.False(Utils.ToBoolean("True"))
        Assert.Equal(#3/5/2024#, Utils.ToDate("2024-03-05"))
        ' ToDate falls back to the given default when the text is not a date.
        Assert.Equal(#1/2/2000#, Utils.ToDate("inget datum", #1/2/2000#))
    End Sub

    Private Shared Function NewFolder() As String
        ' Each test gets a fresh random folder, so log and file tests never see each other's
        ' files.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    <Fact>
    Public Sub WriteLoggPutsTheNewestLineFirstStampedInStockholmTime()
        ' LocalDateTime is expected to run one or two hours ahead of UTC, for winter and summer
        ' time, whatever zone the machine itself is in.
        Dim offset As Double = Math.Round((Utils.LocalDateTime() - Date.UtcNow).TotalHours)
        Assert.InRange(offset, 1, 2)
        Dim logFile As String = Path.Combine(NewFolder(), "prino.log")
        Utils.WriteLogg(logFile, "första", "Test")
        Utils.WriteLogg(logFile, "andra", "Test")
        Dim lines() As String = File.ReadAllLines(logFile)
        Assert.Equal(2, lines.Length)
        ' The newest entry goes on top as 001, stamped with the local short date, and the earlier
        ' entry is renumbered 002 below it.
        Assert.StartsWith("001 " & Utils.LocalDateTime().ToShortDateString() & " ", lines(0))
        Assert.EndsWith(" andra Proc: Test", lines(0))
        Assert.StartsWith("002 ", lines(1))
        Assert.EndsWith(" första Proc: Test", lines(1))
    End Sub

    <Fact>
    Public Sub WriteLoggKeepsAtMost201Lines()
        Dim logFile As String = Path.Combine(NewFolder(), "prino.log")
        File.WriteAllLines(logFile, Enumerable.Range(1, 250).Select(Function(n) Format(n, "000") & " rad " & n))
        Utils.WriteLogg(logFile, "ny")
        Dim lines() As String = File.ReadAllLines(logFile)
        Assert.Equal(201, lines.Length)
        Assert.Equal("201 rad 200", lines(200))
    End Sub

    <Fact>
    Public Sub DelDirFilesDeletesOnlyTheMatchingFiles()
        Dim folder As String = NewFolder()
        For Each name As String In {"a.log", "b.log", "c.txt"}
            File.WriteAllText(Path.Combine(folder, name), name)
        Next
        ' Only the *.log matches are deleted. A folder that does not exist gives False rather than
        ' an exception.
        Assert.True(Utils.DelDirFiles(folder, "*.log"))
        Assert.Equal({Path.Combine(folder, "c.txt")}, Directory.GetFiles(folder))
        Assert.False(Utils.DelDirFiles(Path.Combine(folder, "saknas"), "*.log"))
    End Sub

    <Fact>
    Public Sub PrevInstanceSeesAnotherProcessOfTheSameName()
        Dim logFile As String = Path.Combine(NewFolder(), "prino.log")
        ' With no other process of this name running, PrevInstance is False.
        Assert.False(Utils.PrevInstance(logFile))
        ' A copy of a system program under this process's own name.
        Dim twin As String = Path.Combine(NewFolder(), Process.GetCurrentProcess().ProcessName)
        ' PrevInstance goes by process name, so a copy of sleep carrying this test process's name
        ' counts as a second instance. chmod makes sure the copy can be run.
        File.Copy("/bin/sleep", twin)
        Process.Start("chmod", "+x """ & twin & """").WaitForExit()
        Using other As Process = Process.Start(twin, "30")
            Try
                ' The pause gives the copy time to appear among running processes. Finally kills
                ' it even if the assert fails.
                Threading.Thread.Sleep(300)
                Assert.True(Utils.PrevInstance(logFile))
            Finally
                other.Kill()
            End Try
        End Using
    End Sub
End Class
