Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ForJIA2Tests
    Implements IDisposable

    Private Shared ReadOnly Islands As String() = {
        "42-101,福江島,ふくえじま", "42-102,久賀島,ひさかじま", "46-101,種子島,たねがしま", "46-102,屋久島,やくしま"}
    ' 42-101 twice (the second without a name), one unconfirmed line (mark N) and one faulty number.
    Private Shared ReadOnly Log As String() = {
        "2024/05/03,JA6CCC,6,21,CW,21,屋久島町,J,599,JE*,,佐藤,JIA-46-102 屋久島",
        "2024/05/01,JA6AAA,6,7,CW,7.025,五島市,J,599,JE*,,山田,JIA-42-101 福江島",
        "2024/05/02,JA6BBB,6,14,SSB,14,五島市,J,59,JEe,,,JIA#42-101 福江島",
        "2024/05/04,JA6DDD,6,7,CW,7,五島市,J,599,JEN,,鈴木,JIA-42-102 久賀島",
        "2024/05/05,JA6EEE,6,7,CW,7,五島市,J,599,JE*,,田中,JIA-42-999 不明島"}

    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
    Private ReadOnly form As New Global.ForJIA2.ForJIA2()

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own temporary folder and
    ''' its own form; Show is needed because PerformClick does nothing on a button that cannot be
    ''' selected, and a hidden form's buttons cannot be.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(dir)
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The form is disposed before its folder is deleted, and the delete is recursive so the
        ' written output files go with it.
        form.Dispose()
        Directory.Delete(dir, True)
    End Sub

    Private Function Invoke(name As String, ParamArray args As Object()) As Object
        ' Calls a private instance method of the form by name; a wrong name makes GetMethod return
        ' Nothing and the call throws.
        Return form.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, args)
    End Function

    Private Sub Click(button As String)
        ' Looks the button up by its Name among the form's top-level controls.
        DirectCast(form.Controls(button), Button).PerformClick()
    End Sub

    Private Function Output(name As String) As String()
        ' Reads with the same encoding Run writes with, so the Japanese text matches the expected
        ' strings.
        Return File.ReadAllLines(Path.Combine(dir, name), Text.Encoding.Default)
    End Function

    ' Sets the form's own paths where its file dialogs would, then runs its LoadData.
    Private Function Run(lines As String()) As String()
        File.WriteAllLines(Path.Combine(dir, "loglist.csv"), lines, Text.Encoding.Default)
        File.WriteAllLines(Path.Combine(dir, "jia.csv"), Islands, Text.Encoding.Default)
        ' Each entry is "private field:file name"; the file names contain no colon, so Split gives
        ' exactly two parts.
        For Each field In {"path:loglist.csv", "jiapath:jia.csv", "pathsave:ShinseiJia.csv", "workpath:JIAwork.csv"}
            Dim pair = field.Split(":"c)
            form.GetType().GetField(pair(0), BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, Path.Combine(dir, pair(1)))
        Next
        ' LoadData reads the log and island files through those fields and writes ShinseiJia.csv,
        ' plus JIAwork.csv when the check list is on.
        Invoke("LoadData")
        Return Output("ShinseiJia.csv")
    End Function

    <Fact>
    Public Sub StartKeepsTheMainWindowOpen()
        Dim exe = GetType(Global.ForJIA2.ForJIA2).Assembly.Location
        ' Runs the built program under mono in the test folder, outside the test process.
        Using p = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .WorkingDirectory = dir})
            ' The program should still be running after five seconds; if it is, it is killed so it
            ' does not linger, and if it already exited the assertion fails.
            Dim exited = p.WaitForExit(5000)
            If Not exited Then p.Kill()
            Assert.False(exited)
        End Using
    End Sub

    <Fact>
    Public Sub ApplicationFileListsEveryIslandWithItsKeptContact()
        ' Of the 5 log lines, the unconfirmed one (mark N) and the one with 42-999 drop out,
        ' leaving 3 confirmed contacts on 2 islands; 42-101 keeps JA6BBB, the later of its two
        ' lines, and its empty name column shows as QTH不明.
        Dim expected = {"入力件数 5", "JIA-QSL-CFM件数 3 重複有り", "交信島数 2", "島リスト 全数 4",
            "ＪＩＡ　ＱＳＬＣＡＲＤ　ＬＩＳＴ  " & DateString, "",
            "長崎県（４２）", "42-101,福江島,ふくえじま,QTH不明,2024/05/02,JA6BBB,14,五島市", "42-102,久賀島,ひさかじま", "",
            "鹿児島県（４６）", "46-101,種子島,たねがしま", "46-102,屋久島,やくしま,佐藤,2024/05/03,JA6CCC,21,屋久島町", "",
            ",,,,,合計,2", "", "JIA番号に不備が1件ありました。", "島番号？" & Log(4)}
        Assert.Equal(expected, Run(Log))
        Dim shown = DirectCast(form.Controls("ListBox1"), ListBox).Items.Cast(Of String)().ToList()
        ' The first six lines are the summary and the blank line after it; the list box is checked
        ' for each heading and island line, leaving out blank lines and the total line that starts
        ' with commas.
        For Each line In expected.Skip(6).Where(Function(s) s <> "" AndAlso Not s.StartsWith(","))
            Assert.Contains(line, shown)
        Next
        Assert.Contains("交信局数合計　2", shown)
    End Sub

    <Fact>
    Public Sub CheckListIsWrittenOnlyWhenAsked()
        ' Button4 turns the check list on, so JIAwork.csv lists every confirmed contact ("---")
        ' and then the list without duplicates ("--").
        Click("Button4")
        Run(Log)
        Assert.Equal({"JIA-QSL-CFM件数 3 重複有り",
            "42-101---山田,2024/05/01,JA6AAA,7,五島市", "42-101---QTH不明,2024/05/02,JA6BBB,14,五島市",
            "46-102---佐藤,2024/05/03,JA6CCC,21,屋久島町", "", "重複無しリスト2",
            "42-101--QTH不明,2024/05/02,JA6BBB,14,五島市", "46-102--佐藤,2024/05/03,JA6CCC,21,屋久島町",
            "交信島数 2"}, Output("JIAwork.csv"))
        ' After Button5 the work file is still written, but it holds only the two count lines.
        Click("Button5")
        Run(Log)
        Assert.Equal({"JIA-QSL-CFM件数 3 重複有り", "交信島数 2"}, Output("JIAwork.csv"))
    End Sub

    <Fact>
    Public Sub NewReceiptMarksReplaceTheOldOnes()
        ' 決定 shows each mark in a message box; the timer closes them.
        Using closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        ' The tick runs on the UI thread while a message box is
                                        ' modal, and it closes every open form except the main
                                        ' one.
                                        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot form).ToList()
                                            box.Close()
                                        Next
                                    End Sub
            closer.Start()
            ' With marks e and N, only JA6BBB (42-101) and JA6DDD (42-102) count, so the total is
            ' 2 and 46-102 is left without a contact.
            form.Controls("TextBox1").Text = "eN"
            Click("Button3")
            Dim result = Run(Log)
            Assert.Equal("JIA-QSL-CFM件数 2 重複有り", result(1))
            Assert.Contains("42-102,久賀島,ひさかじま,鈴木,2024/05/04,JA6DDD,7,五島市", result)
            Assert.Contains("46-102,屋久島,やくしま", result)
            ' A single character is the one accepted mark.
            form.Controls("TextBox1").Text = "N"
            Click("Button3")
            ' Only JA6DDD carries N, so one contact remains.
            Assert.Equal("JIA-QSL-CFM件数 1 重複有り", Run(Log)(1))
        End Using
    End Sub

    <Fact>
    Public Sub QuitClosesTheWindow()
        Click("Button2")
        ' Closing a form opened with Show disposes it.
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub FaultyNumbersAreListedWithTheirReason()
        ' Each line has a different fault: a number NumberCheckFunc gives as "ketu", a prefecture
        ' with no islands, letters in place of the prefecture, a number with no island name after
        ' it, and empty remarks.
        Dim faulty = {
            "2024/06/01,JA6FFF,6,7,CW,7,五島市,J,599,JE*,,一,JIA-42-165 欠番",
            "2024/06/02,JA1GGG,1,7,CW,7,市,J,599,JE*,,二,JIA-02-101 無県",
            "2024/06/03,JA6HHH,6,7,CW,7,市,J,599,JE*,,三,JIA-AB-101 文字",
            "2024/06/04,JA6III,6,7,CW,7,市,J,599,JE*,,四,JIA-42-101",
            "2024/06/05,JA6JJJ,6,7,CW,7,市,J,599,JE*,,五,"}
        Dim result = Run(faulty)
        ' Both the missing name and the empty remarks are reported as 不明.
        Assert.Equal({"JIA番号に不備が5件ありました。", "欠番？" & faulty(0), "県番号？" & faulty(1), "県番号？" & faulty(2), "不明？" & faulty(3), "不明？" & faulty(4)},
                     result.Skip(result.Length - 6))
    End Sub

    <Theory>
    <InlineData("JIA-42-101 x", "42-101")>
    <InlineData("JIA#42-101 x", "42-101")>
    <InlineData("JIA42-101 xy", "42-101")>
    <InlineData("JIA island JIA-46-102 x", "46-102")>
    <InlineData("JIA-42-161-2 x", "42-161-2")>
    <InlineData("JIA-42-101", "")>
    <InlineData("Fukue JIA-42", "")>
    <InlineData("JIA-4210 1xx", "")>
    <InlineData("JIA-AB-101 x", "ken")>
    Public Sub JiaNumberIsFoundInTheRemarks(remarks As String, expected As String)
        ' The number may follow JIA with "-", "#" or nothing, and it may come after other text; a
        ' number with no following name gives "", and letters in the prefecture part give "ken".
        Assert.Equal(expected, Invoke("RmksCheckFunc", remarks, ""))
    End Sub

    <Theory>
    <InlineData("05-101", "101")>
    <InlineData("42-100", "")>
    <InlineData("42-176", "")>
    <InlineData("42-1x1", "")>
    <InlineData("42-165", "ketu")>
    <InlineData("35-130", "ketu")>
    <InlineData("02-101", "nashi")>
    Public Sub IslandNumbersAreCheckedAgainstThePrefectureLimits(number As String, expected As String)
        ' A valid number gives its island part; numbers outside the prefecture's range or with
        ' non-digits give ""; 02 gives "nashi", which matches the 県番号？ reason above.
        Assert.Equal(expected, Invoke("NumberCheckFunc", number, ""))
    End Sub

    <Theory>
    <InlineData("7.025", "7")>
    <InlineData("430", "435")>
    <InlineData("52", "50")>
    <InlineData("145/435", "SAT")>
    <InlineData("SAT", "Sat")>
    <InlineData("999", "??? Check")>
    Public Sub BandsAreNamed(band As String, expected As String)
        ' Frequencies are mapped to band names, so 7.025 becomes 7 and 52 becomes 50; a value that
        ' matches no band gives "??? Check".
        Assert.Equal(expected, Invoke("BandCheckFunc", band, ""))
    End Sub

    <Theory>
    <InlineData("01", "北海道（０１）")>
    <InlineData("47", "沖縄県（４７）")>
    <InlineData("02", "caption")>
    Public Sub PrefectureHeadingsAreNamed(code As String, expected As String)
        ' Prefectures with a name get a full-width heading; for 02, the second argument is
        ' returned unchanged.
        Assert.Equal(expected, Invoke("KenmeiCheckFunc", code, "caption"))
    End Sub

End Class
