''' <summary>
''' Converts dates between the Gregorian calendar and a lunisolar calendar whose months are packed
''' per year in o2ntbl. It also picks a Rokuyou entry from the lunar month and day. TblExpand
''' unpacks one year's row into the shared otbl table, which Get_O2N and Get_N2O then search. Both
''' converters report through the shared ans array, and ans(0) = 0 means the input was rejected.
''' New2Old and Old2New read SYY/SMM/SDD, call the converters and format ANS1/ANS2/ANS16/ANS26, and
''' each call overwrites otbl, ans and nmdays.
''' </summary>
Module SubDate
    ''' <summary>
    ''' Row 0 of o2ntbl belongs to nyymin and row 31, the last, to nyymax.
    ''' </summary>
    Public nyymin As Integer = 1999
    Public nyymax As Integer = 2030
    ''' <summary>
    ''' Read only by TblExpand: column 0 packs the leap-month position with the first month's start
    ''' day, and column 1 holds month-length bits.
    ''' </summary>
    Public o2ntbl(,) As Integer = {{611, 2350}, {468, 3222}, {316, 7317}, {559, 3402},
    {416, 3493}, {288, 2901}, {520, 1388}, {384, 5467}, {637, 605}, {494, 2349},
    {343, 6443}, {585, 2709}, {442, 2890}, {302, 5962}, {533, 2901}, {412, 2741},
    {650, 1210}, {507, 2651}, {369, 2647}, {611, 1323}, {468, 2709}, {329, 5781},
    {559, 1706}, {416, 2773}, {288, 2741}, {533, 1206}, {383, 5294}, {624, 2647},
    {494, 1319}, {356, 3366}, {572, 3475}, {442, 1450}}
    ''' <summary>
    ''' NumberDays rewrites the February entry on every call.
    ''' </summary>
    Public nmdays() As Integer = New Integer() {31, 28, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31}
    ''' <summary>
    ''' Filled by TblExpand: column 0 is the day of the Gregorian year on which a lunar month
    ''' starts, and column 1 is its month label (negative for a leap month, 0 for the end marker).
    ''' </summary>
    Public otbl(13, 1) As Integer

    Public SYY As Integer = 2016
    Public SMM As Integer = 2
    Public SDD As Integer = 29
    Public ANS1 As String = ""
    Public ANS2 As String = ""
    Public ANS16 As String = ""
    Public ANS26 As String = ""
    ''' <summary>
    ''' Holds year, month, day and leap flag (1 or 0) from the last conversion, and all four are 0
    ''' after rejected input.
    ''' </summary>
    Public ans(3) As Integer
    Public odate(4) As String
    Public Rokuyou() As String = New String() {"大安", "赤口", "先勝", "友引", "先負", "仏滅"}

    ''' <summary>
    ''' Years start at nyymin + 1 because Get_N2O may step back one year into row 0. With tflag = 1
    ''' a negative month is accepted, since it marks a leap month, and days run to 30. Gregorian
    ''' days are checked against 31 only, and rejected input is also shown in a message box.
    ''' </summary>
    Function YmdCheck(yy, ByVal mm, ByVal dd, tflag) As Boolean
        Dim rtn As Boolean = True
        If yy < nyymin + 1 Or yy > nyymax Then
            rtn = False
        End If

        '1: Old, 0: New
        If tflag = 1 Then
            If (Math.Abs(mm) < 1) Or (Math.Abs(mm) > 12) Then
                rtn = False
            End If
            If (dd < 1) Or (dd > 30) Then
                rtn = False
            End If
        Else
            If (mm < 1) Or (mm > 12) Then
                rtn = False
            End If
            If (dd < 1) Or (dd > 31) Then
                rtn = False
            End If
        End If

        If Not rtn Then
            MessageBox.Show("入力値異常。チェックして (" & yy & "/" & mm & "/" & dd & ")")
        End If
        Return rtn
    End Function

    ''' <summary>
    ''' Returns True in every case, so callers test ans(0) instead. A negative omm asks for the leap
    ''' month of that number, and ans stays zeroed if the year has none.
    ''' </summary>
    Function Get_O2N(ByVal oyy As Integer, ByVal omm As Integer, ByVal odd As Integer) As Boolean
        If Not YmdCheck(oyy, omm, odd, 1) Then
            ans(0) = 0 : ans(1) = 0 : ans(2) = 0 : ans(3) = 0
            Get_O2N = True
            Exit Function
        End If

        Call TblExpand(oyy)

        Dim tday As Integer = -1
        For j = 0 To 13
            If otbl(j, 1) = omm Then
                tday = otbl(j, 0) + odd - 1
                Exit For
            End If
        Next

        If (tday < 0) Then
            ans(0) = 0 : ans(1) = 0 : ans(2) = 0 : ans(3) = 0
            Get_O2N = True
            Exit Function
        End If

        Dim nyy, nmm As Integer
        nyy = oyy
        ' Lunar dates late in the year can fall past the Gregorian year's end, so the day count is
        ' carried into the next year.
        Dim ytmp As Integer = 365 + LeapYear(nyy)
        If (tday > ytmp) Then
            tday = tday - ytmp
            nyy = nyy + 1
        End If
        Dim ptmp As Integer = -1
        ' Finds the last month whose 1st is on or before tday. For example, tday = 40 in a common
        ' year meets NumberDays(..., 2, 1) = 32, giving February 9.
        For nmm = 12 To 1 Step -1
            ytmp = NumberDays(nyy, nmm, 1)
            If (tday >= ytmp) Then
                ptmp = tday - ytmp + 1
                Exit For
            End If
        Next

        If (ptmp < 0) Then
            ans(0) = 0 : ans(1) = 0 : ans(2) = 0 : ans(3) = 0
            Get_O2N = True
            Exit Function
        End If

        ans(0) = nyy : ans(1) = nmm : ans(2) = ptmp : ans(3) = 0
        Get_O2N = True
    End Function

    Function Get_N2O(ByVal nyy As Integer, ByVal nmm As Integer, ByVal ndd As Integer) As Boolean
        If Not YmdCheck(nyy, nmm, ndd, 0) Then
            ans(0) = 0 : ans(1) = 0 : ans(2) = 0 : ans(3) = 0
            Get_N2O = True
            Exit Function
        End If

        Dim iTmp As Integer = NumberDays(nyy, nmm, ndd)
        Dim iYear As Integer = nyy
        Call TblExpand(iYear)

        ' Gregorian dates before the first lunar month's start belong to the previous lunar year,
        ' so the day count is moved onto that year's table.
        If (iTmp < otbl(0, 0)) Then
            iYear = iYear - 1
            iTmp = iTmp + 365 + LeapYear(iYear)
            Call TblExpand(iYear)
        End If

        Dim oMonth As Integer = 0   'omm
        Dim oDay As Integer = 0     'odd

        ' Scans month starts from the last down and skips the 0-labelled end marker.
        For i = 12 To 0 Step -1
            If otbl(i, 1) <> 0 Then
                If (otbl(i, 0) <= iTmp) Then
                    oMonth = otbl(i, 1)
                    oDay = iTmp - otbl(i, 0) + 1
                    Exit For
                End If
            End If
        Next

        Dim iFlag As Integer
        ' A negative label marks the leap month, which is returned as a positive month with ans(3)
        ' = 1.
        If oMonth < 0 Then
            iFlag = 1 : oMonth = -oMonth
        Else
            iFlag = 0
        End If

        ans(0) = iYear : ans(1) = oMonth : ans(2) = oDay : ans(3) = iFlag
        Get_N2O = True
    End Function

    ''' <summary>
    ''' Gregorian rule: 2016 gives 1, 1900 gives 0 and 2000 gives 1.
    ''' </summary>
    Function LeapYear(ByVal yy As Integer) As Integer
        Dim rtn As Integer = 0
        If yy Mod 4 = 0 Then rtn = 1
        If yy Mod 100 = 0 Then rtn = 0
        If yy Mod 400 = 0 Then rtn = 1

        Return rtn
    End Function

    ''' <summary>
    ''' Returns the 1-based day of year, so 2016/3/1 gives 31 + 29 + 1 = 61.
    ''' </summary>
    Function NumberDays(ByVal yy, ByVal mm, ByVal dd) As Integer
        nmdays(1) = 28 + LeapYear(yy)
        Dim rtn As Integer = dd
        For i = 1 To mm - 1
            rtn = rtn + nmdays(i - 1)
        Next

        Return rtn
    End Function

    ''' <summary>
    ''' n1 Mod 13 is the leap-month position (0 for none) and n1 / 13 is month 1's start, so n1 =
    ''' 400 gives position 10 and start day 30. Each month is 29 days, plus 1 when bit 12 of n2 is
    ''' set, and n2 is shifted after each month. A 12-month year uses one bit fewer, so n2 is
    ''' shifted once first.
    ''' </summary>
    Function TblExpand(ByVal yy As Integer) As Boolean
        Dim n1 As Integer = o2ntbl(yy - nyymin, 0)      '= o2ntbl[yy-nyymin][0]
        Dim n2 As Integer = o2ntbl(yy - nyymin, 1)
        Dim month As Integer = n1 Mod 13

        n1 = Math.Floor(n1 / 13 + 0.001)
        otbl(0, 0) = n1 : otbl(0, 1) = 1

        Dim maxmm As Integer
        If (month = 0) Then
            n2 = n2 * 2 : maxmm = 12
        Else
            maxmm = 13
        End If

        For i = 1 To maxmm
            otbl(i, 0) = otbl(i - 1, 0) + 29
            otbl(i, 1) = i + 1
            If (n2 >= 4096) Then
                otbl(i, 0) = otbl(i, 0) + 1
            End If
            n2 = (n2 Mod 4096) * 2
        Next

        ' The row after the last month holds the next year's start and is labelled 0.
        otbl(maxmm, 1) = 0
        If (maxmm > 12) Then
            ' Entries after the leap month are relabelled one lower. With position 4 the labels
            ' run 1, 2, 3, 4, -4, 5, ..., 12.
            For i = month + 1 To 12
                otbl(i, 1) = i
            Next
            otbl(month, 1) = -month
        Else
            ' Clears row 13 so that an earlier 13-month year leaves no stale entry.
            otbl(13, 0) = 0
            otbl(13, 1) = 0
        End If

        Return True
    End Function

    Public Sub Startup()
        Call New2Old()  'EXCELからの移植
        MessageBox.Show(ANS1 & vbCrLf & ANS16)
    End Sub

    Function New2Old()
        Call CInput()
        Call Get_N2O(SYY, SMM, SDD)

        ANS2 = "****" : ANS16 = "****" : ANS26 = "****"

        If ans(0) > 0 Then
            ' Prefixes the leap flag to the month, so flag 1 with month 4 gives 14 and flag 0
            ' gives 04.
            ANS1 = "旧暦 " & ans(0) & "/" & CInt(ans(3) & ans(1)).ToString("00") & "/" & ans(2)
            ' The index is (lunar month + day) Mod 6, so month 1, day 1 gives index 2.
            ANS16 = Rokuyou((ans(1) + ans(2)) Mod 6)
        Else
            ANS1 = "変換不能。入力をチェック！"
        End If

        Return True
    End Function

    Function Old2New() As Boolean
        Call CInput()

        Dim nyy As Integer = SYY
        Dim nmm As Integer = SMM
        Dim ndd As Integer = SDD

        Call Get_O2N(nyy, nmm, ndd)

        ANS2 = "**** " : ANS16 = "****" : ANS26 = "****"

        If ans(0) > 0 Then
            ANS1 = "新暦(1) " & ans(0) & "/" & ans(1) & "/" & ans(2)
            ANS16 = Rokuyou((nmm + ndd) Mod 6)
        Else
            ANS1 = "変換不能。入力をチェック！"
            Return True
        End If

        ' Converts again as the leap month of the same number, and ANS2 keeps its placeholder when
        ' the year has no such month.
        Call Get_O2N(nyy, -nmm, ndd)

        If ans(0) > 0 Then
            ANS2 = "新暦(2) " & ans(0) & "/" & ans(1) & "/" & ans(2) & " (旧暦閏月)"
            ANS26 = Rokuyou((nmm + ndd) Mod 6)
        End If

        Return True
    End Function

    Function CInput() As Boolean
        ' Forces the shared inputs to be non-negative before conversion.
        SYY = Math.Floor(Math.Abs(SYY))
        SMM = Math.Floor(Math.Abs(SMM))
        SDD = Math.Floor(Math.Abs(SDD))

        Return True
    End Function

    ''' <summary>
    ''' Starting tomorrow, steps one day at a time until a Monday or Thursday. From a Thursday, the
    ''' result is the following Monday.
    ''' </summary>
    Public Function NextChusenbi() As String
        Dim dt As DateTime
        Dim chusenbi As String

        dt = DateAdd(DateInterval.Day, 1, Now)
        chusenbi = ""
        Do Until chusenbi <> ""
            Select Case dt.DayOfWeek
                Case DayOfWeek.Sunday   'dw0(sun) -> Monday
                    dt = dt.AddDays(1)
                Case DayOfWeek.Monday   'dw1(Mon) -> weekof day
                    chusenbi = dt.ToString("yyyy/MM/dd")
                Case DayOfWeek.Tuesday  'dw2(Tue) -> Wednesday
                    dt = dt.AddDays(1)
                Case DayOfWeek.Wednesday 'dw3(Wed) -> thursday
                    dt = dt.AddDays(1)
                Case DayOfWeek.Thursday 'dw4(Thu) -> weekoftheday
                    chusenbi = dt.ToString("yyyy/MM/dd")
                Case DayOfWeek.Friday   'dw5(Fri) -> Saturday
                    dt = dt.AddDays(1)
                Case DayOfWeek.Saturday 'dw6(Sat) -> Sunday
                    dt = dt.AddDays(1)
            End Select
        Loop
        Return chusenbi
    End Function
End Module
