Imports System.Text.RegularExpressions

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program as Sub Main and the print button join it: the INI reader and database object on a
''' test INI beside the sample database, the print-range screen shown, the printed text captured.
''' </summary>
Public Class MT0202ATests
    Implements IDisposable

    ''' <summary>
    ''' Pasted into the [MT0202A] section after TITLE and DB, so these keys land there.
    ''' </summary>
    Private Const mstrOptions As String = "TOTALPAGE=0
下代表示=1
処理店舗=99999
EOSCD=0"

    ''' <summary>
    ''' Rows are numbered out of POSY order to show that placement follows POSY. CHKNM2 is left out,
    ''' so option 3 becomes the second button.
    ''' </summary>
    Private Const mstrItems As String = "[項目1]
FLAG=1
POSY=60
NAME=店舗
TOTXTFLAG=1
[項目3]
FLAG=1
POSY=20
NAME=日付
TOTXTFLAG=1
[項目7]
FLAG=1
POSY=40
NAME=仕入先*
TOTXTFLAG=0
[ラジオボックス2]
FLAG=1
GBXNM=区分
CHKNM1=全件
CHKNM3=エラー"

    ''' <summary>
    ''' Follows Main's order, form then INI then progress window, but shows the form instead of
    ''' calling Application.Run so the test keeps the thread. DB=MT0202A.xml is looked for beside
    ''' test.ini.
    ''' </summary>
    Private Shared Function FncStart(ByVal strOptions As String, ByVal strItems As String) As frmプリント範囲
        Dim strPath = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "test.ini")
        IO.File.WriteAllText(strPath, "[MT0202A]
TITLE=テスト帳票
DB=MT0202A.xml
" & strOptions & "
" & strItems & "
[帳票ヘッダー1]
HEADERNM1=SEQ
HEADERNM2=発注日
HEADERNM3=JAN
HEADERNM4=部門
HEADERNM5=商品名
HEADERNM6=数量
HEADERNM7=原価金額
HEADERNM8=仕入先
HEADERNM9=売価金額
HEADERNM10=仕入先名
HEADERNM11=エラー
HEADERNM12=更新
HEADERNM13=納品日", Text.Encoding.UTF8)
        gFrmプリント範囲 = New frmプリント範囲
        subIni_Read(strPath)
        gcntFP = New cntFP
        gFrmプリント範囲.Show()
        Return gFrmプリント範囲
    End Function

    ' Presses print and returns the printed lines, spaces collapsed, rules as "---", the print time as <日時>.
    Private Shared Function FncPrint() As String()
        Dim sw As New IO.StringWriter
        Dim old = Console.Out
        ' The stub's Document.Print writes to the console, so standard output is swapped for a
        ' buffer and restored even if printing throws.
        Console.SetOut(sw)
        Try
            gFrmプリント範囲.btn印刷.PerformClick()
        Finally
            Console.SetOut(old)
        End Try
        ' Splitting on LF leaves a CR at line ends, which Trim removes; empty lines are dropped.
        Return sw.ToString.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(
            Function(l) Regex.Replace(Regex.Replace(Regex.Replace(l.Trim, "-{10,}", "---"),
                "\d{4}年\d\d月\d\d日 \d\d:\d\d:\d\d", "<日時>"), " +", " ")).ToArray
    End Function

    ''' <summary>
    ''' xUnit makes a new instance per test and disposes it afterwards, so each test closes the
    ''' forms it opened.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        gFrmプリント範囲.Close()
        gcntFP.Close()
    End Sub

    <Fact>
    Public Sub Start_ShowsTheConfiguredRowsAndRadioGroup()
        Dim frm = FncStart(mstrOptions, mstrItems)

        ' Rows land by POSY, not by condition number: 日付 (3) at 20, 仕入先 (7) at 40, 店舗 (1) at 60.
        Assert.Equal({20, 40, 60}, {frm.txt日付From.Top, frm.txt仕入先From.Top, frm.txt店舗From.Top})
        Assert.True(frm.txt日付From.Visible AndAlso frm.txt日付To.Visible AndAlso frm.txt店舗To.Visible)
        Assert.True(frm.txt仕入先From.Visible)
        Assert.False(frm.txt仕入先To.Visible)
        ' Condition 2 has no section, so its label, the lbl年月 field, stays hidden.
        Assert.False(frm.txt部門From.Visible OrElse frm.lbl年月.Visible)
        Dim gbx = frm.Controls.OfType(Of GroupBox).Single
        Assert.Equal("区分", gbx.Text)
        Assert.Equal({"全件", "エラー"}, gbx.Controls.OfType(Of RadioButton).Select(Function(r) r.Text))
        Assert.Same(frm.btn印刷, frm.AcceptButton)
    End Sub

    <Fact>
    Public Sub Print_PrintsEachStoreOnItsOwnPage()
        Dim frm = FncStart(mstrOptions, mstrItems)
        frm.txt店舗From.Text = "1"
        frm.txt店舗To.Text = "25"
        frm.txt日付From.Text = "20261201"
        frm.txt日付To.Text = "20261231"
        frm.txt仕入先From.Text = "101"
        ' The last button is option 3, エラー, which the header line shows after 区分.
        frm.Controls.OfType(Of GroupBox).Single.Controls.OfType(Of RadioButton).Last.Checked = True

        ' {0} is the page number and {1} the store; the same header opens both pages.
        Dim strHeader() As String = {
            "テスト帳票",
            "印字日時 : <日時> PGMID MT0202A VER " & gstrVER & " SEQ 123 {0} / 2 頁",
            "---",
            "店舗 {1}",
            "日付 20261201 ～ 20261231 区分 エラー",
            "仕入先 101",
            "店舗 1 ～ 25",
            "---",
            "SEQ 発注日 JAN 部門 商品名 数量 原価金額 仕入先 売価金額 仕入先名 エラー 更新 納品日 メーカー"}
        Dim strExpected As New List(Of String) From {"=== Page 1 ==="}
        strExpected.AddRange(strHeader.Select(Function(l) String.Format(l, 1, "1 本店")))
        ' 店舗計 is the store's sum of 数量: 12.50 + 3.00 + 24.00 = 39.50 here, and 0.00 + 6.25 = 6.25
        ' on page 2.
        strExpected.AddRange({
            "1 2026/12/01 4901234567894 10 ボールペン黒 12.50 1,200 101 1,980 文具商事 2026/12/03 ABC文具",
            "# 2 2026/12/02 4901234567900 10 ノートA5 3.00 495 101 660 文具商事 エラー 2026/12/05",
            "3 2026/12/02 4909876543210 20 緑茶500ml 24.00 1,234,567 205 2,160 飲料卸 更新済み 2026/12/06 みどり飲料",
            "店舗計 39.50",
            "---",
            "=== Page 2 ==="})
        strExpected.AddRange(strHeader.Select(Function(l) String.Format(l, 2, "25 駅前店")))
        strExpected.AddRange({
            "4 2026/12/03 4909876543210 20 緑茶500ml 0.00 0 205 0 飲料卸 2026/12/07 みどり飲料",
            "# 5 2026/12/04 4900000000017 30 乾電池単3 6.25 700 310 980 電材センター エラー 更新済み 2026/12/08",
            "店舗計 6.25",
            "---",
            "=== Bookmarks ===",
            "(1)本店)",
            "(25)駅前店)"})
        Assert.Equal(strExpected, FncPrint())
    End Sub

    <Fact>
    Public Sub IniOptions_ChangeThePrint()
        ' The Replace matches only 項目1, the one section whose FLAG=1 is followed by POSY=60, so
        ' the store row is hidden.
        Dim frm = FncStart("TOTALPAGE=1
下代表示=0
処理店舗=1
EOSCD=1", mstrItems.Replace("FLAG=1
POSY=60", "FLAG=0
POSY=60"))
        frm.txt店舗From.Text = "1"
        frm.txt店舗To.Text = "25"

        Dim strLines = FncPrint()
        Assert.Contains("印字日時 : <日時> PGMID MT0202A VER " & gstrVER & " SEQ 123 2 頁", strLines)
        Assert.Contains("店舗 1", strLines)
        ' With EOSCD=1 an EOSコード column appears, and with 下代表示=0 the 原価金額 column goes.
        Assert.Contains("SEQ 発注日 JAN 部門 EOSコード 商品名 数量 仕入先 売価金額 仕入先名 エラー 更新 納品日 メーカー", strLines)
        Assert.Contains("1 2026/12/01 4901234567894 10 12345 ボールペン黒 12.50 101 1,980 文具商事 2026/12/03 ABC文具", strLines)
        Assert.Contains("4 2026/12/03 4909876543210 20 67890 緑茶500ml 0.00 205 0 飲料卸 2026/12/07 みどり飲料", strLines)
    End Sub

    <Fact>
    Public Sub Progress_FollowsTheRowsOnEveryPrint()
        FncStart(mstrOptions, mstrItems)
        ' Printing twice checks that the bar's maximum and value, 5 for the five rows, come out
        ' the same on a second print and that the window ends hidden.
        For intPrint As Integer = 1 To 2
            Assert.Equal(2, FncPrint().Count(Function(l) l.StartsWith("=== Page")))
            Assert.Equal(5, gcntFP.pbrFP.Maximum)
            Assert.Equal(5, gcntFP.pbrFP.Value)
            Assert.False(gcntFP.Visible)
        Next
    End Sub

    <Fact>
    Public Sub Conditions_FreeSelectionTenAtMostAndDateWithoutTo()
        Dim strItems As New Text.StringBuilder("[項目1]
FLAG=11
POSY=10
NAME=店舗
[項目6]
FLAG=10
POSY=20
NAME=部門
[項目3]
FLAG=1
POSY=30
NAME=日付
TOTXTFLAG=1
")
        ' Eight more shown conditions make eleven in all. The print keeps the first ten, so 条件13
        ' is missing.
        For Each i In {4, 5, 8, 9, 10, 11, 12, 13}
            strItems.AppendLine("[項目" & i & "]").AppendLine("FLAG=1").AppendLine("POSY=" & (i * 10 + 100)).AppendLine("NAME=条件" & i)
        Next
        Dim frm = FncStart(mstrOptions, strItems.ToString)
        frm.txt日付From.Text = "20261201"
        ' Hiding the To box makes the date print as a single value without ～.
        frm.txt日付To.Visible = False

        Dim strLines = FncPrint()
        ' Skip(5) passes the page marker, title, print-time line, rule and store line.
        Assert.Equal({"店舗 自由選択", "部門 自由選択", "日付 20261201", "条件4", "条件5", "条件8", "条件9", "条件10", "条件11", "条件12"},
                     strLines.Skip(5).Take(10))
        Assert.DoesNotContain("条件13", strLines)
    End Sub

    <Fact>
    Public Sub EmptyDetailTable_PrintsOnePageHeader()
        FncStart(mstrOptions, mstrItems)
        ' With no rows the report still prints one page carrying only the title and the page line,
        ' with no group header, footer or bookmark.
        gobjCommDB.mdtbDATA.Rows.Clear()

        Assert.Equal({"=== Page 1 ===", "テスト帳票", "印字日時 : <日時> PGMID MT0202A VER " & gstrVER & " SEQ 123 1 / 1 頁", "=== Bookmarks ==="},
                     FncPrint())
    End Sub
End Class
