''' <summary>
''' The print-range screen. It lays out the search conditions (gudt項目Data, from the INI) and the
''' radio groups; the report reads its boxes while it is open.
''' </summary>
Public Class frmプリント範囲
    Inherits Form

    ''' <summary>
    ''' Filled by subIni_Read for indexes 1 to 23, and index 0 is unused. Load lays the rows out
    ''' from it, so the INI has to be read after the form is created and before it is shown, as Main
    ''' does; otherwise every row loads hidden at top 0.
    ''' </summary>
    Public gudt項目Data(23) As udt項目Data
    Friend lbl年月 As New Label
    Friend txt店舗From, txt店舗To, txt年月From, txt年月To, txt日付From, txt日付To, txt大分類From, txt大分類To,
        txt分類From, txt分類To, txt部門From, txt部門To, txt仕入先From, txt仕入先To, txtメーカーFrom, txtメーカーTo,
        txt商品From, txt商品To, txt得意先From, txt得意先To, txt担当者From, txt担当者To, txtクラスFrom, txtクラスTo,
        txt委託From, txt委託To, txtレポートFrom, txtレポートTo, txtレジFrom, txtレジTo, txt品番From, txt品番to,
        txtカラーFrom, txtカラーTo, txtサイズFrom, txtサイズTo, txt季節From, txt季節To, txt年月日From, txt年月日To,
        txt年月日２From, txt年月日２To, txt年月日３From, txt年月日３To, txt年月日４From, txt年月日４To As New TextBox
    Friend WithEvents btn印刷 As New Button With {.Text = "印刷"}
    ''' <summary>
    ''' Indexes 1 to 3 hold the radio groups. An entry stays Nothing when its group's FLAG is not 1,
    ''' and FncRbn_Type_Get turns that into 0.
    ''' </summary>
    Private mgbxRbn(3) As GroupBox

    Private Sub frmプリント範囲_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' From and To boxes of conditions 1 to 23, in the order of Sub検索条件格納's Case numbers.
        Dim txtBoxes() As TextBox = {txt店舗From, txt店舗To, txt年月From, txt年月To, txt日付From, txt日付To,
            txt大分類From, txt大分類To, txt分類From, txt分類To, txt部門From, txt部門To, txt仕入先From, txt仕入先To,
            txtメーカーFrom, txtメーカーTo, txt商品From, txt商品To, txt得意先From, txt得意先To, txt担当者From, txt担当者To,
            txtクラスFrom, txtクラスTo, txt委託From, txt委託To, txtレポートFrom, txtレポートTo, txtレジFrom, txtレジTo,
            txt品番From, txt品番to, txtカラーFrom, txtカラーTo, txtサイズFrom, txtサイズTo, txt季節From, txt季節To,
            txt年月日From, txt年月日To, txt年月日２From, txt年月日２To, txt年月日３From, txt年月日３To,
            txt年月日４From, txt年月日４To}
        Dim intBottom As Integer = 10

        Me.Text = "プリント範囲"
        For i As Integer = 1 To 23
            Dim lblName As Label = If(i = 2, lbl年月, New Label)
            Dim lblKara As New Label With {.Text = "～"}
            ' Condition i owns boxes i*2-2 and i*2-1 of the array, so condition 3 takes boxes 4
            ' and 5, txt日付From and txt日付To.
            Dim txtFrom As TextBox = txtBoxes(i * 2 - 2)
            Dim txtTo As TextBox = txtBoxes(i * 2 - 1)
            Dim intY As Integer = gudt項目Data(i).mintPosY
            ' Only a FLAG of exactly 1 shows the row. Any other value, 10 or 11 included, hides it
            ' while still placing it.
            Dim blnShow As Boolean = (gudt項目Data(i).mintFlag = 1)
            lblName.Text = gudt項目Data(i).mstrName
            lblName.SetBounds(10, intY, 120, 20)
            txtFrom.SetBounds(140, intY, 120, 20)
            lblKara.SetBounds(265, intY, 20, 20)
            txtTo.SetBounds(290, intY, 120, 20)
            lblName.Visible = blnShow
            txtFrom.Visible = blnShow
            ' The range mark and To box need TOTXTFLAG 1 as well as a shown row, so a single-value
            ' condition shows one box.
            lblKara.Visible = blnShow AndAlso gudt項目Data(i).mintToTxtFlag = 1
            txtTo.Visible = lblKara.Visible
            Me.Controls.AddRange(New Control() {lblName, txtFrom, lblKara, txtTo})
            ' Rows shown at tops 20, 40 and 60 give intBottom 90, where the radio groups start.
            ' Hidden rows don't push it down.
            If blnShow Then intBottom = Math.Max(intBottom, intY + 30)
        Next

        ' One GroupBox per configured radio group, one RadioButton per named option; the first is checked.
        Dim intLeft As Integer = 10
        Dim intGbxBottom As Integer = intBottom
        For n As Integer = 1 To 3
            If gudtラジオボックス項目Data(n).mintFlag = 1 Then
                With gudtラジオボックス項目Data(n)
                    Dim strNames() As String = {.mstrchkNm1, .mstrchkNm2, .mstrchkNm3, .mstrchkNm4,
                        .mstrchkNm5, .mstrchkNm6, .mstrchkNm7, .mstrchkNm8}
                    Dim intY As Integer = 20
                    mgbxRbn(n) = New GroupBox With {.Text = gudtラジオボックス項目Data(n).mstrGbxNm}
                    For k As Integer = 1 To 8
                        If strNames(k - 1) <> "" Then
                            ' Tag keeps the option's number k rather than its position. With names
                            ' only for options 1 and 3, the second button reports 3. The intY = 20
                            ' test checks only the first named option.
                            mgbxRbn(n).Controls.Add(New RadioButton With {.Text = strNames(k - 1), .Tag = k,
                                .Checked = (intY = 20), .Left = 10, .Top = intY, .Width = 160})
                            intY += 25
                        End If
                    Next
                    ' The height is the next free top plus 5, so two options leave intY at 70 and
                    ' a box 75 high. Groups sit side by side, 190 apart.
                    mgbxRbn(n).SetBounds(intLeft, intBottom, 180, intY + 5)
                    Me.Controls.Add(mgbxRbn(n))
                    intLeft += 190
                    intGbxBottom = Math.Max(intGbxBottom, mgbxRbn(n).Bottom + 10)
                End With
            End If
        Next

        ' The button goes under the taller of the rows and the groups. The client width grows past
        ' 430 only when three groups are laid out (10 + 3 × 190 = 580).
        btn印刷.SetBounds(10, intGbxBottom, 100, 30)
        Me.Controls.Add(btn印刷)
        Me.AcceptButton = btn印刷
        Me.ClientSize = New Size(Math.Max(430, intLeft), btn印刷.Bottom + 10)
    End Sub

    ''' <summary>The number (1 to 8) of the option checked in radio group intNo, 0 when none is.</summary>
    Public Function FncRbn_Type_Get(ByVal intNo As Integer) As Integer
        If mgbxRbn(intNo) Is Nothing Then Return 0
        For Each rbn As RadioButton In mgbxRbn(intNo).Controls
            If rbn.Checked Then Return CInt(rbn.Tag)
        Next
        Return 0
    End Function

    Private Sub btn印刷_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn印刷.Click
        sub印刷処理()
    End Sub
End Class
