Imports NPOI.HSSF.UserModel

Public Class ExcelTests
    ''' <summary>Writes a workbook whose first sheet holds the rows given, one string per cell.</summary>
    Private Shared Function Book(ByVal name As String, ParamArray rows() As String) As String
        Dim b As New HSSFWorkbook(), s = b.CreateSheet("Sheet1"), path = IO.Path.GetTempPath() & name
        For r = 0 To rows.Length - 1
            Dim cells = rows(r).Split(","c), row = s.CreateRow(r)
            For c = 0 To cells.Length - 1
                If cells(c) <> "" Then row.CreateCell(c).SetCellValue(cells(c))
            Next
        Next
        Using f As New IO.FileStream(path, IO.FileMode.Create)
            b.Write(f)
        End Using
        Return path
    End Function

    Private Shared Function Compare(ByVal byRow As Boolean, ByVal startRow As String, ByVal f1 As String, ByVal f2 As String) As String
        Dim f = My.MyProject.Forms.FExcelCmp
        f.Show()
        f.Text1.Text = f1
        f.Text2.Text = f2
        f.CheckBox1.Checked = byRow
        f.TextOrgC.Text = "1"
        f.TextStartRow.Text = startRow
        f.Button4.PerformClick()
        Compare = f.Text4.Text
        f.Close()
    End Function

    <Fact>
    Public Sub ExcelCompareRowByRow()
        Dim t = Compare(True, "1", Book("c1.xls", "a,b", "c,d", "e,f"), Book("c2.xls", "a,b", "c,x"))
        Assert.Contains("比較ファイル１; 2行 c , d , _ , ", t)
        Assert.Contains("２の異なる箇所;    x , ", t)
        Assert.Contains("＜比較ファイル2に存在しない比較ファイル1の行＞" & vbCrLf & vbCrLf & "行　　　　　　; 　3" & vbCrLf & "e/f/_/", t)
        Assert.Contains("エラー総数      2件", t)
    End Sub

    ' By the key column: rows paired by key wherever they stand, rows missing on either side listed, blank keys left out.
    <Fact>
    Public Sub ExcelCompareByKeyListsRowsMissingOnEitherSide()
        Dim t = Compare(False, "2", Book("k1.xls", "key,val", "R1,1", "R2,2", "R3,3", ",5"), Book("k2.xls", "key,val", "R2,9", "R1,1", "R4,4"))
        Assert.Contains("１の異なる箇所;  　2 , ", t)
        Assert.DoesNotContain("R1 , 1", t)
        Assert.Contains("＜比較ファイル2に存在しない比較ファイル1の行＞" & vbCrLf & vbCrLf & "行　　　　　　; 　4" & vbCrLf & "R3/3/_/", t)
        Assert.Contains("＜比較ファイル1に存在しない比較ファイル2の行＞" & vbCrLf & vbCrLf & "行　　　　　　; 　4" & vbCrLf & "R4/4/_/", t)
        Assert.DoesNotContain("_/5/", t)
        Assert.Contains("エラー総数      3件", t)
    End Sub
End Class
