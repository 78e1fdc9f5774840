' Builds a JIA island application list from a comma-separated QSO log. Button1_Click_1 picks a
' base folder and file paths through dialogs, then calls LoadData. LoadData keeps the log lines
' that carry an accepted QSL mark and extracts a JIA number from their remarks using RmksCheckFunc
' and NumberCheckFunc. It sorts the accepted QSOs by number and keeps one per number, then matches
' them against the island list in jia.csv, grouping rows under prefecture headings from
' KenmeiCheckFunc. The helpers pass state through class fields such as rmks, jia_nr_all, jianrup
' and jianrdn, so they only work one at a time, in the order LoadData calls them.
Imports System.IO

Public Class ForJIA2

    Dim pathsave As String
    Dim path As String
    Dim jiapath As String = "jia.csv"
    Dim workpath As String = "JIAwork.csv"
    ''' <summary>
    ''' 1 (set by Button4) adds the sorted and deduplicated lists to ListBox1 and the work file and
    ''' makes saveworkFileName ask for a path; 0 (Button5) skips both.
    ''' </summary>
    Dim itiranflg As Integer = 0
    Dim konma As Integer
    ''' <summary>
    ''' Set to 1 when any file dialog is cancelled; Button1_Click_1 then ends the application.
    ''' Nothing in this class sets it back to 0.
    ''' </summary>
    Dim jumpflag As Integer
    ''' <summary>
    ''' Base folder put directly in front of default file names, so it needs a trailing backslash,
    ''' e.g. "D:\JIA\" &amp; "jia.csv".
    ''' </summary>
    Dim drvmoji As String
    Dim qslmark As String
    ''' <summary>
    ''' A log line counts only when the third character of its QSL remarks field equals qslmk1 or
    ''' qslmk2; Button3 replaces both.
    ''' </summary>
    Dim qslmk1 As String = "*"
    Dim qslmk2 As String = "e"
    Dim qso As String
    Dim owari As String = " 終了しました。 申請してね！"
    Dim stakk As String
    Dim rmks As String
    Dim jianrup As String
    Dim jia_ken As String
    Dim jia_nr_all As String
    Dim jianrdn As String
    Dim jianrdnlimit As String
    Dim l As Integer
    Dim jia_ari As Integer
    Dim k As Integer

    ''' <summary>
    ''' On cancel jumpflag is set, but path still takes the dialog's FileName, which is the preset
    ''' default name.
    ''' </summary>
    Private Sub loadFileName()
        Dim fd As New OpenFileDialog()
        fd.FileName = drvmoji & "loglist.csv"
        fd.InitialDirectory = drvmoji
        fd.Filter = "HTMLファイル(*.html;*.htm)|*.html;*.htm|すべてのファイル(*.*)|*.*"
        ' Index 2 is the all-files entry, so the preset .csv name is shown and can be picked.
        fd.FilterIndex = 2
        fd.Title = "開くファイルを選択してください"
        fd.RestoreDirectory = True
        fd.CheckFileExists = True
        fd.CheckPathExists = True
        If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Console.WriteLine(fd.FileName)
        Else
            jumpflag = 1
        End If
        path = fd.FileName
    End Sub

    Private Sub saveFileName()
        Dim fd As New SaveFileDialog()
        fd.FileName = drvmoji & "ShinseiJia.csv"
        fd.InitialDirectory = drvmoji
        fd.Filter = "HTMLファイル(*.html;*.htm)|*.html;*.htm|すべてのファイル(*.*)|*.*"
        fd.FilterIndex = 2
        fd.Title = "保存先のファイルを選択してください"
        fd.RestoreDirectory = True
        fd.OverwritePrompt = True
        fd.CheckPathExists = True
        If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Console.WriteLine(fd.FileName)
        Else
            jumpflag = 1
        End If
        pathsave = fd.FileName
    End Sub

    ''' <summary>
    ''' With itiranflg 0 no dialog appears and workpath keeps its current value, initially the
    ''' relative "JIAwork.csv". LoadData still creates that file and writes only the summary counts
    ''' to it.
    ''' </summary>
    Private Sub saveworkFileName()
        If itiranflg = 0 Then

        Else
            Dim fd As New SaveFileDialog()
            fd.FileName = drvmoji & "JIAwork.csv"
            fd.InitialDirectory = drvmoji
            fd.Filter = "HTMLファイル(*.html;*.htm)|*.html;*.htm|すべてのファイル(*.*)|*.*"
            fd.FilterIndex = 2
            fd.Title = "保存先のファイルを選択してください"
            fd.RestoreDirectory = True
            fd.OverwritePrompt = True
            fd.CheckPathExists = True
            If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Console.WriteLine(fd.FileName)
            Else
                jumpflag = 1
            End If
            workpath = fd.FileName
        End If
    End Sub


    ''' <summary>
    ''' Works in four passes: read the log into wr, parse accepted lines into rc (JIA number) and ac
    ''' (QSO row) pairs, sort and deduplicate the pairs, then write one row per island in jia.csv.
    ''' path, pathsave, workpath and jiapath must be set first.
    ''' </summary>
    Private Sub LoadData()

        Dim kenmei As String       ' 局名
        Dim kn As Integer = 0      ' 局数
        Dim yr As Integer = 0    ' JIA番号の不備件数
        Dim separator As Char() = ",".ToCharArray()

        Dim sw As StreamWriter
        Dim sw2 As StreamWriter

        Dim lstsw As Boolean
        Dim filestr As StreamReader
        Dim tmp As String
        Dim i As Integer
        Dim j As Integer
        Dim st As String
        Dim Area As String
        Dim Call_Name As String
        Dim Band As String
        Dim JST1 As String
        Dim QTH As String
        Dim Mode1 As String
        Dim Rst As String
        Dim QslRmks As String
        Dim QslCard As String
        Dim Memo As String

        Dim Frequency As String
        Dim last_ken As String
        Dim tmp_ken As String

        last_ken = ""
        Area = ""


        j = 0
        ' yr is the next free slot in vc, so after the loop yr - 1 is the number of rejected
        ' lines.
        yr = 1
        kn = 0
        Dim kc As Integer
        Dim x As Integer
        Dim y As Integer
        Dim hit As Integer
        ' wr holds at most 3500 log lines, and qmyk, qmy and kmy hold at most 450 island rows.
        ' Index 0 is never filled because each counter is incremented before it is stored.
        Dim rc(3500) As String
        Dim ac(3500) As String
        Dim vc(3500) As String
        Dim wr(3500) As String
        Dim qmyk(450) As String
        Dim qmy(450) As String
        Dim kmy(450) As String
        Dim ky As String
        Dim cl As String
        Dim cn As String
        Dim cy As Integer
        Dim tmpc As String

        ' Both outputs are overwritten before the log is read and use Encoding.Default, the same
        ' encoding used for reading the log and jia.csv.
        sw = New StreamWriter(pathsave, False, System.Text.Encoding.Default)
        sw2 = New StreamWriter(workpath, False, System.Text.Encoding.Default)

        lstsw = My.Computer.FileSystem.FileExists(path)
        If lstsw = True Then
            filestr = New StreamReader(path, System.Text.Encoding.Default)
            Do While filestr.Peek() >= 0

                st = filestr.ReadLine()
                ' Quotes are removed so quoted fields split cleanly; a comma inside a quoted field
                ' still splits it.
                st = st.Replace("""", "")
                j = j + 1

                wr(j) = st
            Loop
            filestr.Close()
        End If

        sw.WriteLine("入力件数 " & j)

        For cy = 1 To j

            st = wr(cy)
            ' Each line needs at least 12 fields; log_field(11) throws otherwise.
            Dim log_field() As String = st.Split(separator)
            ' The raw line is kept so a rejected line can be reported as it stands.
            stakk = st

            ' JIA　QSL CFM LIST


            JST1 = log_field(0)
            Call_Name = log_field(1)
            Area = log_field(2)
            Frequency = log_field(3)
            Mode1 = log_field(4)
            Band = log_field(5)
            QTH = log_field(6)
            QslCard = log_field(7)
            Rst = log_field(8)
            QslRmks = log_field(9)
            Memo = log_field(10)

            kenmei = log_field(11)      ' 局名
            If kenmei = "" Then        ' 局名無しならば　QTH不明
                kenmei = "QTH不明"
            End If
            ' Remarks shorter than three characters are skipped and are not counted as faulty.
            If QslRmks.Length < 3 Then
                GoTo L010
            End If
            qslmark = QslRmks.Substring(2, 1)

            If qslmark <> qslmk1 And qslmark <> qslmk2 Then
                GoTo L010                 '受領マークが無い時は次へ
            End If

            ' kc is the total length of the twelve parsed fields. Adding the twelve commas in
            ' front of field 12 gives the offset where the remarks text starts.
            kc = JST1.Length + Call_Name.Length + Area.Length + Frequency.Length + Mode1.Length + Band.Length + QTH.Length + QslCard.Length + Rst.Length + QslRmks.Length + Memo.Length + kenmei.Length

            'ここから下は申請書を書く
            If kenmei <> "QTH不明" Then
                ' An empty name was replaced by the five-character "QTH不明", which makes kc five
                ' too large, so kc + 7 gives the same start as kc + 12. Example: fields totalling
                ' 40 characters give 52 either way. A line needs a thirteenth field, even an empty
                ' one; otherwise the start lies past the end and Substring throws.
                rmks = st.Substring(kc + 12)
            Else
                rmks = st.Substring(kc + 7)
            End If
            ' RmksCheckFunc returns "" for an unusable remark, "ken" when no numeric code follows
            ' "JIA", and otherwise a number such as "42-101". Me.Text is only the starting value
            ' of its check parameter.
            jia_nr_all = RmksCheckFunc(rmks, Me.Text)

            If jia_nr_all = "" Then
                vc(yr) = "不明？" & stakk
                yr = yr + 1     ' JIA番号に不備ありカウント
                GoTo L010
            Else
                If jia_nr_all = "ken" Then
                    vc(yr) = "県番号？" & stakk
                    yr = yr + 1     ' JIA番号に不備ありカウント 
                    GoTo L010
                End If
            End If

            ' Any result other than "", "ketu" or "nashi" is a limit string and means the number
            ' is accepted.
            jianrdnlimit = NumberCheckFunc(jia_nr_all, Me.Text)

            If jianrdnlimit = "" Then
                vc(yr) = "島番号？" & stakk
                yr = yr + 1     ' JIA番号に不備ありカウント
                GoTo L010
            Else
                If jianrdnlimit = "ketu" Then
                    vc(yr) = "欠番？" & stakk
                    yr = yr + 1     ' JIA番号に不備ありカウント
                    GoTo L010
                Else
                    If jianrdnlimit = "nashi" Then
                        vc(yr) = "県番号？" & stakk
                        yr = yr + 1     ' JIA番号に不備ありカウント
                        GoTo L010
                    End If
                End If
            End If

            Band = BandCheckFunc(Band, Me.Text)

            kn = kn + 1     ' JIA島数カウント
            ' The row is kenmei,JST1,Call_Name,Band,QTH; it is later appended after the matching
            ' island row.
            qso = kenmei & "," & JST1 & "," & Call_Name & "," & Band & "," & QTH

            rc(kn) = jia_nr_all
            ac(kn) = qso

L010:
            stakk = ""

        Next

        yr = yr - 1

        ListBox1.Items.Add("入力件数 " & j)
        ListBox1.Items.Add("JIA-QSL-CFM件数 " & kn & " 重複有り")
        sw.WriteLine("JIA-QSL-CFM件数 " & kn & " 重複有り")
        sw2.WriteLine("JIA-QSL-CFM件数 " & kn & " 重複有り")


        '-------------------------------------------------
        '　島で重複リストを並べ換え
        '------------------------------------------------

        For cy = 1 To kn
            ' Exchange sort on the string key rc, swapping ac alongside so the pairs stay aligned.
            ' For the fixed "NN-NNN" shape, string order matches numeric order. Equal keys need
            ' not keep their log order.
            For y = cy + 1 To kn

                If rc(cy) > rc(y) Then
                    tmpc = rc(cy)
                    rc(cy) = rc(y)
                    rc(y) = tmpc
                    tmp = ac(cy)
                    ac(cy) = ac(y)
                    ac(y) = tmp
                End If

            Next
        Next

        If itiranflg = 1 Then

            ListBox1.Items.Add("Sort後、重複有り")

            For cy = 1 To kn
                ListBox1.Items.Add(rc(cy) & "---" & ac(cy))
                sw2.WriteLine(rc(cy) & "---" & ac(cy))
            Next cy

            ListBox1.Items.Add("")
            sw2.WriteLine("")

        End If


        y = 1

        cy = 1
        x = 0

        ' Compacts runs of equal keys in place, keeping the last pair of each run. Example with rc
        ' = 10-101, 10-101, 12-101 and kn 3: cy 2 matches; cy 3 differs, so slot 1 gets entry 2;
        ' cy 4 reads the unset rc(4), which is unequal, so slot 2 gets entry 3 and x ends at 2. x
        ' never passes cy - 1, so writes only land on slots already read. With kn 0 the loop does
        ' not run and x is 0.
        Do While cy <= kn
            cy = cy + 1
            If rc(y) = rc(cy) Then

                Continue Do

            End If
            x = x + 1

            rc(x) = rc(cy - 1)
            ac(x) = ac(cy - 1)
            y = cy
        Loop

        ListBox1.Items.Add("交信島数 " & x.ToString())

        If itiranflg = 1 Then

            ListBox1.Items.Add("重複無しリスト")
            sw2.WriteLine("重複無しリスト" & x.ToString())

            For cy = 1 To x
                ListBox1.Items.Add(rc(cy) & "--" & ac(cy))

                sw2.WriteLine(rc(cy) & "--" & ac(cy))
            Next
            ListBox1.Items.Add("")
        End If

        sw.WriteLine("交信島数 " & x.ToString())

        sw2.WriteLine("交信島数 " & x.ToString())

        cy = 0

        lstsw = My.Computer.FileSystem.FileExists(jiapath)


        If lstsw = True Then
            ' Each line needs at least three comma fields: an island number in the same form as
            ' rc, then two columns copied into the output. If the file is absent, cy stays 0 and
            ' no island rows are written.
            filestr = New StreamReader(jiapath, System.Text.Encoding.Default)
            Do While filestr.Peek() >= 0

                st = filestr.ReadLine()
                Dim jia_field() As String = st.Split(separator)

                cy = cy + 1
                qmyk(cy) = jia_field(0)
                qmy(cy) = jia_field(1)
                kmy(cy) = jia_field(2)
            Loop
            filestr.Close()
        End If

        ListBox1.Items.Add("島リスト 全数 " & cy)

        sw.WriteLine("島リスト 全数 " & cy)

        ListBox1.Items.Add("以下は完成申請書")
        ListBox1.Items.Add("")

        ' DateString is the current date as month-day-year text.
        ListBox1.Items.Add("ＪＩＡ　ＱＳＬＣＡＲＤ　ＬＩＳＴ  " & DateString)
        sw.WriteLine("ＪＩＡ　ＱＳＬＣＡＲＤ　ＬＩＳＴ  " & DateString)
        i = 1

        hit = 0

        ' kn is reused from here on as the island-list count.
        kn = cy

        For cy = 1 To kn

            cl = qmyk(cy)
            ky = qmy(cy)
            cn = kmy(cy)

            qso = cl & "," & ky & "," & cn

            ' Linear search of the deduplicated numbers. Each island matches at most one entry, so
            ' hit counts the islands worked.
            For j = 1 To x

                If cl = rc(j) Then
                    qso = cl & "," & ky & "," & cn & "," & ac(j)
                    hit = hit + 1
                    Exit For
                End If

            Next

            ' cl needs at least two characters. A heading is written whenever this prefix differs
            ' from the previous row, so rows of one prefecture stay together only if jia.csv lists
            ' them together.
            tmp_ken = cl.Substring(0, 2)
            tmp_ken = KenmeiCheckFunc(tmp_ken, Me.Text)

            If last_ken <> tmp_ken Then

                ListBox1.Items.Add("")
                ListBox1.Items.Add(tmp_ken)

                sw.WriteLine("")
                sw.WriteLine(tmp_ken)
            End If

            last_ken = tmp_ken

            ListBox1.Items.Add(qso)
            sw.WriteLine(qso)

        Next


        ListBox1.Items.Add("交信局数合計　" & hit.ToString())
        sw.WriteLine("")
        ' Five leading commas put the label in the sixth column and the total in the seventh.
        sw.WriteLine(",,,,,合計," & hit.ToString())
        sw.WriteLine("")


        If yr > 0 Then

            ListBox1.Items.Add("")
            ListBox1.Items.Add("JIA番号に不備が" & yr & "件ありました。")
            sw.WriteLine("JIA番号に不備が" & yr & "件ありました。")

            ' vc(1) to vc(yr) hold the rejected lines, each with its reason prefixed.
            For i = 1 To yr
                ListBox1.Items.Add(vc(i))
                sw.WriteLine(vc(i))
            Next

        End If

        sw.Close()
        sw2.Close()

    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        ' ListBox3.Text is the selected entry; with no selection the folder falls back to
        ' "D:\JIA\".
        drvmoji = ListBox3.Text            'Drvmoji 　ドライブレター
        If drvmoji = "" Then
            drvmoji = "D:\JIA\"
        Else

        End If
        If itiranflg = 0 Then
            ' ”一覧JIAｗork.csvを作成する”Flug 
            MessageBox.Show(
    drvmoji & " を選びました。JIA申請用のファイル(csv)を作ります。",
    "ForJIAkan11 V1.5  by NORSATIX")
        Else
            MessageBox.Show(
    drvmoji & " を選びました。JIA申請用のファイル(csv)と一覧ファイル(csv)を作ります。",
    "ForJIAkan11 V1.5  by NORSATIX")
        End If
        ' jia.csv is always read from the chosen folder, never through a dialog.
        jiapath = drvmoji & "jia.csv"
        ListBox1.Items.Clear()
        loadFileName()      ' ファイル設定ウインドウを開き申請用 loglist.ｃｓｖ　を選択
        ' End stops the whole application immediately, not just this form.
        If jumpflag = 1 Then
            End
        End If

        Call saveFileName()     ' Shinsetuyou ShinseiJia.csv　を指定、問い合わせあり。
        If jumpflag = 1 Then
            End
        End If
        saveworkFileName()   '　一覧JiAwork.csv　指般

        If jumpflag = 1 Then
            End
        End If

        ListBox1.Items.Clear()

        Call LoadData()
        MessageBox.Show(owari,
                                                      "JIA-Tool"
)

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The first two characters of TextBox1 become the two accepted marks; a missing one accepts
        ' nothing.
        qslmk1 = Mid(TextBox1.Text, 1, 1)
        qslmk2 = Mid(TextBox1.Text, 2, 1)
        MessageBox.Show(qslmk1, "QSL受領マーク1")
        MessageBox.Show(qslmk2, "QSL受領マーク2")

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' The flag is read on the next Button1 click, both by saveworkFileName and by LoadData.
        itiranflg = 1
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        itiranflg = 0
    End Sub

    ''' <summary>
    ''' Finds "JIA" in the remarks and returns the code and island number after it, or "" or "ken".
    ''' It writes the class fields rmks, l, jia_ari, jianrup, jia_ken, k and jia_nr_all, and returns
    ''' jia_nr_all.
    ''' </summary>
    Private Function RmksCheckFunc(text As String, check As String) As String           ' jiaチェックファンクション

        rmks = text
        l = rmks.Length

        ' Remarks of 4 to 10 characters are rejected outright; shorter or longer ones go on.
        If l > 3 And l < 11 Then
            jia_nr_all = ""
            GoTo L010
        End If

        ' InStr gives 0 when "JIA" is absent, so the Mid below then reads from the third
        ' character.
        jia_ari = InStr(rmks, "JIA")
        ' InStr and Mid are 1-based, so position jia_ari + 3 is the first character after "JIA".
        ' Example: "xJIA-42-101" gives 2, and Mid(rmks, 5) is "-42-101". Past the end it is "".
        jianrup = Mid(rmks, jia_ari + 3)

        l = jianrup.Length()
        ' At least eight characters must follow "JIA", counting the rest of the log line. Example:
        ' "JIA-42-101,x" leaves "-42-101,x", which is nine characters.
        If l < 8 Then
            jia_nr_all = ""
            GoTo L010
        End If

        jianrup = Mid(rmks, jia_ari + 3, 1)
        ' An optional "-" or "#" after JIA is skipped. Substring is 0-based, so jia_ari + 3 starts
        ' past the separator; for "JIA-42-101,x", jia_ari is 1 and Substring(4) is "42-101,x".
        If jianrup = "-" Or jianrup = "#" Then
            rmks = rmks.Substring(jia_ari + 3)
        Else
            rmks = rmks.Substring(jia_ari + 2)
        End If


        jia_ken = Mid(rmks, 1, 2)

        ' If the two characters form an integer, the code is taken from here; otherwise the search
        ' moves on to a later "JIA".
        If Integer.TryParse(jia_ken, k) Then

            If jia_ken > 0 Or jia_ken < 48 Then
            End If

        Else
            ' Takes the original text from 0-based index jia_ari + 2 and searches it for another
            ' "JIA". With none, or no integer after it, the result is "ken".
            rmks = text.Substring(jia_ari + 2)
            jia_ari = InStr(rmks, "JIA")
            If jia_ari = 0 Then
                jia_nr_all = "ken"
                GoTo L010
            End If
            jianrup = rmks.Substring(jia_ari + 2)
            l = jianrup.Length()
            If l < 8 Then
                jia_nr_all = ""
                GoTo L010
            End If

            jianrup = Mid(rmks, jia_ari + 3, 1)

            If jianrup = "-" Or jianrup = "#" Then
                rmks = rmks.Substring(jia_ari + 3)
            Else
                rmks = rmks.Substring(jia_ari + 2)
            End If

            jia_ken = Mid(rmks, 1, 2)

            If Not Integer.TryParse(jia_ken, k) Then
                jia_nr_all = "ken"
                GoTo L010
            End If
        End If


        ' Six characters form the number, "NN-NNN"; only "42-161" keeps eight.
        jia_nr_all = Mid(rmks, 1, 6)
        If jia_nr_all = "42-161" Then
            jia_nr_all = Mid(rmks, 1, 8)
        End If

        jianrdn = Mid(jia_nr_all, 3, 1)
        ' The third character must be "-", so "421011" gives "".
        If jianrdn <> "-" Then
            jia_nr_all = ""
            GoTo L010
        Else

        End If
L010:
        check = jia_nr_all

        Return check

    End Function
    ''' <summary>
    ''' For "42-101", jianrup gets "42" and jianrdn gets "101". Returns "" when the island part is
    ''' not an integer, is below 101, or exceeds its code's limit; "ketu" for two listed numbers;
    ''' "nashi" for a code not in the table; otherwise the limit itself.
    ''' </summary>
    Private Function NumberCheckFunc(text As String, check As String) As String         ' jia_numberチェックファンクション
        jianrup = Mid(text, 1, 2)                       ' 県番号

        jianrdn = Mid(text, 4, 3)                        ' 島番号

        If Integer.TryParse(jianrdn, k) Then                  ' 島が数字なら

            ' The string is compared with an integer, so the comparison is numeric; "099" gives 99
            ' and is rejected.
            If jianrdn < 101 Then
                check = ""
                GoTo L011
            End If

            Select Case jianrup
                Case "01"
                    check = "105"
                Case "05"
                    check = "101"
                Case "06"
                    check = "111"
                Case "08"
                    check = "102"
                Case "10"
                    check = "113"
                Case "11"
                    check = "104"
                Case "12"
                    check = "101"
                Case "18"
                    check = "102"
                Case "20"
                    check = "103"
                Case "21"
                    check = "108"
                Case "23"
                    check = "101"
                Case "26"
                    check = "103"
                Case "27"
                    check = "106"
                Case "30"
                    check = "102"
                Case "31"
                    check = "119"
                Case "32"
                    check = "106"
                Case "33"
                    check = "134"
                Case "35"
                    check = "137"
                    ' For codes 35 and 42, one island number each is flagged "ketu" instead of
                    ' being checked against the limit.
                    If jianrdn = "130" Then
                        check = "ketu"
                    End If
                Case "36"
                    check = "127"
                Case "37"
                    check = "106"
                Case "38"
                    check = "137"
                Case "39"
                    check = "106"
                Case "40"
                    check = "110"
                Case "41"
                    check = "109"
                Case "42"
                    check = "175"
                    If jianrdn = "165" Then
                        check = "ketu"
                    End If
                Case "43"
                    check = "121"
                Case "44"
                    check = "109"
                Case "45"
                    check = "104"
                Case "46"
                    check = "131"
                Case "47"
                    check = "149"
                Case Else
                    check = "nashi"
            End Select
            ' Both sides are strings, so they compare character by character; for three digits
            ' this is numeric order, so "180" fails against "175" while "170" passes. Digits sort
            ' before letters, so "ketu" and "nashi" are kept.
            If jianrdn > check Then
                check = ""
            End If
L011:

        Else
            check = ""
        End If

        Return check


    End Function

    ''' <summary>
    ''' Drops everything from the first ".", folds prefixes, then maps through the table. Examples:
    ''' "7.025" gives "7", "3.5" gives "3.5", "144.10" gives "145", "430" gives "435", "52" gives
    ''' "50". Unlisted values such as "1200" come back as "??? Check".
    ''' </summary>
    Private Function BandCheckFunc(text As String, check As String) As String           ' jiabandファンクション
        konma = 0
        konma = InStr(text, ".")
        If konma > 0 Then
            ' InStr is 1-based, so Substring(0, konma - 1) keeps the characters before the dot; a
            ' leading dot leaves "".
            text = text.Substring(0, konma - 1)

        End If

        ' Anything beginning "43" but the satellite pair maps to 435 and anything beginning "5" to
        ' 50, before the table lookup.
        If Mid(text, 1, 2) = "43" And text <> "435/145" Then
            text = "435"
        End If

        If Mid(text, 1, 1) = "5" Then
            text = "50"
        End If

        Select Case text
            Case "1"
                check = "1.9"
            Case "3"
                check = "3.5"
            Case "7"
                check = "7"
            Case "10"
                check = "10"
            Case "14"
                check = "14"
            Case "18"
                check = "18"
            Case "21"
                check = "21"
            Case "24"
                check = "24"
            Case "28"
                check = "28"
            Case "29"       'バンドダンプ　バグ対応
                check = "28"
            Case "50"
                check = "50"
            Case "144"
                check = "145"
            Case "145"
                check = "145"
            Case "435"
                check = "435"
            Case "145/29"
                check = "SAT"
            Case "145/435"
                check = "SAT"
            Case "435/145"
                check = "SAT"
            Case "SAT"
                check = "Sat"
            Case Else
                check = "??? Check"

        End Select
        Return check

    End Function

    ''' <summary>
    ''' Maps a two-digit code to a heading with the full-width code in brackets. For a code not in
    ''' the table it returns kent unchanged, which LoadData passes in as the form caption.
    ''' </summary>
    Private Function KenmeiCheckFunc(kentext As String, kent As String) As String         ' 県名ファンクション

        Select Case kentext
            Case "01"
                kent = "北海道（０１）"
            Case "05"
                kent = "山形県（０５）"
            Case "06"
                kent = "宮城県（０６）"
            Case "08"
                kent = "新潟県（０８）"
            Case "10"
                kent = "東京都（１０）"
            Case "11"
                kent = "神奈川県（１１）"
            Case "12"
                kent = "千葉県（１２）"
            Case "18"
                kent = "静岡県（１８）"
            Case "20"
                kent = "愛知県（２０）"
            Case "21"
                kent = "三重県（２１）"
            Case "23"
                kent = "滋賀県（２３）"
            Case "26"
                kent = "和歌山県（２６）"
            Case "27"
                kent = "兵庫県（２７）"
            Case "30"
                kent = "石川県（３０）"
            Case "31"
                kent = "岡山県（３１）"
            Case "32"
                kent = "島根県（３２）"
            Case "33"
                kent = "山口県（３３）"
            Case "35"
                kent = "広島県（３５）"
            Case "36"
                kent = "香川県（３６）"
            Case "37"
                kent = "徳島県（３７）"
            Case "38"
                kent = "愛媛県（３８）"
            Case "39"
                kent = "高知県（３９）"
            Case "40"
                kent = "福岡県（４０）"
            Case "41"
                kent = "佐賀県（４１）"
            Case "42"
                kent = "長崎県（４２）"
            Case "43"
                kent = "熊本県（４３）"
            Case "44"
                kent = "大分県（４４）"
            Case "45"
                kent = "宮崎県（４５）"
            Case "46"
                kent = "鹿児島県（４６）"
            Case "47"
                kent = "沖縄県（４７）"
        End Select
        Return kent


    End Function

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged

    End Sub

    Private Sub ListBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox3.SelectedIndexChanged

    End Sub


End Class
