Option Strict Off
Option Explicit On
''' <summary>
''' This is an ActiveReports report in unbound mode. DataInitialize declares the fields and fills
''' the header, and FetchData copies gDBTableM one row per call. Detail rows are shaded alternately
''' within each store group.
''' </summary>
Public Class RptMT0202A_Out
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Zero-based index into gDBTableM of the next row FetchData copies. FetchData advances it only
    ''' after a row has been filled, so between calls it equals the number of rows fetched so far.
    ''' </summary>
    Private mintI As Integer
    ''' <summary>
    ''' Alternate-shading counter. Detail_Format advances it and GrpFTENPO_Format resets it to 0, so
    ''' each store group starts on a white row.
    ''' </summary>
    Private mintGroupRow As Integer = 0
    Private mintGyo As Integer
    Private mintDataMax As Integer   'レポートデータMAX数
    ''' <summary>
    ''' The row count is captured once, when the report object is constructed, so gDBTableM must
    ''' already hold every line before New runs. Rows added afterwards are never fetched, and this
    ''' count is also the progress-bar maximum set in DataInitialize.
    ''' </summary>
    Private mintDetailMax As Integer = gDBTableM.Rows.Count()
    Private mintMaxPage As Integer
    Private mintPage As Integer
    Private mbln1LinePrint As Boolean
    Private mintInitFlag As Integer
    Private mintDenp As Integer
    Private mblnSkip As Boolean

    ''' <summary>
    ''' The section fields are declared WithEvents and start as Nothing. InitializeReport fills them
    ''' from the loaded layout, and that assignment is what attaches the Handles clauses on
    ''' Detail.Format and GrpFTENPO.Format. Until then neither handler can run.
    ''' </summary>
    Public WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
    ''' <summary>
    ''' Store group header. It holds the store code and name labels that Detail_Format reads for
    ''' bookmarks, the column headings lblH1 to lblH14, and the print-condition and radio-option
    ''' labels that sub検索条件設定処理 fills.
    ''' </summary>
    Private WithEvents GrpHTENPO As DataDynamics.ActiveReports.GroupHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents GrpFTENPO As DataDynamics.ActiveReports.GroupFooter = Nothing
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing

    ''' <summary>
    ''' Page header controls, bound by position 0 to 11 in InitializeReport. Of these,
    ''' DataInitialize changes only Label6, txtTotalPage, txtPage and Label5; the others keep the
    ''' layout's settings.
    ''' </summary>
    Private txtHead As DataDynamics.ActiveReports.TextBox
    Private lblDATE As DataDynamics.ActiveReports.Label
    Private Label1 As DataDynamics.ActiveReports.Label
    Private Label3 As DataDynamics.ActiveReports.Label
    Private Label4 As DataDynamics.ActiveReports.Label
    Private txtPGMID As DataDynamics.ActiveReports.TextBox
    Private txtVer As DataDynamics.ActiveReports.TextBox
    Private txtSEQ As DataDynamics.ActiveReports.TextBox
    Private txtPage As DataDynamics.ActiveReports.TextBox
    Private txtTotalPage As DataDynamics.ActiveReports.TextBox
    Private Label5 As DataDynamics.ActiveReports.Label
    Private Label6 As DataDynamics.ActiveReports.Label
    Private Line1 As DataDynamics.ActiveReports.Line
    Private Label19 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' The store code and name labels live in the group header. Detail_Format reads their current
    ''' Text to build each row's bookmark, so whatever they hold at that moment becomes the bookmark
    ''' text.
    ''' </summary>
    Private lblTENPOCD As DataDynamics.ActiveReports.Label
    Private lblTENPONM As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Column headings. sub検索条件設定処理 copies their text from entry 1 of gudt帳票ヘッダー項目Data.
    ''' DataInitialize also moves lblH5 and may hide lblH7, so that each heading stays over its
    ''' detail column.
    ''' </summary>
    Private lblH1 As DataDynamics.ActiveReports.Label
    Private lblH2 As DataDynamics.ActiveReports.Label
    Private lblH6 As DataDynamics.ActiveReports.Label
    Private lblH7 As DataDynamics.ActiveReports.Label
    Private lblH8 As DataDynamics.ActiveReports.Label
    Private lblH9 As DataDynamics.ActiveReports.Label
    Private lblH10 As DataDynamics.ActiveReports.Label
    Private lblH12 As DataDynamics.ActiveReports.Label
    Private lblH11 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Print-condition slots one to ten. For slot N, lblN gets the condition name and lblNFrom the
    ''' lower value. lblNKara and lblNTo are shown only when the row's TOFLAG is 1. Sub検索条件設定 fills
    ''' slot N from row N-1 after the POSY sort, and it only ever switches these labels on, never
    ''' off.
    ''' </summary>
    Private lbl1 As DataDynamics.ActiveReports.Label
    Private lbl2 As DataDynamics.ActiveReports.Label
    Private lbl3 As DataDynamics.ActiveReports.Label
    Private lbl4 As DataDynamics.ActiveReports.Label
    Private lbl5 As DataDynamics.ActiveReports.Label
    Private lbl6 As DataDynamics.ActiveReports.Label
    Private lbl1Kara As DataDynamics.ActiveReports.Label
    Private lbl2Kara As DataDynamics.ActiveReports.Label
    Private lbl4Kara As DataDynamics.ActiveReports.Label
    Private lbl3Kara As DataDynamics.ActiveReports.Label
    Private lbl1From As DataDynamics.ActiveReports.Label
    Private lbl1To As DataDynamics.ActiveReports.Label
    Private lbl2From As DataDynamics.ActiveReports.Label
    Private lbl2To As DataDynamics.ActiveReports.Label
    Private lbl3From As DataDynamics.ActiveReports.Label
    Private lbl4From As DataDynamics.ActiveReports.Label
    Private lbl3To As DataDynamics.ActiveReports.Label
    Private lbl4To As DataDynamics.ActiveReports.Label
    Private lbl5Kara As DataDynamics.ActiveReports.Label
    Private lbl6Kara As DataDynamics.ActiveReports.Label
    Private lbl5From As DataDynamics.ActiveReports.Label
    Private lbl6From As DataDynamics.ActiveReports.Label
    Private lbl5To As DataDynamics.ActiveReports.Label
    Private lbl6To As DataDynamics.ActiveReports.Label
    Private lbl7 As DataDynamics.ActiveReports.Label
    Private lbl8 As DataDynamics.ActiveReports.Label
    Private lbl7Kara As DataDynamics.ActiveReports.Label
    Private lbl8Kara As DataDynamics.ActiveReports.Label
    Private lbl7From As DataDynamics.ActiveReports.Label
    Private lbl8From As DataDynamics.ActiveReports.Label
    Private lbl7To As DataDynamics.ActiveReports.Label
    Private lbl8To As DataDynamics.ActiveReports.Label
    Private lbl10 As DataDynamics.ActiveReports.Label
    Private lbl10From As DataDynamics.ActiveReports.Label
    Private lbl10To As DataDynamics.ActiveReports.Label
    Private lbl10Kara As DataDynamics.ActiveReports.Label
    Private LineHead As DataDynamics.ActiveReports.Line
    ''' <summary>
    ''' lbl11, lbl12 and lbl13 print the chosen radio-button options. Each is set only when its
    ''' matching gudtラジオボックス項目Data entry has mintFlag 1.
    ''' </summary>
    Private lbl11 As DataDynamics.ActiveReports.Label
    Private lbl12 As DataDynamics.ActiveReports.Label
    Private lblH3 As DataDynamics.ActiveReports.Label
    Private lblH4 As DataDynamics.ActiveReports.Label
    Private lblH5 As DataDynamics.ActiveReports.Label
    Private lbl13 As DataDynamics.ActiveReports.Label
    Private lbl9 As DataDynamics.ActiveReports.Label
    Private lbl9Kara As DataDynamics.ActiveReports.Label
    Private lbl9From As DataDynamics.ActiveReports.Label
    Private lbl9To As DataDynamics.ActiveReports.Label
    Private lblH13 As DataDynamics.ActiveReports.Label
    Private lblH14 As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Heading for the EOS code column. DataInitialize shows or hides it together with lblEOSCD in
    ''' both branches, so the heading and the column always share the same visibility.
    ''' </summary>
    Private lblHEosCd As DataDynamics.ActiveReports.Label
    ''' <summary>
    ''' Detail controls, bound by position 0 to 14. In DataInitialize, lblDKIN is hidden together
    ''' with lblH7, and lblJANNM is moved and resized together with lblH5.
    ''' </summary>
    Private lblSEQ As DataDynamics.ActiveReports.Label
    Private lblHDATE As DataDynamics.ActiveReports.Label
    Private lblJAN As DataDynamics.ActiveReports.Label
    Private lblBUMON As DataDynamics.ActiveReports.Label
    Private lblJANNM As DataDynamics.ActiveReports.Label
    Private lblKOSU As DataDynamics.ActiveReports.Label
    Private lblDKIN As DataDynamics.ActiveReports.Label
    Private lblSIIRE As DataDynamics.ActiveReports.Label
    Private lblUKIN As DataDynamics.ActiveReports.Label
    Private lblSIIRENM As DataDynamics.ActiveReports.Label
    Private lblERFLAG As DataDynamics.ActiveReports.Label
    Private lblKOSI As DataDynamics.ActiveReports.Label
    Private lblNDATE As DataDynamics.ActiveReports.Label
    Private Label As DataDynamics.ActiveReports.Label
    Private lblEOSCD As DataDynamics.ActiveReports.Label
    Private lblSUM_GRAND_KOSU As DataDynamics.ActiveReports.TextBox
    Private Label2 As DataDynamics.ActiveReports.Label
    Private Line2 As DataDynamics.ActiveReports.Line


    ''' <summary>
    ''' Runs once before the first FetchData. It first adjusts visibility and positions from the
    ''' ini-driven globals, then fills the condition and heading labels, and only then declares the
    ''' unbound fields and sets the per-report header values. The header values must be assigned
    ''' after the Fields.Add block because they are looked up by the names declared there.
    ''' </summary>
    Private Sub RptMT0202A_Out_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DataInitialize

        ' With gintIniTotalPage = 1, txtTotalPage becomes a running count over the whole report,
        ' and txtPage and Label5 are hidden. Label6 is moved to 9.66.
        If gintIniTotalPage = 1 Then
            Label6.Left = 9.66
            txtTotalPage.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.All
            txtPage.Visible = False
            Label5.Visible = False
        End If
        ' The cost column's header and value are hidden together so the header row and the detail
        ' rows stay aligned.
        If gintIni下代表示 = 0 Then
            ' Only the value 0 hides the cost column. Any other value leaves both controls as the
            ' layout defines them.
            lblH7.Visible = False
            lblDKIN.Visible = False
        End If

        ' The EOS code column and the product-name column share one strip. The name's right edge
        ' stays at 5.079 either way: 2.874 + 2.205 = 2.087 + 2.992. lblH5 moves together with
        ' lblJANNM so the header stays over the name.
        If gintEOSCD = 1 Then
            ' Any gintEOSCD other than 1 takes the Else branch, so both 0 and, for example, 2 hide
            ' the EOS column. FetchData uses the same test, so the field is filled only when the
            ' column is shown.
            lblHEosCd.Visible = True
            lblH5.Left = 2.874
            lblEOSCD.Visible = True
            lblJANNM.Left = 2.874
            lblJANNM.Width = 2.205
        Else
            lblHEosCd.Visible = False
            lblH5.Left = 2.087
            lblEOSCD.Visible = False
            lblJANNM.Left = 2.087
            lblJANNM.Width = 2.992
        End If


        '検索条件格納
        sub検索条件設定処理()

        '取引データ（TRIHIKI_Data)レイアウト
        With Me.Fields
            ' Fields are declared by name only. FetchData and the header assignments below write
            ' to them by these exact names, so any new name used there must be added here as well.
            ' Header fields come first, then the per-row fields.
            .Add("PGMID")
            .Add("VER")
            .Add("SEQ")
            .Add("DATE")
            .Add("TITLE")
            .Add("MT0202_SEQ")
            '上段
            .Add("TENPOCD")
            .Add("TENPONM")
            .Add("HDATE")
            .Add("NDATE")
            .Add("BUMON")
            .Add("JAN")
            .Add("JANNM")
            .Add("KOSU")
            .Add("DKINS")
            .Add("UKINS")
            .Add("SIIRE")
            .Add("SIIRENM")
            .Add("KOSI")
            .Add("ERFLAG")
            .Add("MAKERNM")
            .Add("EOSCD")
        End With

        ' The page and line counters and the one-line flag are set to their starting values at the
        ' start of each data run.
        mintPage = 0
        mintGyo = 0
        mbln1LinePrint = True

        '「ヘッダー」
        Me.Fields("TITLE").Value = gHeaderTitle
        ' TITLE, PGMID and VER are copied from globals once here. FetchData never reassigns them,
        ' so every detail row carries the same values.
        Me.Fields("PGMID").Value = gstrPGMID
        Me.Fields("VER").Value = gstrVER

        ' The print sequence number prints without padding, up to eight digits; 0 prints as "0".
        Me.Fields("MT0202_SEQ").Value = Format(gobjCommDB.mintPrintSEQ_999, "#######0")
        ' The time is taken once here, so every page shows the same print time. The Japanese text
        ' passes through the format as literal text.
        Me.Fields("DATE").Value = Format(Now, "印字日時 : yyyy年MM月dd日 HH:mm:ss")

        ' The progress-bar maximum is the detail row count captured when the object was
        ' constructed.
        gcntFP.mcntFPintPbar(0) = mintDetailMax
    End Sub

    ''' <summary>
    ''' The report calls this once per detail record in unbound mode. Each call either ends the
    ''' data, or copies row mintI of gDBTableM into the fields, formatting codes and amounts as text
    ''' and looking up the store, maker and EOS values for that row. It then advances mintI and the
    ''' progress display. For a three-row table the calls run with mintI 0, 1 and 2, and the fourth
    ''' call sets EOF.
    ''' </summary>
    Private Sub RptMT0202A_Out_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport.FetchEventArgs) Handles MyBase.FetchData
        ' mintI starts at 0 and this class never resets it. An empty table ends the data on the
        ' first call, and one report instance walks gDBTableM only once.
        If mintI > mintDetailMax - 1 Then
            ' EOF is set before any field is touched, so when the data ends the fields keep the
            ' last row's values.
            eArgs.EOF = True
            Exit Sub
        End If

        ' Columns are read by name: TENPO, SEQ, HDATE, BUMON, JAN, JANNM, KOSU, TAXKUBN, SIIRE,
        ' SIIRENM, ERFLAG, KOSI and NDATE, plus either DKIN/UKIN or DKINS/UKINS depending on the
        ' TAXKUBN branch. gDBTableM must carry each column that is read, because DataRow raises an
        ' error for an unknown column name.
        With gDBTableM.Rows(mintI)
            'Print文
            Me.Fields("TENPOCD").Value = Format(.Item("TENPO"), "#####0")
            ' The store name is looked up again for every row from the raw TENPO value, not from
            ' the formatted code, and nothing here caches it between rows.
            Me.Fields("TENPONM").Value = FncTenpo_Nm_Get(.Item("TENPO"))

            Me.Fields("SEQ").Value = .Item("SEQ")
            ' Format treats a numeric value as digits with literal slashes, so 12345678 prints as
            ' "1234/56/78".
            Me.Fields("HDATE").Value = Format(.Item("HDATE"), "0000/00/00")
            ' Department and JAN codes use the same mask as the store code, so a numeric 45 prints
            ' as "45".
            Me.Fields("BUMON").Value = Format(.Item("BUMON"), "#####0")
            Me.Fields("JAN").Value = Format(.Item("JAN"), "#####0")
            If gintEOSCD = 1 Then
                ' The "#" format prints a zero EOS code as an empty string. When gintEOSCD is not
                ' 1 this field is never assigned and its column is hidden.
                Me.Fields("EOSCD").Value = Format(FncEOSCD_Get(.Item("TENPO"), .Item("JAN")), "#")
            End If
            ' The product name is copied as stored. The maker name is looked up per row from the
            ' store and JAN pair.
            Me.Fields("JANNM").Value = .Item("JANNM")
            Me.Fields("MAKERNM").Value = FncMaker_Nm_Get(.Item("TENPO"), .Item("JAN"))
            ' The quantity always shows two decimals: 12.5 prints as "12.50" and 0 as "0.00".
            Me.Fields("KOSU").Value = Format(.Item("KOSU"), "#####0.00")

            ' TAXKUBN chooses which source columns fill the printed cost and selling amounts. 0
            ' and 2 read DKIN/UKIN and 1 reads DKINS/UKINS. For any other value neither branch
            ' runs, so DKINS and UKINS keep whatever the previous row set. CInt needs a numeric,
            ' non-null TAXKUBN.
            Select Case CInt(.Item("TAXKUBN"))
                Case 0, 2
                    ' Amounts get thousands separators and no decimals: 1234567 prints as
                    ' "1,234,567" and 0 as "0".
                    Me.Fields("DKINS").Value = Format(.Item("DKIN"), "###,##0")
                    Me.Fields("UKINS").Value = Format(.Item("UKIN"), "###,##0")
                Case 1
                    Me.Fields("DKINS").Value = Format(.Item("DKINS"), "###,##0")
                    Me.Fields("UKINS").Value = Format(.Item("UKINS"), "###,##0")
            End Select

            ' The supplier code uses the same code mask, and the supplier name is copied as
            ' stored.
            Me.Fields("SIIRE").Value = Format(.Item("SIIRE"), "#####0")
            Me.Fields("SIIRENM").Value = .Item("SIIRENM")
            ' Only the value 1 prints the error text and anything else prints blank. KOSI below
            ' follows the same rule for the updated mark.
            Select Case CInt(.Item("ERFLAG"))
                ' CInt raises an error for a DBNull or non-numeric ERFLAG. It rounds a fractional
                ' value, so 0.6 would count as 1.
                Case 1
                    Me.Fields("ERFLAG").Value = "エラー"
                Case Else
                    Me.Fields("ERFLAG").Value = ""
            End Select
            Select Case CInt(.Item("KOSI"))
                Case 1
                    Me.Fields("KOSI").Value = "更新済み"
                Case Else
                    Me.Fields("KOSI").Value = ""
            End Select
            ' NDATE uses the same digit mask as HDATE. A number with fewer than eight digits gets
            ' leading zeros, so 20101 prints as "0002/01/01".
            Me.Fields("NDATE").Value = Format(.Item("NDATE"), "0000/00/00")

        End With
        ' The counter advances after the row is filled, so mcntFPintPbar(1) counts rows fetched so
        ' far against the total held in mcntFPintPbar(0).
        mintI = mintI + 1
        gcntFP.mcntFPintPbar(1) = mintI
        ' cntsubFP_Disp(6) is called once per fetched row, after mcntFPintPbar(1) already holds
        ' the new count.
        gcntFP.cntsubFP_Disp(6)

        ' EOF is set on every row that was filled. The only place that ends the data is the check
        ' above.
        eArgs.EOF = False
    End Sub

    ''' <summary>
    ''' Runs as each detail row is laid out, after FetchData has filled the fields for it. It shares
    ''' mintGroupRow with GrpFTENPO_Format: it reads the counter to choose the colour, then advances
    ''' it. For a group of three rows the counter goes 0, 1, 2, and the footer then sets it back to
    ''' 0 for the next group.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' The bookmark is built from the store labels in the group header as they stand when this
        ' detail row is formatted.
        Me.Detail.AddBookmark("(" & lblTENPOCD.Text & ")" & lblTENPONM.Text & ")")
        ' Even positions within a group print white and odd ones WhiteSmoke. Rows 0, 2 and 4 are
        ' white; rows 1 and 3 are shaded.
        If mintGroupRow Mod 2 = 0 Then
            Me.Detail.BackColor = Color.White
        Else
            Me.Detail.BackColor = Color.WhiteSmoke
        End If
        mintGroupRow += 1
    End Sub

    ''' <summary>
    ''' Field initializers, including the mintDetailMax row count, run right after MyBase.New and
    ''' before InitializeReport. The count is therefore taken before the layout loads.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' InitializeReport runs inside the constructor so that every section and control field is
        ' bound before the report raises DataInitialize or any Format event.
        InitializeReport()
    End Sub

    ''' <summary>
    ''' Loads the layout, then binds each section by name and each control by its position within
    ''' that section.
    ''' </summary>
    Public Sub InitializeReport()
        ' The control lookups below go by index within each section. They depend on the control
        ' order stored in the embedded rpx layout and must change whenever that layout is
        ' reordered.
        LoadLayout(Me.GetType, "MT0202A.RptMT0202A_Out.rpx")
        ' Assigning these WithEvents fields is what hooks Detail_Format and GrpFTENPO_Format. The
        ' section names given here must match those in the layout.
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.GrpHTENPO = CType(Me.Sections("GrpHTENPO"), DataDynamics.ActiveReports.GroupHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.GrpFTENPO = CType(Me.Sections("GrpFTENPO"), DataDynamics.ActiveReports.GroupFooter)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        ' Page header controls occupy positions 0 to 11.
        Me.txtHead = CType(Me.PageHeader.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.lblDATE = CType(Me.PageHeader.Controls(1), DataDynamics.ActiveReports.Label)
        Me.Label1 = CType(Me.PageHeader.Controls(2), DataDynamics.ActiveReports.Label)
        Me.Label3 = CType(Me.PageHeader.Controls(3), DataDynamics.ActiveReports.Label)
        Me.Label4 = CType(Me.PageHeader.Controls(4), DataDynamics.ActiveReports.Label)
        Me.txtPGMID = CType(Me.PageHeader.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.txtVer = CType(Me.PageHeader.Controls(6), DataDynamics.ActiveReports.TextBox)
        Me.txtSEQ = CType(Me.PageHeader.Controls(7), DataDynamics.ActiveReports.TextBox)
        Me.txtPage = CType(Me.PageHeader.Controls(8), DataDynamics.ActiveReports.TextBox)
        Me.txtTotalPage = CType(Me.PageHeader.Controls(9), DataDynamics.ActiveReports.TextBox)
        Me.Label5 = CType(Me.PageHeader.Controls(10), DataDynamics.ActiveReports.Label)
        Me.Label6 = CType(Me.PageHeader.Controls(11), DataDynamics.ActiveReports.Label)
        ' Group header positions do not follow the numbers in the names. lblH12 sits at 11 and
        ' lblH11 at 12; lbl4Kara is at 21, before lbl3Kara at 22; lblH3 to lblH5 come only at 52
        ' to 54. Take each index from the layout, not from the name sequence.
        Me.Line1 = CType(Me.GrpHTENPO.Controls(0), DataDynamics.ActiveReports.Line)
        Me.Label19 = CType(Me.GrpHTENPO.Controls(1), DataDynamics.ActiveReports.Label)
        Me.lblTENPOCD = CType(Me.GrpHTENPO.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblTENPONM = CType(Me.GrpHTENPO.Controls(3), DataDynamics.ActiveReports.Label)
        Me.lblH1 = CType(Me.GrpHTENPO.Controls(4), DataDynamics.ActiveReports.Label)
        Me.lblH2 = CType(Me.GrpHTENPO.Controls(5), DataDynamics.ActiveReports.Label)
        Me.lblH6 = CType(Me.GrpHTENPO.Controls(6), DataDynamics.ActiveReports.Label)
        Me.lblH7 = CType(Me.GrpHTENPO.Controls(7), DataDynamics.ActiveReports.Label)
        Me.lblH8 = CType(Me.GrpHTENPO.Controls(8), DataDynamics.ActiveReports.Label)
        Me.lblH9 = CType(Me.GrpHTENPO.Controls(9), DataDynamics.ActiveReports.Label)
        Me.lblH10 = CType(Me.GrpHTENPO.Controls(10), DataDynamics.ActiveReports.Label)
        Me.lblH12 = CType(Me.GrpHTENPO.Controls(11), DataDynamics.ActiveReports.Label)
        Me.lblH11 = CType(Me.GrpHTENPO.Controls(12), DataDynamics.ActiveReports.Label)
        Me.lbl1 = CType(Me.GrpHTENPO.Controls(13), DataDynamics.ActiveReports.Label)
        Me.lbl2 = CType(Me.GrpHTENPO.Controls(14), DataDynamics.ActiveReports.Label)
        Me.lbl3 = CType(Me.GrpHTENPO.Controls(15), DataDynamics.ActiveReports.Label)
        Me.lbl4 = CType(Me.GrpHTENPO.Controls(16), DataDynamics.ActiveReports.Label)
        Me.lbl5 = CType(Me.GrpHTENPO.Controls(17), DataDynamics.ActiveReports.Label)
        Me.lbl6 = CType(Me.GrpHTENPO.Controls(18), DataDynamics.ActiveReports.Label)
        Me.lbl1Kara = CType(Me.GrpHTENPO.Controls(19), DataDynamics.ActiveReports.Label)
        Me.lbl2Kara = CType(Me.GrpHTENPO.Controls(20), DataDynamics.ActiveReports.Label)
        Me.lbl4Kara = CType(Me.GrpHTENPO.Controls(21), DataDynamics.ActiveReports.Label)
        Me.lbl3Kara = CType(Me.GrpHTENPO.Controls(22), DataDynamics.ActiveReports.Label)
        Me.lbl1From = CType(Me.GrpHTENPO.Controls(23), DataDynamics.ActiveReports.Label)
        Me.lbl1To = CType(Me.GrpHTENPO.Controls(24), DataDynamics.ActiveReports.Label)
        Me.lbl2From = CType(Me.GrpHTENPO.Controls(25), DataDynamics.ActiveReports.Label)
        Me.lbl2To = CType(Me.GrpHTENPO.Controls(26), DataDynamics.ActiveReports.Label)
        Me.lbl3From = CType(Me.GrpHTENPO.Controls(27), DataDynamics.ActiveReports.Label)
        Me.lbl4From = CType(Me.GrpHTENPO.Controls(28), DataDynamics.ActiveReports.Label)
        Me.lbl3To = CType(Me.GrpHTENPO.Controls(29), DataDynamics.ActiveReports.Label)
        Me.lbl4To = CType(Me.GrpHTENPO.Controls(30), DataDynamics.ActiveReports.Label)
        Me.lbl5Kara = CType(Me.GrpHTENPO.Controls(31), DataDynamics.ActiveReports.Label)
        Me.lbl6Kara = CType(Me.GrpHTENPO.Controls(32), DataDynamics.ActiveReports.Label)
        Me.lbl5From = CType(Me.GrpHTENPO.Controls(33), DataDynamics.ActiveReports.Label)
        Me.lbl6From = CType(Me.GrpHTENPO.Controls(34), DataDynamics.ActiveReports.Label)
        Me.lbl5To = CType(Me.GrpHTENPO.Controls(35), DataDynamics.ActiveReports.Label)
        Me.lbl6To = CType(Me.GrpHTENPO.Controls(36), DataDynamics.ActiveReports.Label)
        Me.lbl7 = CType(Me.GrpHTENPO.Controls(37), DataDynamics.ActiveReports.Label)
        Me.lbl8 = CType(Me.GrpHTENPO.Controls(38), DataDynamics.ActiveReports.Label)
        Me.lbl7Kara = CType(Me.GrpHTENPO.Controls(39), DataDynamics.ActiveReports.Label)
        Me.lbl8Kara = CType(Me.GrpHTENPO.Controls(40), DataDynamics.ActiveReports.Label)
        Me.lbl7From = CType(Me.GrpHTENPO.Controls(41), DataDynamics.ActiveReports.Label)
        Me.lbl8From = CType(Me.GrpHTENPO.Controls(42), DataDynamics.ActiveReports.Label)
        Me.lbl7To = CType(Me.GrpHTENPO.Controls(43), DataDynamics.ActiveReports.Label)
        Me.lbl8To = CType(Me.GrpHTENPO.Controls(44), DataDynamics.ActiveReports.Label)
        Me.lbl10 = CType(Me.GrpHTENPO.Controls(45), DataDynamics.ActiveReports.Label)
        Me.lbl10From = CType(Me.GrpHTENPO.Controls(46), DataDynamics.ActiveReports.Label)
        Me.lbl10To = CType(Me.GrpHTENPO.Controls(47), DataDynamics.ActiveReports.Label)
        Me.lbl10Kara = CType(Me.GrpHTENPO.Controls(48), DataDynamics.ActiveReports.Label)
        Me.LineHead = CType(Me.GrpHTENPO.Controls(49), DataDynamics.ActiveReports.Line)
        Me.lbl11 = CType(Me.GrpHTENPO.Controls(50), DataDynamics.ActiveReports.Label)
        Me.lbl12 = CType(Me.GrpHTENPO.Controls(51), DataDynamics.ActiveReports.Label)
        Me.lblH3 = CType(Me.GrpHTENPO.Controls(52), DataDynamics.ActiveReports.Label)
        Me.lblH4 = CType(Me.GrpHTENPO.Controls(53), DataDynamics.ActiveReports.Label)
        Me.lblH5 = CType(Me.GrpHTENPO.Controls(54), DataDynamics.ActiveReports.Label)
        Me.lbl13 = CType(Me.GrpHTENPO.Controls(55), DataDynamics.ActiveReports.Label)
        Me.lbl9 = CType(Me.GrpHTENPO.Controls(56), DataDynamics.ActiveReports.Label)
        Me.lbl9Kara = CType(Me.GrpHTENPO.Controls(57), DataDynamics.ActiveReports.Label)
        Me.lbl9From = CType(Me.GrpHTENPO.Controls(58), DataDynamics.ActiveReports.Label)
        Me.lbl9To = CType(Me.GrpHTENPO.Controls(59), DataDynamics.ActiveReports.Label)
        Me.lblH13 = CType(Me.GrpHTENPO.Controls(60), DataDynamics.ActiveReports.Label)
        Me.lblH14 = CType(Me.GrpHTENPO.Controls(61), DataDynamics.ActiveReports.Label)
        Me.lblHEosCd = CType(Me.GrpHTENPO.Controls(62), DataDynamics.ActiveReports.Label)
        ' Detail positions run 0 to 14. Label is at 13 and lblEOSCD is last, at 14.
        Me.lblSEQ = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.Label)
        Me.lblHDATE = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.Label)
        Me.lblJAN = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.Label)
        Me.lblBUMON = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.Label)
        Me.lblJANNM = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.Label)
        Me.lblKOSU = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.Label)
        Me.lblDKIN = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.Label)
        Me.lblSIIRE = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.Label)
        Me.lblUKIN = CType(Me.Detail.Controls(8), DataDynamics.ActiveReports.Label)
        Me.lblSIIRENM = CType(Me.Detail.Controls(9), DataDynamics.ActiveReports.Label)
        Me.lblERFLAG = CType(Me.Detail.Controls(10), DataDynamics.ActiveReports.Label)
        Me.lblKOSI = CType(Me.Detail.Controls(11), DataDynamics.ActiveReports.Label)
        Me.lblNDATE = CType(Me.Detail.Controls(12), DataDynamics.ActiveReports.Label)
        Me.Label = CType(Me.Detail.Controls(13), DataDynamics.ActiveReports.Label)
        Me.lblEOSCD = CType(Me.Detail.Controls(14), DataDynamics.ActiveReports.Label)
        ' Group footer positions run 0 to 2.
        Me.lblSUM_GRAND_KOSU = CType(Me.GrpFTENPO.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.Label2 = CType(Me.GrpFTENPO.Controls(1), DataDynamics.ActiveReports.Label)
        Me.Line2 = CType(Me.GrpFTENPO.Controls(2), DataDynamics.ActiveReports.Line)
    End Sub

    Private Sub GrpFTENPO_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrpFTENPO.Format
        ' The counter resets at each store footer, so the next group's first row is white.
        mintGroupRow = 0
    End Sub

    ''' <summary>
    ''' Builds the printed search-condition block. It collects one row per active condition from
    ''' gFrmプリント範囲 into a DataTable, reorders the rows by their POSY screen position, and writes
    ''' them into slots one to ten. It then fills the three radio-option labels and the column
    ''' headings. DataInitialize calls it before the fields are declared.
    ''' </summary>
    Private Sub sub検索条件設定処理()

        ' Starts empty. subdtbTitle_New_Set gives it the NAME, POSY, FROM, To and TOFLAG columns
        ' that the later steps read by name.
        Dim dtbTitleSort As New DataTable

        Dim intJ As Integer       '検索データ設定数

        '明細項目Type :ITEM_HEADER　Posy順設定　
        Call subdtbTitle_New_Set(dtbTitleSort)

        intJ = -1
        Call Sub検索条件格納(dtbTitleSort, intJ)

        'ソート
        Dim dtbDataTableSort As DataTable
        ' The default view reads the unsorted table live. Setting Sort on it below reorders only
        ' the view, not the table's own rows.
        Dim dvData As DataView = dtbTitleSort.DefaultView

        ' Clone copies the columns only. The rows are then imported in the view's POSY order, so
        ' the condition printed in slot 1 is the one placed highest on the range screen, not the
        ' one with the lowest case number.
        dtbDataTableSort = dtbTitleSort.Clone
        ' The view is sorted ascending on POSY, the vertical position of each condition on the
        ' range screen.
        dvData.Sort = " POSY "

        ' Walking the sorted view yields rows in ascending POSY. For POSY values 30, 10 and 20,
        ' the imported order is 10, 20, 30.
        For Each objDRV As DataRowView In dvData
            dtbDataTableSort.ImportRow(objDRV.Row)
        Next

        ' ImportRow copied the rows into dtbDataTableSort, so clearing the unsorted table does not
        ' empty the sorted one that replaces it.
        dtbTitleSort.Clear()
        ' From here dtbTitleSort refers to the sorted copy, and the cleared original is no longer
        ' referenced.
        dtbTitleSort = dtbDataTableSort
        ' intJ, the last row index counted while adding, is passed as the loop bound. The sorted
        ' table has the same row count because every row was imported.
        Call Sub検索条件設定(dtbTitleSort, intJ)
        ' Only the local reference is dropped; the labels already filled keep their text.
        dtbTitleSort = Nothing

        ' li_n selects the radio-box entry; indexes 2, 1 and 3 feed lbl11, lbl12 and lbl13 in that
        ' order.
        Dim li_n As Integer
        li_n = 2

        ' Radio group 2 goes to lbl11, group 1 to lbl12 and group 3 to lbl13. The text is the
        ' group name, two spaces, then the chosen option's name. A type outside 1 to 8 still makes
        ' the label visible but leaves its layout text.
        If gudtラジオボックス項目Data(li_n).mintFlag = 1 Then      'Gbox1
            ' When mintFlag is anything other than 1, lbl11 is left exactly as the layout defines
            ' it; this method never hides it.
            Me.lbl11.Visible = True
            Select Case gintRbn2_Type
                Case 1
                    Me.lbl11.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm1
                Case 2
                    Me.lbl11.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm2
                Case 3
                    Me.lbl11.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm3
                Case 4
                    Me.lbl11.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm4
                Case 5
                    Me.lbl11.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm5
                Case 6
                    Me.lbl11.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm6
                Case 7
                    Me.lbl11.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm7
                Case 8
                    Me.lbl11.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm8
            End Select
        End If

        li_n = 1
        If gudtラジオボックス項目Data(li_n).mintFlag = 1 Then        'Gbox2
            Me.lbl12.Visible = True
            ' Here the option type comes from gintRbn1_Type. Each block reads the type global
            ' whose number matches its entry index, not the number of the label it fills.
            Select Case gintRbn1_Type
                Case 1
                    Me.lbl12.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm1
                Case 2
                    Me.lbl12.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm2
                Case 3
                    Me.lbl12.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm3
                Case 4
                    Me.lbl12.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm4
                Case 5
                    Me.lbl12.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm5
                Case 6
                    Me.lbl12.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm6
                Case 7
                    Me.lbl12.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm7
                Case 8
                    Me.lbl12.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm8
            End Select
        End If

        li_n = 3
        If gudtラジオボックス項目Data(li_n).mintFlag = 1 Then   'Gbox3
            Me.lbl13.Visible = True
            Select Case gintRbn3_Type
                Case 1
                    Me.lbl13.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm1
                Case 2
                    Me.lbl13.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm2
                Case 3
                    Me.lbl13.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm3
                Case 4
                    Me.lbl13.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm4
                Case 5
                    Me.lbl13.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm5
                Case 6
                    Me.lbl13.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm6
                Case 7
                    Me.lbl13.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm7
                Case 8
                    Me.lbl13.Text = gudtラジオボックス項目Data(li_n).mstrGbxNm & Space(2) & gudtラジオボックス項目Data(li_n).mstrchkNm8
            End Select
        End If

        '帳票ヘッダー項目の設定
        li_n = 1

        ' Headings 1 to 13 are copied from entry 1 unchanged, so an empty name prints a blank
        ' heading; only heading 14 has a fallback. This runs after DataInitialize has already
        ' moved lblH5 and possibly hidden lblH7, and setting Text leaves those settings in place.
        Me.lblH1.Text = gudt帳票ヘッダー項目Data(li_n).mstrHeaderNm1
        Me.lblH2.Text = gudt帳票ヘッダー項目Data(li_n).mstrHeaderNm2
        Me.lblH3.Text = gudt帳票ヘッダー項目Data(li_n).mstrHeaderNm3
        Me.lblH4.Text = gudt帳票ヘッダー項目Data(li_n).mstrHeaderNm4
        Me.lblH5.Text = gudt帳票ヘッダー項目Data(li_n).mstrHeaderNm5
        Me.lblH6.Text = gudt帳票ヘッダー項目Data(li_n).mstrHeaderNm6
        Me.lblH7.Text = gudt帳票ヘッダー項目Data(li_n).mstrHeaderNm7
        Me.lblH8.Text = gudt帳票ヘッダー項目Data(li_n).mstrHeaderNm8
        Me.lblH9.Text = gudt帳票ヘッダー項目Data(li_n).mstrHeaderNm9
        Me.lblH10.Text = gudt帳票ヘッダー項目Data(li_n).mstrHeaderNm10
        Me.lblH11.Text = gudt帳票ヘッダー項目Data(li_n).mstrHeaderNm11
        Me.lblH12.Text = gudt帳票ヘッダー項目Data(li_n).mstrHeaderNm12
        Me.lblH13.Text = gudt帳票ヘッダー項目Data(li_n).mstrHeaderNm13
        ' An empty 14th header name falls back to "メーカー". The fallback is written back into the
        ' shared gudt帳票ヘッダー項目Data entry, so later readers of that entry see it too.
        If gudt帳票ヘッダー項目Data(li_n).mstrHeaderNm14 = "" Then
            gudt帳票ヘッダー項目Data(li_n).mstrHeaderNm14 = "メーカー"
        End If
        Me.lblH14.Text = gudt帳票ヘッダー項目Data(li_n).mstrHeaderNm14
    End Sub

    ''' <summary>
    ''' Prepares an empty condition table in place. The ByRef parameter is never replaced, so the
    ''' caller's own table ends up with the columns and defaults.
    ''' </summary>
    Private Sub subdtbTitle_New_Set(ByRef dtbtitle As DataTable) '検索条件Set

        ' Columns are added without checking, so the table passed in must not already have these
        ' columns. DataTable raises an error on a duplicate column name.
        dtbtitle.Clear()
        ' Rows are later written with the key "TO" while this column is named "To".
        ' DataColumnCollection lookup ignores case when no other column differs only in case, so
        ' both names refer to this column.
        dtbtitle.Columns.Add("NAME", GetType(String))
        ' POSY is typed Integer, so the later " POSY " sort is numeric: 9 sorts before 10, whereas
        ' a string column would put "10" first.
        dtbtitle.Columns.Add("POSY", GetType(Integer))
        dtbtitle.Columns.Add("FROM", GetType(String))
        dtbtitle.Columns.Add("To", GetType(String))
        ' TOFLAG is an Integer, so Sub検索条件設定 can compare CInt(TOFLAG) with 1. Only the value 1
        ' shows the upper bound.
        dtbtitle.Columns.Add("TOFLAG", GetType(Integer))

        ' The defaults matter downstream. When a condition row sets no TO or TOFLAG, TOFLAG stays
        ' 0, so Sub検索条件設定 shows just the name and the From value. Because the default is 0 rather
        ' than DBNull, CInt(TOFLAG) there does not fail.
        dtbtitle.Columns("NAME").DefaultValue = ""
        dtbtitle.Columns("POSY").DefaultValue = 0
        dtbtitle.Columns("FROM").DefaultValue = ""
        dtbtitle.Columns("To").DefaultValue = ""
        dtbtitle.Columns("TOFLAG").DefaultValue = 0

    End Sub

    ''' <summary>
    ''' Reads every condition on gFrmプリント範囲 and appends a row for each active one. Most indexes add
    ''' one row when mintFlag is 1. Indexes 1, 6, 7, 8 and 19 also add a "自由選択" row for flag 10 or
    ''' 11, and index 2 is decided by label visibility. Row order here follows the index; the caller
    ''' re-sorts the rows by POSY afterwards.
    ''' </summary>
    Private Sub Sub検索条件格納(ByRef dtbTitle As DataTable, ByRef intJ As Integer)   ' KEY項目格納
        Dim dtb検索データ As DataRow
        Dim i As Integer

        ' Each index from 1 to 23 maps to one condition on gFrmプリント範囲. intJ rises once for every
        ' row added, so on return it is the last row index, or -1 if nothing qualified.
        For i = 1 To 23
            ' Inside the With block, .gudt項目Data gives the form's per-condition settings. The text
            ' boxes are read through the full gFrmプリント範囲 name, which is the same form.
            With gFrmプリント範囲
                Select Case i
                    Case 1

                        ' The store condition is shown either when it is flagged or when
                        ' gintIni処理店舗 is anything other than 99999. Only in the 99999 case are TO
                        ' and TOFLAG filled; otherwise the row shows just the From store.
                        If .gudt項目Data(i).mintFlag = 1 _
            Or gintIni処理店舗 <> 99999 Then
                            ' Worked case: with gintIni処理店舗 12 and mintFlag 10, both this store
                            ' row and the "自由選択" row below are added, and both carry the same
                            ' POSY.
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow

                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY

                            ' Asterisks are stripped from the configured name before printing. For
                            ' example, "ABC*" prints as "ABC".
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            ' The store text is copied exactly as typed on the form, with no
                            ' formatting.
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txt店舗From.Text
                            If gintIni処理店舗 = 99999 Then
                                dtb検索データ.Item("TO") = gFrmプリント範囲.txt店舗To.Text
                                dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            End If
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                        ' This check is independent of the one above and runs whatever that one
                        ' decided.
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow
                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = "自由選択"
                            dtb検索データ.Item("TO") = ""
                            dtb検索データ.Item("TOFLAG") = 0
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If

                    Case 2
                        ' Year-month is shown according to the visibility of the form's label, not
                        ' according to mintFlag as the other conditions are.
                        If gFrmプリント範囲.lbl年月.Visible = True Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow

                            ' POSY still comes from the condition settings, even though label
                            ' visibility decides whether the row exists at all.
                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txt年月From.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txt年月To.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)

                        End If
                    Case 3

                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow

                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txt日付From.Text

                            ' The date range shows an upper bound only while the To box is visible
                            ' on the form. When it is hidden, TOFLAG keeps its default of 0 and
                            ' only From prints.
                            If gFrmプリント範囲.txt日付To.Visible = True Then
                                dtb検索データ.Item("TO") = gFrmプリント範囲.txt日付To.Text
                                dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            End If
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 4

                        ' From here through index 23, a flag-1 row copies both the To text and
                        ' mintToTxtFlag unconditionally. A To box left empty while mintToTxtFlag
                        ' is 1 therefore shows lblNKara next to a blank lblNTo.
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow
                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txt大分類From.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txt大分類To.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 5
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow
                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txt分類From.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txt分類To.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 6

                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow

                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txt部門From.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txt部門To.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag

                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                        ' Flag 10 or 11 adds a separate "自由選択" row with no range and TOFLAG 0, so
                        ' only the name and that text print.
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow
                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = "自由選択"
                            dtb検索データ.Item("TO") = ""
                            dtb検索データ.Item("TOFLAG") = 0
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 7

                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow

                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txt仕入先From.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txt仕入先To.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                        ' As in the department case, flag 10 or 11 adds a "自由選択" row instead of a
                        ' range. Flag 1 and flags 10/11 cannot hold together, so only one of the
                        ' two rows appears for this index.
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow
                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = "自由選択"
                            dtb検索データ.Item("TO") = ""
                            dtb検索データ.Item("TOFLAG") = 0
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 8

                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow

                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txtメーカーFrom.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txtメーカーTo.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                        ' The same free-selection rule applies to index 8.
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow
                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = "自由選択"
                            dtb検索データ.Item("TO") = ""
                            dtb検索データ.Item("TOFLAG") = 0
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 9

                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow

                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txt商品From.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txt商品To.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 10

                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow

                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txt得意先From.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txt得意先To.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 11
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow

                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txt担当者From.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txt担当者To.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 12

                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow

                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txtクラスFrom.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txtクラスTo.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If


                    Case 13
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow

                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txt委託From.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txt委託To.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 14

                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow

                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txtレポートFrom.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txtレポートTo.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 15

                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow
                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txtレジFrom.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txtレジTo.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 16

                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow
                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txt品番From.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txt品番to.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 17

                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow
                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txtカラーFrom.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txtカラーTo.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 18
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow
                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txtサイズFrom.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txtサイズTo.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 19

                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow

                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txt季節From.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txt季節To.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                        ' The same free-selection rule applies to index 19.
                        If .gudt項目Data(i).mintFlag = 10 Or .gudt項目Data(i).mintFlag = 11 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow
                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = "自由選択"
                            dtb検索データ.Item("TO") = ""
                            dtb検索データ.Item("TOFLAG") = 0
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 20

                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow

                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txt年月日From.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txt年月日To.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 21

                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow

                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txt年月日２From.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txt年月日２To.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 22

                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow

                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txt年月日３From.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txt年月日３To.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                    Case 23
                        If .gudt項目Data(i).mintFlag = 1 Then
                            intJ = intJ + 1
                            dtb検索データ = dtbTitle.NewRow
                            dtb検索データ.Item("POSY") = .gudt項目Data(i).mintPosY
                            dtb検索データ.Item("NAME") = Replace(.gudt項目Data(i).mstrName, "*", "")
                            dtb検索データ.Item("FROM") = gFrmプリント範囲.txt年月日４From.Text
                            dtb検索データ.Item("TO") = gFrmプリント範囲.txt年月日４To.Text
                            dtb検索データ.Item("TOFLAG") = .gudt項目Data(i).mintToTxtFlag
                            dtbTitle.Rows.Add(dtb検索データ)
                        End If
                End Select
            End With
        Next
    End Sub

    ''' <summary>
    ''' Writes the sorted condition rows into the header slots by position, from row 0 into slot 1
    ''' through row 9 into slot 10. Assigning the row's Object values to Text relies on Option
    ''' Strict Off for the implicit conversion to String.
    ''' </summary>
    Private Sub Sub検索条件設定(ByVal dtbTitle As DataTable, ByVal intmax As Integer)
        Dim intcnt As Integer   'ForCounter
        Dim dtb検索データ As DataRow     'データ参照

        ' intmax is the index of the last condition row. It always equals Rows.Count - 1 because
        ' intJ went up once for every Rows.Add. With no conditions it is -1 and the loop does
        ' nothing. Only indexes 0 to 9 have header slots, so the eleventh and later conditions, in
        ' POSY order, are not printed.
        For intcnt = 0 To intmax
            ' Rows are read by index, in the POSY order the caller set up.
            dtb検索データ = dtbTitle.Rows(intcnt)
            Select Case intcnt
                Case 0
                    ' The "から" mark and the To value appear only for TOFLAG = 1. The name and From
                    ' are always shown for an existing row. The same pattern repeats for slots 2
                    ' to 10.
                    If CInt(dtb検索データ("TOFLAG")) = 1 Then
                        Me.lbl1Kara.Visible = True
                        Me.lbl1To.Visible = True
                        Me.lbl1To.Text = dtb検索データ("TO")

                    End If
                    Me.lbl1.Visible = True
                    Me.lbl1From.Visible = True
                    ' For a free-selection row, FROM holds "自由選択", so that text prints where a
                    ' lower value would otherwise appear.
                    Me.lbl1.Text = dtb検索データ("NAME")
                    Me.lbl1From.Text = dtb検索データ("FROM")

                Case 1

                    If CInt(dtb検索データ("TOFLAG")) = 1 Then
                        Me.lbl2Kara.Visible = True
                        Me.lbl2To.Visible = True
                        Me.lbl2To.Text = dtb検索データ("TO")

                    End If
                    Me.lbl2.Visible = True
                    Me.lbl2From.Visible = True
                    Me.lbl2.Text = dtb検索データ("NAME")
                    Me.lbl2From.Text = dtb検索データ("FROM")

                Case 2
                    If CInt(dtb検索データ("TOFLAG")) = 1 Then
                        Me.lbl3Kara.Visible = True
                        Me.lbl3To.Visible = True
                        Me.lbl3To.Text = dtb検索データ("TO")

                    End If
                    Me.lbl3.Visible = True
                    Me.lbl3From.Visible = True
                    Me.lbl3.Text = dtb検索データ("NAME")
                    Me.lbl3From.Text = dtb検索データ("FROM")

                Case 3
                    If CInt(dtb検索データ("TOFLAG")) = 1 Then
                        Me.lbl4Kara.Visible = True
                        Me.lbl4To.Visible = True
                        Me.lbl4To.Text = dtb検索データ("TO")

                    End If
                    Me.lbl4.Visible = True
                    Me.lbl4From.Visible = True
                    Me.lbl4.Text = dtb検索データ("NAME")
                    Me.lbl4From.Text = dtb検索データ("FROM")
                Case 4
                    If CInt(dtb検索データ("TOFLAG")) = 1 Then
                        Me.lbl5Kara.Visible = True
                        Me.lbl5To.Visible = True
                        Me.lbl5To.Text = dtb検索データ("TO")

                    End If
                    Me.lbl5.Visible = True
                    Me.lbl5From.Visible = True
                    Me.lbl5.Text = dtb検索データ("NAME")
                    Me.lbl5From.Text = dtb検索データ("FROM")

                Case 5
                    If CInt(dtb検索データ("TOFLAG")) = 1 Then
                        Me.lbl6Kara.Visible = True
                        Me.lbl6To.Visible = True
                        Me.lbl6To.Text = dtb検索データ("TO")

                    End If
                    Me.lbl6.Visible = True
                    Me.lbl6From.Visible = True
                    Me.lbl6.Text = dtb検索データ("NAME")
                    Me.lbl6From.Text = dtb検索データ("FROM")

                Case 6

                    If CInt(dtb検索データ("TOFLAG")) = 1 Then
                        Me.lbl7Kara.Visible = True
                        Me.lbl7To.Visible = True
                        Me.lbl7To.Text = dtb検索データ("TO")

                    End If
                    Me.lbl7.Visible = True
                    Me.lbl7From.Visible = True
                    Me.lbl7.Text = dtb検索データ("NAME")
                    Me.lbl7From.Text = dtb検索データ("FROM")
                Case 7
                    If CInt(dtb検索データ("TOFLAG")) = 1 Then
                        Me.lbl8Kara.Visible = True
                        Me.lbl8To.Visible = True
                        Me.lbl8To.Text = dtb検索データ("TO")

                    End If
                    Me.lbl8.Visible = True
                    Me.lbl8From.Visible = True
                    Me.lbl8.Text = dtb検索データ("NAME")
                    Me.lbl8From.Text = dtb検索データ("FROM")
                Case 8
                    If CInt(dtb検索データ("TOFLAG")) = 1 Then
                        Me.lbl9Kara.Visible = True
                        Me.lbl9To.Visible = True
                        Me.lbl9To.Text = dtb検索データ("TO")

                    End If
                    Me.lbl9.Visible = True
                    Me.lbl9From.Visible = True
                    Me.lbl9.Text = dtb検索データ("NAME")
                    Me.lbl9From.Text = dtb検索データ("FROM")
                Case 9
                    If CInt(dtb検索データ("TOFLAG")) = 1 Then
                        Me.lbl10Kara.Visible = True
                        Me.lbl10To.Visible = True
                        Me.lbl10To.Text = dtb検索データ("TO")

                    End If
                    Me.lbl10.Visible = True
                    Me.lbl10From.Visible = True
                    Me.lbl10.Text = dtb検索データ("NAME")
                    Me.lbl10From.Text = dtb検索データ("FROM")

            End Select
        Next
    End Sub
End Class
