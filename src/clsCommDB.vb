''' <summary>
''' The database: a DataSet XML file with its schema inline, holding the detail, store and product
''' tables and the print sequence number.
''' </summary>
Public Class clsCommDB
    Public mdtbDATA As DataTable       '取引データ
    Public mdtbTENPO As DataTable      '店舗マスタ (key TENPO)
    Public mdtbSHOHIN As DataTable     '商品マスタ (key TENPO, JAN)
    Public mintPrintSEQ_999 As Integer '印刷SEQ

    Public Sub New(ByVal strDBPath As String)
        Dim dsDB As New DataSet
        dsDB.ReadXml(strDBPath, XmlReadMode.ReadSchema)
        mdtbDATA = dsDB.Tables("TRIHIKI_DATA")
        mdtbTENPO = dsDB.Tables("TENPO_MST")
        mdtbSHOHIN = dsDB.Tables("SHOHIN_MST")
        mintPrintSEQ_999 = CInt(dsDB.Tables("PRINT_SEQ").Rows(0)("SEQ"))
    End Sub
End Class
