''' <summary>
''' The program's globals, its settings (MT0202A.ini), the look-ups the report calls, the start and
''' the print.
''' </summary>
Public Module modMT0202A

    ''' <summary>
    ''' One search condition from an INI section 項目n: mintFlag 1 shows the row, mintPosY is its top
    ''' in pixels, and mintToTxtFlag 1 adds the To box.
    ''' </summary>
    Public Structure udt項目Data
        Public mintFlag As Integer
        Public mintPosY As Integer
        Public mstrName As String
        Public mintToTxtFlag As Integer
    End Structure

    ''' <summary>
    ''' One radio group from section ラジオボックスn. An empty option name leaves that option out without
    ''' renumbering the later ones.
    ''' </summary>
    Public Structure udtラジオボックス項目Data
        Public mintFlag As Integer
        Public mstrGbxNm As String
        Public mstrchkNm1 As String
        Public mstrchkNm2 As String
        Public mstrchkNm3 As String
        Public mstrchkNm4 As String
        Public mstrchkNm5 As String
        Public mstrchkNm6 As String
        Public mstrchkNm7 As String
        Public mstrchkNm8 As String
    End Structure

    Public Structure udt帳票ヘッダー項目Data
        Public mstrHeaderNm1 As String
        Public mstrHeaderNm2 As String
        Public mstrHeaderNm3 As String
        Public mstrHeaderNm4 As String
        Public mstrHeaderNm5 As String
        Public mstrHeaderNm6 As String
        Public mstrHeaderNm7 As String
        Public mstrHeaderNm8 As String
        Public mstrHeaderNm9 As String
        Public mstrHeaderNm10 As String
        Public mstrHeaderNm11 As String
        Public mstrHeaderNm12 As String
        Public mstrHeaderNm13 As String
        Public mstrHeaderNm14 As String
    End Structure

    Public gDBTableM As DataTable                 '印刷データ
    Public gHeaderTitle As String                 '帳票タイトル
    Public gstrPGMID As String = "MT0202A"
    Public gstrVER As String = Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
    Public gintIniTotalPage As Integer
    Public gintIni下代表示 As Integer
    Public gintIni処理店舗 As Integer
    Public gintEOSCD As Integer
    ''' <summary>
    ''' Set by sub印刷処理 at each print to the checked option's number, 1 to 8, or 0 when that group is
    ''' not configured.
    ''' </summary>
    Public gintRbn1_Type As Integer
    Public gintRbn2_Type As Integer
    Public gintRbn3_Type As Integer
    ''' <summary>
    ''' Only indexes 1 to 3 are filled here, and only index 1 of the header array below.
    ''' </summary>
    Public gudtラジオボックス項目Data(3) As udtラジオボックス項目Data
    Public gudt帳票ヘッダー項目Data(1) As udt帳票ヘッダー項目Data
    Public gobjCommDB As clsCommDB
    Public gcntFP As cntFP
    Public gFrmプリント範囲 As frmプリント範囲

    ''' <summary>
    ''' Each key is the section name, a tab, then the key name, compared without regard to case, so
    ''' FLAG and flag under [項目1] meet.
    ''' </summary>
    Private mdicIni As Dictionary(Of String, String)

    ''' <summary>
    ''' Order matters. subIni_Read writes into the form's gudt項目Data, so the form must exist first,
    ''' and the Load handler only lays rows out from data already read.
    ''' </summary>
    Public Sub Main()
        gFrmプリント範囲 = New frmプリント範囲
        subIni_Read(IO.Path.Combine(Application.StartupPath, "MT0202A.ini"))
        gcntFP = New cntFP
        Application.Run(gFrmプリント範囲)
    End Sub

    ''' <summary>
    ''' Reads the INI (UTF-8) into the globals and gFrmプリント範囲.gudt項目Data, then opens the database
    ''' it names, relative to the INI's folder.
    ''' </summary>
    Public Sub subIni_Read(ByVal strIniPath As String)
        Dim strSection As String = ""
        mdicIni = New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ' A later duplicate key overwrites the earlier one. Lines before any section header are
        ' stored under an empty section name.
        For Each strLine As String In IO.File.ReadAllLines(strIniPath, Text.Encoding.UTF8)
            strLine = Trim(strLine)
            Dim intEq As Integer = InStr(strLine, "=")
            If strLine.StartsWith("[") AndAlso strLine.EndsWith("]") Then
                ' For [項目1], Len is 5, so Mid from 2 for 3 characters gives 項目1.
                strSection = Mid(strLine, 2, Len(strLine) - 2)
            ElseIf intEq > 1 AndAlso Not strLine.StartsWith(";") Then
                ' Only the first = splits, so A=B=C stores key A with value B=C, both trimmed.
                mdicIni(strSection & vbTab & Trim(Left(strLine, intEq - 1))) = Trim(Mid(strLine, intEq + 1))
            End If
        Next

        gHeaderTitle = FncIni_Get("MT0202A", "TITLE")
        gintIniTotalPage = FncIni_Int("MT0202A", "TOTALPAGE")
        gintIni下代表示 = FncIni_Int("MT0202A", "下代表示")
        gintIni処理店舗 = FncIni_Int("MT0202A", "処理店舗")
        gintEOSCD = FncIni_Int("MT0202A", "EOSCD")

        ' A section missing from the INI leaves its condition with FLAG 0, hidden on screen.
        For i As Integer = 1 To 23
            With gFrmプリント範囲.gudt項目Data(i)
                .mintFlag = FncIni_Int("項目" & i, "FLAG")
                .mintPosY = FncIni_Int("項目" & i, "POSY")
                .mstrName = FncIni_Get("項目" & i, "NAME")
                .mintToTxtFlag = FncIni_Int("項目" & i, "TOTXTFLAG")
            End With
        Next
        For i As Integer = 1 To 3
            Dim strRbn As String = "ラジオボックス" & i
            With gudtラジオボックス項目Data(i)
                .mintFlag = FncIni_Int(strRbn, "FLAG")
                .mstrGbxNm = FncIni_Get(strRbn, "GBXNM")
                .mstrchkNm1 = FncIni_Get(strRbn, "CHKNM1")
                .mstrchkNm2 = FncIni_Get(strRbn, "CHKNM2")
                .mstrchkNm3 = FncIni_Get(strRbn, "CHKNM3")
                .mstrchkNm4 = FncIni_Get(strRbn, "CHKNM4")
                .mstrchkNm5 = FncIni_Get(strRbn, "CHKNM5")
                .mstrchkNm6 = FncIni_Get(strRbn, "CHKNM6")
                .mstrchkNm7 = FncIni_Get(strRbn, "CHKNM7")
                .mstrchkNm8 = FncIni_Get(strRbn, "CHKNM8")
            End With
        Next
        With gudt帳票ヘッダー項目Data(1)
            .mstrHeaderNm1 = FncIni_Get("帳票ヘッダー1", "HEADERNM1")
            .mstrHeaderNm2 = FncIni_Get("帳票ヘッダー1", "HEADERNM2")
            .mstrHeaderNm3 = FncIni_Get("帳票ヘッダー1", "HEADERNM3")
            .mstrHeaderNm4 = FncIni_Get("帳票ヘッダー1", "HEADERNM4")
            .mstrHeaderNm5 = FncIni_Get("帳票ヘッダー1", "HEADERNM5")
            .mstrHeaderNm6 = FncIni_Get("帳票ヘッダー1", "HEADERNM6")
            .mstrHeaderNm7 = FncIni_Get("帳票ヘッダー1", "HEADERNM7")
            .mstrHeaderNm8 = FncIni_Get("帳票ヘッダー1", "HEADERNM8")
            .mstrHeaderNm9 = FncIni_Get("帳票ヘッダー1", "HEADERNM9")
            .mstrHeaderNm10 = FncIni_Get("帳票ヘッダー1", "HEADERNM10")
            .mstrHeaderNm11 = FncIni_Get("帳票ヘッダー1", "HEADERNM11")
            .mstrHeaderNm12 = FncIni_Get("帳票ヘッダー1", "HEADERNM12")
            .mstrHeaderNm13 = FncIni_Get("帳票ヘッダー1", "HEADERNM13")
            .mstrHeaderNm14 = FncIni_Get("帳票ヘッダー1", "HEADERNM14")
        End With

        ' The DB entry is resolved against the INI's own folder. GetFullPath makes that work for a
        ' relative INI path, and a rooted DB value replaces the folder under Path.Combine.
        gobjCommDB = New clsCommDB(IO.Path.Combine(IO.Path.GetDirectoryName(IO.Path.GetFullPath(strIniPath)), FncIni_Get("MT0202A", "DB")))
    End Sub

    ' A missing section or key reads "".
    Private Function FncIni_Get(ByVal strSection As String, ByVal strKey As String) As String
        Dim strValue As String = ""
        mdicIni.TryGetValue(strSection & vbTab & strKey, strValue)
        Return strValue
    End Function

    ' A missing section or key reads 0.
    Private Function FncIni_Int(ByVal strSection As String, ByVal strKey As String) As Integer
        ' Val reads the leading number and ignores the rest: 12abc gives 12, and an empty value
        ' gives 0.
        Return CInt(Val(FncIni_Get(strSection, strKey)))
    End Function

    ''' <summary>The store's name, or "" when the store is not in the store table.</summary>
    Public Function FncTenpo_Nm_Get(ByVal objTenpo As Object) As String
        ' Rows.Find searches on the table's primary key, which comes from the schema read in
        ' clsCommDB. The key here is TENPO alone.
        Dim dtr As DataRow = gobjCommDB.mdtbTENPO.Rows.Find(objTenpo)
        If dtr Is Nothing Then Return ""
        Return CStr(dtr("TENPONM"))
    End Function

    ''' <summary>The product's maker name, or "" when the product is not in the product table.</summary>
    Public Function FncMaker_Nm_Get(ByVal objTenpo As Object, ByVal objJan As Object) As String
        ' The key values go in the primary key's column order, TENPO then JAN.
        Dim dtr As DataRow = gobjCommDB.mdtbSHOHIN.Rows.Find(New Object() {objTenpo, objJan})
        If dtr Is Nothing Then Return ""
        Return CStr(dtr("MAKERNM"))
    End Function

    ''' <summary>The product's EOS code, or 0 when the product is not in the product table.</summary>
    Public Function FncEOSCD_Get(ByVal objTenpo As Object, ByVal objJan As Object) As Long
        Dim dtr As DataRow = gobjCommDB.mdtbSHOHIN.Rows.Find(New Object() {objTenpo, objJan})
        If dtr Is Nothing Then Return 0
        Return CLng(dtr("EOSCD"))
    End Function

    ''' <summary>
    ''' The print button: takes the chosen options, hands the detail table to the report, runs it and
    ''' prints it while the print-range screen is open.
    ''' </summary>
    Public Sub sub印刷処理()
        ' Options are read fresh at every print, so a change on the screen between prints reaches
        ' the report.
        gintRbn1_Type = gFrmプリント範囲.FncRbn_Type_Get(1)
        gintRbn2_Type = gFrmプリント範囲.FncRbn_Type_Get(2)
        gintRbn3_Type = gFrmプリント範囲.FncRbn_Type_Get(3)
        ' The report reads the detail rows through gDBTableM, which here refers to the same table
        ' the database object holds.
        gDBTableM = gobjCommDB.mdtbDATA
        Dim rpt As New RptMT0202A_Out
        rpt.Run()
        rpt.Document.Print()
        ' The progress window is hidden once printing is done, so it is off screen again after
        ' each print.
        gcntFP.Hide()
    End Sub
End Module
