' Shared helpers: a reversible string scrambler, date and time conversions, a Swedish calendar
' that names holidays, theme days and payment days, a rolling log file, and converters that return
' a default instead of throwing. ChkSpecialDays first calls ChkHolidays for the day's name and
' then calls it again on later dates to move payments back over weekends. ChkHolidays uses Paskdag
' and DayNo to place the movable feasts as whole-day offsets from Easter. WriteLogg rewrites the
' log through Log, which stamps each entry with LocalDateTime. Most helpers catch their own errors
' and return an empty or zero value, so a caller can't tell a failure from a real empty result.
Imports System.IO
Imports System.Text

Module Utils
    ''' <summary>
    ''' Switches a string between plain and scrambled form. Input that starts with "xxx" is decoded
    ''' and returned without the prefix. Other input is encoded and returned with it, so two calls
    ''' with the same key give back the original. An empty data string or an empty key returns "".
    ''' </summary>
    Public Function Krypt(sData As String, sKey As String) As String
        '
        '
        Dim sBuffer As String
        Dim iData As Long, iKey As Long
        Dim baData() As Byte
        Dim baBuffer() As Byte
        Dim baKey() As Byte
        Dim bPlus As Boolean
        '
        If Len(sData) = 0 Or Len(sKey) = 0 Then
            Krypt = ""
            Exit Function
        End If
        '
        '
        If Left(sData, 3) = "xxx" Then
            bPlus = False
            sData = Mid(sData, 4)
        Else
            bPlus = True
        End If
        '
        baData = Text.Encoding.Unicode.GetBytes(sData)
        baBuffer = Text.Encoding.Unicode.GetBytes(sData)
        baKey = Text.Encoding.Unicode.GetBytes(sKey)
        '
        iKey = LBound(baKey)
        '
        For iData = LBound(baData) To UBound(baData) - 1 Step 2
            ' Encoding is (byte Xor key) + 1 and decoding is (byte - 1) Xor key, modulo 256, because
            ' CShort(True) is -1. Example: data 0x41 with key 0x10 encodes to 0x52, and 0x52
            ' decodes back to 0x41.
            baBuffer(iData) = (((baData(iData) + CShort(Not bPlus)) Xor baKey(iKey)) - CShort(bPlus)) And &HFF
            ' The key index also steps by two, so only the low byte of each key character is used.
            ' It wraps to the start past the end: a two-character key gives key bytes at indexes
            ' 0, 2, 0, 2 and so on.
            iKey = iKey + 2
            If iKey > UBound(baKey) Then iKey = LBound(baKey)
        Next
        '
        sBuffer = Text.Encoding.Unicode.GetString(baBuffer)
        ' The marker is added after the conversion back to text, so the marker itself is never
        ' scrambled.
        If bPlus Then sBuffer = "xxx" & sBuffer
        Krypt = sBuffer
        '
    End Function
    '
    Public Function PCase(parValue) As String
        ' A database null gives "". Any other value goes through StrConv proper case, so "HELLO
        ' WORLD" becomes "Hello World".
        If IsDBNull(parValue) Then
            PCase = ""
        Else
            PCase = StrConv(parValue, vbProperCase)
        End If
    End Function
    '
    Public Function UsaSqldate(parDate As Date) As String
        On Error GoTo errorHandler
        ' In .NET formats "/" stands for the current culture's date separator, so a culture using
        ' "-" would give 3-5-2020. The Replace restores slashes, giving a literal such as
        ' #3/5/2020# in month/day order. Any error returns "".
        UsaSqldate = Format(parDate, "M/d/yyyy")
        UsaSqldate = Replace(UsaSqldate, "-", "/")
        UsaSqldate = "#" & UsaSqldate & "#"
        Exit Function
errorHandler:
        UsaSqldate = ""
    End Function
    '
    Public Function DayNo(ByVal pDate As Date) As Double
        '
        DayNo = 0.0
        '
        Try
            ' The OLE Automation serial counts days from 30 December 1899, with the time of day as
            ' the fraction. Midnight on 1 January 2000 gives 36526, and noon adds 0.5. Differences
            ' between midnight dates are whole day counts, which ChkHolidays relies on. On failure
            ' the result stays 0.
            DayNo = pDate.ToOADate()
        Catch ex As Exception
            '
        End Try
        '
    End Function
    '
    Public Function DayNoDate(ByVal pDateNo As Double) As Date
        '
        DayNoDate = Nothing
        Try
            ' Inverse of DayNo. A serial that Date.FromOADate rejects throws, and the result then
            ' stays Nothing, which is Date.MinValue.
            DayNoDate = Date.FromOADate(pDateNo)
        Catch ex As Exception
            '
        End Try
        '
    End Function
    '
    Public Function ChkHolidays(parDate As Date, ByRef parRedDay As Boolean, Optional ByRef parOb As Integer = 0) As String
        '
        '
        On Error GoTo errorHandler
        '
        Dim myYear As String
        ' ChkHolidays returns the Swedish name of parDate, or "". parRedDay comes back True for
        ' public holidays, and parOb is raised to 6 for eves and 7 for holidays. The first
        ' matching branch wins, so the order of the tests decides the name when two rules fit one
        ' date.
        Dim myDate As Date
        Dim myPask As Date
        Dim myPaskDayNo As Double
        Dim myDayNo As Double
        Dim mySunday As Date
        Dim iYear As Integer
        Dim i As Integer
        '
        '
        ChkHolidays = ""
        ' Comparisons such as parDate = myYear & "-01-01" turn the ISO-style text into a Date at
        ' midnight. A parDate that carries a time of day therefore matches none of the fixed-date
        ' tests.
        myYear = parDate.Year
        '
        iYear = Year(parDate)
        '
        parRedDay = False
        ' parOb starts as the Monday-based weekday (1 Monday to 7 Sunday), so ordinary Saturdays
        ' and Sundays already read 6 and 7 for ChkSpecialDays.
        parOb = Weekday(parDate, FirstDayOfWeek.Monday)
        '
        If parDate = myYear & "-01-01" Then  'Nyårsdagen
            ChkHolidays = "Nyårsdagen"
            parOb = 7
            parRedDay = True
        ElseIf parDate = myYear & "-01-05" Then 'Trettondagsafton
            ChkHolidays = "Trettondagsafton"
        ElseIf parDate = myYear & "-01-06" Then 'Trettondagen
            ChkHolidays = "Trettondagen"
            parOb = 7
            parRedDay = True
        ElseIf parDate = myYear & "-01-15" Then
            ChkHolidays = "Tulpanens dag"
        ElseIf parDate = myYear & "-02-06" Then
            ChkHolidays = "Samernas nationaldag"
        ElseIf parDate = myYear & "-02-14" Then
            ChkHolidays = "Alla hjärtans dag"
        ElseIf IsDate(myYear & "-02-29") AndAlso parDate = CDate(myYear & "-02-29") Then 'Turistdagen / Skottdagen
            ChkHolidays = "Skottdagen"
        ElseIf parDate = myYear & "-03-25" AndAlso (parDate < Paskdag(iYear).AddDays(-2) Or parDate > Paskdag(iYear).AddDays(1)) Then
            ChkHolidays = "Våffeldagen"
        Else
            '
            'RÖRLIGA DAGAR Påsken etc.
            myPask = Paskdag(parDate.Year)
            ' Both serials come from midnight dates, so the offsets from Easter below are exact
            ' whole days.
            myPaskDayNo = DayNo(myPask)
            myDayNo = DayNo(parDate)
            '
            If myDayNo = myPaskDayNo Then 'Påskdagen !
                ChkHolidays = "Påskdagen"
                parOb = 7
                parRedDay = True
            ElseIf myDayNo >= (myPaskDayNo - 50) And myDayNo <= (myPaskDayNo - 44) And Weekday(parDate, FirstDayOfWeek.Monday) = 7 Then
                ChkHolidays = "Fastlagsöndagen"
                parOb = 7
            ElseIf myDayNo >= (myPaskDayNo - 48) And myDayNo <= (myPaskDayNo - 44) And Weekday(parDate, FirstDayOfWeek.Monday) = 2 Then
                ChkHolidays = "Fettisdagen"
            ElseIf myDayNo = (myPaskDayNo - 3) Then
                ChkHolidays = "Skärtorsdag"
            ElseIf myDayNo = (myPaskDayNo - 2) Then
                ChkHolidays = "Långfredag"
                parOb = 7
                parRedDay = True
            ElseIf myDayNo = (myPaskDayNo - 1) Then
                ChkHolidays = "Påskafton"
                parOb = 6
            ElseIf myDayNo = (myPaskDayNo + 1) Then
                ChkHolidays = "Annandag Påsk"
                parOb = 7
                parRedDay = True
            ElseIf myDayNo = (myPaskDayNo + 39) Then
                ChkHolidays = "Kristi himmelfärdsdag"
                parOb = 7
                parRedDay = True
            ElseIf myDayNo = (myPaskDayNo + 48) And parDate <> myYear & "-06-06" Then
                ChkHolidays = "Pingstafton"
                parOb = IIf(Weekday(parDate, FirstDayOfWeek.Monday) = 7, 7, 6)
            ElseIf myDayNo = (myPaskDayNo + 49) Then
                ChkHolidays = "Pingstdagen"
                parOb = 7
                parRedDay = True
            ElseIf CInt(myYear) < 2005 AndAlso myDayNo = (myPaskDayNo + 50) Then
                ChkHolidays = "Annandag pingst"
                parOb = 7
                parRedDay = True
            ElseIf parDate = myYear & "-04-30" Then
                ChkHolidays = "Valborgsmässoafton"
            ElseIf parDate = myYear & "-05-01" Then
                ChkHolidays = "Första maj"
                parOb = 7
                parRedDay = True
            Else
                myDate = CDate(myYear & "-05-25")
                ' Sunday from 25 to 31 May, which is the last Sunday of May.
                If parDate >= myDate And myDayNo <= (DayNo(myDate) + 6) And Weekday(parDate, FirstDayOfWeek.Monday) = 7 Then
                    ChkHolidays = "Mors dag"
                    parOb = 7
                ElseIf parDate = myYear & "-06-06" Then
                    ChkHolidays = "Sveriges Nationaldag"
                    parOb = 7
                    parRedDay = True
                Else
                    'Midsommar!
                    myDate = CDate(myYear & "-06-19")
                    '
                    For i = 1 To 7
                        ' The loop tests 20 to 26 June and acts at their Saturday, Midsommardagen;
                        ' the Friday before is Midsommarafton. In 2021, for example, the Saturday
                        ' was 26 June. A match returns at once with the ByRef values as set, and a
                        ' non-match falls through.
                        myDate = myDate.AddDays(1)
                        If Weekday(myDate, FirstDayOfWeek.Monday) = 6 Then
                            If parDate = myDate.AddDays(-1) Then
                                ChkHolidays = "Midsommarafton"
                                parOb = 6
                                Exit Function
                            ElseIf parDate = myDate Then
                                ChkHolidays = "Midsommardagen"
                                parOb = 7
                                parRedDay = True
                                Exit Function
                            End If
                        End If
                    Next i
                    '
                    'END MIDSOMMAR !
                    '
                    If Month(parDate) = 8 And Weekday(parDate, FirstDayOfWeek.Monday) = 4 And parDate.Day > 14 And parDate.Day < 22 Then
                        ' Thursday from 15 to 21 August, the third Thursday. The tests below pick,
                        ' the same way by weekday and day range, the first Monday of September,
                        ' the Monday from 21 to 27 September, the second Monday of October and the
                        ' first Sunday of October.
                        ChkHolidays = "Surströmming"
                    ElseIf Month(parDate) = 9 And Weekday(parDate, FirstDayOfWeek.Monday) = 1 And parDate.Day < 8 Then
                        ChkHolidays = "Älgjakt-norr"
                    ElseIf parDate = myYear & "-08-08" Then
                        ChkHolidays = "Kräftpremiären"
                    ElseIf parDate = myYear & "-08-09" Then
                        ChkHolidays = "Rulltårtans dag"
                    ElseIf parDate = myYear & "-08-23" Then
                        ChkHolidays = "Köttbullens dag"
                    ElseIf Month(parDate) = 9 And Weekday(parDate, FirstDayOfWeek.Monday) = 1 And parDate.Day > 20 And parDate.Day < 28 Then
                        ChkHolidays = "Hummerpremiär"
                    ElseIf Month(parDate) = 10 And Weekday(parDate, FirstDayOfWeek.Monday) = 1 And parDate.Day > 7 And parDate.Day < 15 Then
                        ChkHolidays = "Älgjakt-söder"
                    ElseIf parDate = myYear & "-09-29" Then
                        ChkHolidays = "Kaffets dag"
                    ElseIf parDate = myYear & "-10-04" Then
                        ChkHolidays = "Djurens dag"
                    ElseIf parDate = myYear & "-10-18" Then
                        ChkHolidays = "Måltidens dag"
                    ElseIf Month(parDate) = 10 And Weekday(parDate, FirstDayOfWeek.Monday) = 7 And parDate.Day < 8 Then
                        ChkHolidays = "Mickelsmäss"
                    ElseIf parDate = myYear & "-10-04" Then
                        ChkHolidays = "Kanelbullens dag"
                    ElseIf parDate = myYear & "-10-31" And Weekday(parDate, FirstDayOfWeek.Monday) <> 6 Then
                        ' When 31 October is a Saturday this branch is passed, so the loop below
                        ' names it Alla helgons dag instead.
                        ChkHolidays = "Halloween"
                    Else
                        'Alla helgons dag!
                        myDate = CDate(myYear & "-10-30")
                        '
                        For i = 1 To 7
                            ' Covers 31 October to 6 November and names only the Saturday among
                            ' them. Every other date falls through to the November tests.
                            myDate = myDate.AddDays(1)
                            If Weekday(myDate, FirstDayOfWeek.Monday) = 6 Then
                                If parDate = myDate Then
                                    ChkHolidays = "Alla helgons dag"
                                    parRedDay = True
                                    parOb = 7
                                    Exit Function
                                End If
                            End If
                        Next i
                        '
                        'End Alla helgons dag!
                        '
                        If parDate = myYear & "-11-06" Then
                            ChkHolidays = "Gustav Adolfsdagen"
                        ElseIf parDate = myYear & "-11-07" Then
                            ChkHolidays = "Kladdkakans dag"
                        ElseIf parDate = myYear & "-11-10" Then
                            ChkHolidays = "Mårtensafton"
                        Else
                            'Fars dag
                            myDate = CDate(myYear & "-11-08")
                            ' Sunday from 8 to 14 November, which is the second Sunday of the
                            ' month.
                            If parDate >= myDate And DayNo(parDate) <= (DayNo(myDate) + 6) And Weekday(parDate, FirstDayOfWeek.Monday) = 7 Then
                                ChkHolidays = "Fars dag"
                                parOb = 7
                                'End Fars dag
                            ElseIf parDate = myYear & "-11-14" Then
                                ChkHolidays = "Ostkakans dag"
                                'Advent Lucia och Jul
                            Else
                                'Hitta julafton först !
                                myDate = CDate(myYear & "-12-24")
                                ' myDate stays 24 December for all the Christmas tests below.
                                If Not Weekday(myDate, FirstDayOfWeek.Monday) = 7 Then
                                    ' mySunday is the Sunday on or before the 24th of December.
                                    ' Example: with the 24th on a Wednesday (3), it is the 21st.
                                    mySunday = DayNoDate(DayNo(myDate) - Weekday(myDate, FirstDayOfWeek.Monday))
                                Else
                                    mySunday = myDate
                                End If
                                '
                                If parDate = mySunday And parDate <> myDate Then
                                    ' When the 24th is itself a Sunday, that day is named
                                    ' "Julafton" below.
                                    ChkHolidays = "4:e i advent"
                                ElseIf myDayNo = (DayNo(mySunday) - 7) Then
                                    ' Earlier Advent Sundays lie whole weeks back. In 2025 the
                                    ' 24th is a Wednesday, mySunday is 21 December and the 1st
                                    ' Sunday of Advent is 30 November. That 21 December is named
                                    ' 4:e i advent, because that test comes before Domedagen.
                                    ChkHolidays = "3:e i advent"
                                ElseIf myDayNo = (DayNo(mySunday) - 14) Then
                                    ChkHolidays = "2:a i advent"
                                ElseIf myDayNo = (DayNo(mySunday) - 21) Then
                                    ChkHolidays = "1:a i advent"
                                ElseIf parDate = myYear & "-12-09" Then
                                    ChkHolidays = "Pepparkakans dag"
                                ElseIf parDate = myYear & "-12-10" Then
                                    ChkHolidays = "Nobeldagen"
                                ElseIf parDate = myYear & "-12-12" Then
                                    ChkHolidays = "Julstjärnans dag"
                                ElseIf parDate = myYear & "-12-13" Then
                                    ChkHolidays = "Lucia"
                                ElseIf parDate = myYear & "-12-21" Then
                                    ChkHolidays = "Domedagen"
                                ElseIf parDate = myDate Then
                                    ChkHolidays = "Julafton"
                                    ' Christmas Eve is a red day with parOb 6, or 7 on a Sunday.
                                    ' New Year's Eve below gets the same parOb rule but is not
                                    ' marked red.
                                    parOb = IIf(Weekday(parDate, FirstDayOfWeek.Monday) = 7, 7, 6)
                                    parRedDay = True
                                ElseIf myDayNo = (DayNo(myDate) + 1) Then
                                    ChkHolidays = "Juldagen"
                                    parOb = 7
                                    parRedDay = True
                                ElseIf myDayNo = (DayNo(myDate) + 2) Then
                                    ChkHolidays = "Annandag jul"
                                    parOb = 7
                                    parRedDay = True
                                ElseIf parDate = myYear & "-12-31" Then
                                    ChkHolidays = "Nyårsafton"
                                    parOb = IIf(Weekday(parDate, FirstDayOfWeek.Monday) = 7, 7, 6)
                                Else
                                    ' Fixed dates are listed only for 2011 to 2020, so other years
                                    ' get no name here.
                                    Select Case iYear
                                        Case 2011
                                            If parDate = "2011-08-01" Then
                                                ChkHolidays = "Ramadan börjar"
                                            End If
                                        Case 2012
                                            If parDate = "2012-07-20" Then
                                                ChkHolidays = "Ramadan börjar"
                                            End If
                                        Case 2013
                                            If parDate = "2013-07-07" Then
                                                ChkHolidays = "Ramadan börjar"
                                            End If
                                        Case 2014
                                            If parDate = "2014-06-28" Then
                                                ChkHolidays = "Ramadan börjar"
                                            End If
                                        Case 2015
                                            If parDate = "2015-06-18" Then
                                                ChkHolidays = "Ramadan börjar"
                                            End If
                                        Case 2016
                                            If parDate = "2016-06-06" Then
                                                ChkHolidays = "Ramadan börjar"
                                            End If
                                        Case 2017
                                            If parDate = "2017-05-27" Then
                                                ChkHolidays = "Ramadan börjar"
                                            End If
                                        Case 2018
                                            If parDate = "2018-05-16" Then
                                                ChkHolidays = "Ramadan börjar"
                                            End If
                                        Case 2019
                                            If parDate = "2019-05-06" Then
                                                ChkHolidays = "Ramadan börjar"
                                            End If
                                        Case 2020
                                            If parDate = "2020-04-24" Then
                                                ChkHolidays = "Ramadan börjar"
                                            End If
                                    End Select
                                End If
                            End If
                        End If
                    End If
                End If
                '
            End If
        End If
        '
        Exit Function
errorHandler:
        ' An error returns "", but parRedDay and parOb keep whatever was set before it.
        ChkHolidays = ""
    End Function
    '
    Public Function ChkSpecialDays(parDate As Date, ByRef parRedDay As Boolean, Optional ByRef parOb As Integer = 0) As String
        '
        On Error GoTo errorHandler
        '
        ChkSpecialDays = ""
        ' Payments are due on a fixed day: the 25th for salary, the 22nd for pension and the 20th
        ' for child benefit. A payment moves back to the last workday when its day is a weekend or
        ' holiday. A parOb below 6 counts as a workday in every check below.
        ChkSpecialDays = ChkHolidays(parDate, parRedDay, parOb)
        '
        'LÖNEDAGAR OCH FÖRSKOTTSDAGAR
        If parDate.Day > 22 And parDate.Day < 26 Then
            'Ordinarie löneutbetalning, alltid 2 dagar före
            'Helgdag -> Följ efter
            If parDate.Day = 25 Then
                If parOb < 6 Then
                    If Len(ChkSpecialDays) = 0 Then
                        ChkSpecialDays = "Lön"
                    Else
                        ' When the date already has a name, the payment shows only as a " m m.."
                        ' suffix; a weekday 25 March reads "Våffeldagen m m..". The three payment
                        ' checks are independent, so a later one also just appends the suffix.
                        ChkSpecialDays = ChkSpecialDays & " m m.."
                    End If
                End If
            Else
                ' The 23rd and 24th are flagged only when they are workdays and each day after them
                ' up to the 25th has parOb 6 or 7. This pushes the payment back one day at a time.
                Dim myOb As Integer
                Dim myRedDay As Boolean
                '
                ChkHolidays(parDate.AddDays(1), myRedDay, myOb)
                ' Example: the 25th is a Sunday and the 24th a Saturday. The 24th is not flagged,
                ' since its own parOb is 6. Friday the 23rd sees myOb 6 for the 24th, then 7 for
                ' the 25th, and is flagged Lön.
                If myOb > 5 And parDate.Day = 23 Then ChkHolidays(parDate.AddDays(2), myRedDay, myOb)
                '
                If parOb < 6 And myOb > 5 Then
                    If Len(ChkSpecialDays) = 0 Then
                        ChkSpecialDays = "Lön"
                    Else
                        ChkSpecialDays = ChkSpecialDays & " m m.."
                    End If
                End If
            End If
        End If
        '
        'PENSIONSUTBETALNING, alltid 3 dagar före
        If parDate.Day > 19 And parDate.Day < 23 Then
            ' Same pattern as salary, moved three days earlier: the 22nd itself, or the 21st or
            ' 20th when each later day up to the 22nd is not a workday.
            If parDate.Day = 22 Then
                If parOb < 6 Then
                    If Len(ChkSpecialDays) = 0 Then
                        ChkSpecialDays = "Pension"
                    Else
                        ChkSpecialDays = ChkSpecialDays & " m m.."
                    End If
                End If
            Else
                Dim myOb As Integer
                Dim myRedDay As Boolean
                '
                ChkHolidays(parDate.AddDays(1), myRedDay, myOb)
                If myOb > 5 And parDate.Day = 20 Then ChkHolidays(parDate.AddDays(2), myRedDay, myOb)
                '
                If parOb < 6 And myOb > 5 Then
                    If Len(ChkSpecialDays) = 0 Then
                        ChkSpecialDays = "Pension"
                    Else
                        ChkSpecialDays = ChkSpecialDays & " m m.."
                    End If
                End If
            End If
        End If
        '
        'BARNBIDRAG, Alltid 20:e
        If parDate.Day > 17 And parDate.Day < 21 Then
            ' Same pattern again for the 20th, moving back to the 19th or 18th.
            If parDate.Day = 20 Then
                If parOb < 6 Then
                    If Len(ChkSpecialDays) = 0 Then
                        ChkSpecialDays = "Barnbidrag"
                    Else
                        ChkSpecialDays = ChkSpecialDays & " m m.."
                    End If
                End If
            Else
                Dim myOb As Integer
                Dim myRedDay As Boolean
                '
                ChkHolidays(parDate.AddDays(1), myRedDay, myOb)
                If myOb > 5 And parDate.Day = 18 Then ChkHolidays(parDate.AddDays(2), myRedDay, myOb)
                '
                If parOb < 6 And myOb > 5 Then
                    If Len(ChkSpecialDays) = 0 Then
                        ChkSpecialDays = "Barnbidrag"
                    Else
                        ChkSpecialDays = ChkSpecialDays & " m m.."
                    End If
                End If
            End If
        End If
        '
        Exit Function
        '
errorHandler:
        ChkSpecialDays = ""
    End Function
    '
    Public Function Paskdag(ByVal parYear As Integer) As Date
        '
        ' Julian Kalender eller Proleptisk gregoriansk
        ' Konvertering bortse från decimaler med Int ()
        '
        Dim a = Int(parYear Mod 19)
        ' Computes Gregorian Easter Sunday with integer steps. "/" is floating division, so each
        ' Int drops the fraction. For 2024: a=10, b=20, c=24, d=5, e=0, f=1, g=6, h=4, i=6, j=0,
        ' k=5, l=0. Then m=Int(123/31)=3 and n=123 mod 31=30, giving 2024-03-31.
        Dim b = Int(parYear / 100)
        Dim c = Int(parYear Mod 100)
        Dim d = Int(b / 4)
        Dim e = Int(b Mod 4)
        Dim f = Int((b + 8) / 25)
        Dim g = Int((b - f + 1) / 3)
        Dim h = Int(((19 * a) + b - d - g + 15) Mod 30)
        Dim i = Int(c / 4)
        Dim j = Int(c Mod 4)
        Dim k = Int((32 + (2 * e) + (2 * i) - h - j) Mod 7)
        Dim l = Int((a + (11 * h) + (22 * k)) / 451)
        Dim m = Int(((h + k) - (7 * l) + 114) / 31)
        ' m is the month, 3 or 4, and n+1 the day. The yyyy-MM-dd text built below is converted to
        ' the returned Date.
        Dim n = Int(((h + k) - (7 * l) + 114) Mod 31)
        'Gregorian   datum ( nya )
        Paskdag = parYear & "-" & Format(m, "00") & "-" & Format(n + 1, "00")
    End Function
    '
    Function Int2date(ByVal parDateInt As Integer) As Date
        ' parDateInt is hours times 100 plus hundredths of an hour, not minutes. 830 gives 8 hours
        ' and 30*60/100 = 18 minutes, so 08:18. An error returns Nothing.
        On Error GoTo errorHandler
        Dim myHr As Integer
        Dim myMin As Integer
        '
        myHr = Int(parDateInt / 100)
        ' CInt rounds the minutes, so 833 gives 19.8, which becomes 20 minutes.
        myMin = CInt((parDateInt - (myHr * 100)) * 60 / 100)
        '
        Int2date = TimeSerial(myHr, myMin, 0)
        '
        Exit Function
errorHandler:
        Int2date = Nothing
    End Function
    '
    Function Date2Int(ByVal parDate As Date, Optional ByVal parDecimal As Boolean = False) As Integer
        ' Without parDecimal the result is clock time as HHMM, so 8:18 gives 818. With it the
        ' minutes become hundredths of an hour, so 8:18 gives 830, which matches Int2date. Seconds
        ' are ignored.
        On Error GoTo errorHandler
        Date2Int = 0
        Dim myMinute As Integer
        Dim myHour As Integer
        '
        myMinute = Minute(parDate)
        myHour = Hour(parDate)
        '
        If parDecimal Then
            Date2Int = CInt((myHour * 100) + (Math.Round(myMinute / 60 * 100, 0)))
        Else
            Date2Int = (myHour * 100) + myMinute
        End If
        '
        Exit Function
errorHandler:
        Date2Int = 0
    End Function
    '
    Public Function CompareDates(ByVal firstdate As Date, ByVal seconddate As Date) As Integer
        ' Returns a negative, zero or positive value as firstdate is earlier than, equal to or
        ' later than seconddate.
        CompareDates = System.DateTime.Compare(firstdate, seconddate)
    End Function
    '
    Public Function GetNoOfDays(ByVal dteFrom As Date, ByVal dteTo As Date) As Integer
        ' Days is the whole-day part of the span, cut toward zero. 1 day 23 hours gives 1, and a
        ' dteTo before dteFrom gives a negative count.
        GetNoOfDays = dteTo.Subtract(dteFrom).Days
    End Function
    '
    Public Function GetHoursDec(ByVal dteFrom As Date, ByVal dteTo As Date) As Double
        ' Elapsed hours to two decimals: 90 minutes gives 1.5 and 20 minutes gives 0.33.
        GetHoursDec = Math.Round(dteTo.Subtract(dteFrom).TotalMinutes / 60, 2)
    End Function
    '
    Public Function DelDirFiles(ByVal pDir As String, ByVal pFiles As String) As Boolean
        '
        DelDirFiles = False
        '
        Try
            Dim myFiles() As String
            ' pFiles is a search pattern such as "*.log". True means every match was removed,
            ' including when nothing matches. The first exception stops the loop and returns
            ' False, and files already deleted stay gone.
            myFiles = Directory.GetFiles(pDir, pFiles)
            For Each curFile As String In myFiles
                If File.Exists(curFile) Then File.Delete(curFile)
            Next
            DelDirFiles = True
        Catch ex As Exception
            '
        End Try
        '
    End Function
    '
    Public Function WeekNo(InputDate As Date) As Integer
        Dim y As Integer
        ' Under ISO 8601, a Monday to Wednesday on the 29th-31st of December whose Thursday falls
        ' in January starts week 1 of the next year. DatePart returns 53 for it, so that case is
        ' corrected here.
        y = DatePart("ww", InputDate, FirstDayOfWeek.Monday, FirstWeekOfYear.FirstFourDays)
        '
        If y = 53 And InputDate.Day > 28 And Weekday(InputDate, FirstDayOfWeek.Monday) <= InputDate.Day - 28 Then y = 1
        '
        WeekNo = y
    End Function
    '
    Public Function IsWebConnected() As Boolean
        Dim bReturn As Boolean
        Try
            ' Any exception, such as a name that can't be resolved, returns False just like an
            ' unanswered ping. The call blocks until the ping completes.
            bReturn = My.Computer.Network.Ping("www.google.com")
        Catch
            bReturn = False
        End Try
        Return bReturn
    End Function
    '
    Public Function PrevInstance(ByVal LogFile As String) As Boolean
        '
        PrevInstance = False
        Dim bol As Boolean = False
        '
        Try
            ' The list includes this process, so an upper bound above 0 means at least two running
            ' processes share its name. On error the message is logged and False is returned.
            If UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName)) > 0 Then bol = True
        Catch ex As Exception
            WriteLogg(LogFile, "Fel:" & ex.Message, "PrevInstance")
        End Try
        '
        PrevInstance = bol
        '
    End Function
    '
    Public Sub WriteLogg(ByVal LogFile As String, ByVal LogMessage As String, Optional ProcName As String = "")
        '
        '
        Try
            Dim LogArray() As String
            Dim i As Integer
            Dim n As Integer
            Dim lines As String
            Dim Success As Boolean
            '
            i = 0
            ReDim Preserve LogArray(0 To i)
            Success = False
            '
            If Not System.IO.File.Exists(LogFile) Then
                ' The new file is closed at once so the StreamWriter below can open it. With
                ' Success False, only the new entry is written.
                System.IO.File.Create(LogFile).Dispose()
            Else
                ' All old lines are read into memory before the writer opens, since opening it
                ' empties the file.
                For Each lines In System.IO.File.ReadAllLines(LogFile)
                    ReDim Preserve LogArray(0 To i)
                    LogArray(i) = lines
                    i = i + 1
                Next
                Success = True
            End If
            '
            Using w As System.IO.StreamWriter = New System.IO.StreamWriter(LogFile)
                Log(LogMessage, w, ProcName)
                If Success Then
                    For n = 0 To LogArray.GetUpperBound(0)
                        If n > 199 Then Exit For
                        ' Mid from position 5 drops the old three-digit counter and its space, so
                        ' an old "001 ..." line is written back as "002 ...".
                        Dim curCount As String = Format(n + 2, "000") & " " & Mid(LogArray(n), 5)
                        w.WriteLine(curCount)
                    Next n
                End If
                w.Close()
            End Using

        Catch ex As Exception

        End Try
    End Sub
    '
    Private Sub Log(logMessage As String, w As TextWriter, parProcName As String, Optional parMsgSource As String = "Proc:")
        '
        Try
            Dim myMsg As String
            '
            myMsg = " " & logMessage & " " & parMsgSource & " " & parProcName
            ' Each entry is written as counter 001 followed by the date, time, message,
            ' parMsgSource and procedure name. The date and the time come from two separate
            ' LocalDateTime calls.
            w.WriteLine("001 {0} {1}", LocalDateTime.ToShortDateString, LocalDateTime.ToLongTimeString & myMsg)
        Catch ex As Exception
            '
        End Try
    End Sub
    '
    Public Function LocalDateTime() As Date
        Try
            ' The current time is converted to the Windows time zone with this id. If the zone
            ' can't be found, the result is Nothing (Date.MinValue), and log lines show that
            ' value.
            Dim localZone As TimeZoneInfo = TimeZoneInfo.FindSystemTimeZoneById("W. Europe Standard Time")
            Dim localTime As DateTime = TimeZoneInfo.ConvertTime(DateTime.Now, localZone)
            LocalDateTime = localTime
        Catch ex As Exception
            LocalDateTime = Nothing
        End Try
    End Function
    '
    Public Function ToStr(parValue As Object) As String
        ToStr = ""
        Try
            ' A Nothing value throws here; the exception is caught, so the result is "".
            ToStr = parValue.ToString
        Catch ex As Exception
        End Try
    End Function
    '
    Public Function ToDate(parValue As Object, Optional parDefaultValue As Date = Nothing) As Date
        '
        ToDate = parDefaultValue
        '
        Try
            ' Anything IsDate rejects, Nothing included, returns parDefaultValue, which is
            ' Date.MinValue when it is omitted.
            If IsDate(parValue) Then ToDate = Convert.ToDateTime(parValue)
        Catch ex As Exception
            '
        End Try
        '
    End Function
    '
    Public Function ToDouble(parValue As Object) As Double
        Try
            If parValue.ToString.IndexOf(".") > -1 Then parValue = parValue.ToString.Replace(".", ",")
            If IsNumeric(parValue) Then Return Convert.ToDouble(parValue)
        Catch ex As Exception
            '
        End Try
        ToDouble = 0
    End Function
    '
    Public Function ToInteger(parValue As Object) As Integer
        Try
            ' Non-numeric input, Nothing, or a value Convert.ToInt32 can't take, such as
            ' "3000000000" or the string "2.5", gives 0. A Double 2.5 is rounded to even, giving
            ' 2.
            If IsNumeric(parValue) Then Return Convert.ToInt32(parValue)
        Catch ex As Exception
            '
        End Try
        ToInteger = 0
    End Function
    '
    Public Function ToLong(parValue As Object) As Long
        Try
            ' Same rules as ToInteger, with the 64-bit range.
            If IsNumeric(parValue) Then Return Convert.ToInt64(parValue)
        Catch ex As Exception
            '
        End Try
        ToLong = 0
    End Function
    '
    Public Function ToBoolean(parValue As Object) As Boolean
        Try
            ' Only values that are already Boolean are returned. Strings such as "True" and
            ' numbers give False.
            If VarType(parValue) = VariantType.Boolean Then Return CBool(parValue)
        Catch ex As Exception
            '
        End Try
        ToBoolean = False
    End Function
    '
    Public Function GetMonday(ByVal parDate As Date) As Date
        Dim myWeekday As Integer

        ' Weekday counts Monday as 1 and Sunday as 7, so a Sunday moves back six days. The time of
        ' day is kept.
        myWeekday = Weekday(parDate, FirstDayOfWeek.Monday)

        If myWeekday = 1 Then Return parDate

        GetMonday = parDate.AddDays(-myWeekday + 1)

    End Function
    '
End Module
