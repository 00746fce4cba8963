' Three routines read the first worksheet of a workbook through a hidden Excel instance opened
' read-only, and a helper normalizes text. nexcel1in reads net names from column 1 and points from
' column 2, builds one entry per net, then merges entries that share a net name. Excelr copies
' columns 1 to 26 of each row into a two-dimensional table. npexcelr takes its columns and start
' row from form text boxes, expands point ranges, and builds point entries. Each routine finds the
' last row from the sheet's last used cell and puts the number of entries it filled at index 0.
Imports Microsoft.Office.Interop

Namespace MELVARIX_CHANGE_EX
Module mnExcelIn
    Public Sub nexcel1in(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, _
                         ByRef tempn() As String, ByRef revprt As Integer)

        Dim out1 As String = ""

        'ネット番号出力行

        Dim br As String
        Dim i, j, n, a, b, d, k As Integer
        Dim temppn(50000) As String 'それぞれのネット表わすバイナリーコード

        br = vbCrLf

        tempp(0) = "0"

        Dim txtmoji As String
        Dim celldata As String

        Dim r, c As Integer

        Dim xlBook As Excel.Workbook
        Dim xlSheet As Excel.Worksheet
        Dim no As Integer
        Dim end1 As Integer

        Dim xlapp As Excel.Application = CreateObject("Excel.Application")

        xlapp.Visible = False '表示しない
        xlBook = xlapp.Workbooks.Open(fname, ReadOnly:=True)
        xlSheet = xlBook.Worksheets(1)

        c = 1

        xlSheet.Activate() '選択できるのはアクティブなシートのセルだけ
        ' SpecialCells last-cell selection gives the bottom of the used range, so rows below the
        ' data are never read.
        xlSheet.Cells.SpecialCells(Excel.XlCellType.xlCellTypeLastCell).Select()
        end1 = xlapp.ActiveCell.Row   '一番下の行番号

        no = 0
        n = 1
        ' Slots 2 and up of temppn hold the current net's points, so a-2 is always the number of
        ' points collected so far.
        a = 2

        For r = c To end1

            txtmoji = xlSheet.Cells(r, 1).Value
            celldata = xlSheet.Cells(r, 2).Value
            If celldata Is Nothing Then celldata = ""
            ' Commas become periods and colons become semicolons, so a cell holding only ":" also
            ' counts as the ";" terminator.
            celldata = celldata.Replace(",", ".")
            celldata = celldata.Replace(":", ";")

            If txtmoji <> "" Then txtmoji = UCase(txtmoji)

            If celldata <> "" And celldata <> ";" Then

                If celldata.Contains(".") = False Then
                    MsgBox(r & "行目に’.　’が入っておりません。確認してください。")

                    Exit Sub
                End If

                celldata = UCase(celldata)
            End If

            If txtmoji = "" And celldata = "" Then
            ElseIf celldata = ";" Then '変更セルの場合 各ポイントに ";"をつける

                temppn(1) = CStr(a - 2) 'ネット番号　数値として使用する
                Call ntsout(temppn, out1)

                tempn(n) = out1
                n = n + 1

                ' Clearing only slot 0 is enough to let the next non-empty row start a new net.
                temppn(0) = ""
                a = 2
            ElseIf temppn(0) = "" And txtmoji <> "" And celldata <> "" Then 'ネットの始まり
                temppn(0) = txtmoji '　ネットの番号
                temppn(a) = celldata '1点目のデータ
                a = a + 1
            ElseIf temppn(0) = "" And txtmoji = "" And celldata <> "" Then 'もしオートナンバーならば NNNに変える
                no = no + 1
                txtmoji = "NNN" + CStr(no)
                temppn(0) = txtmoji '　ネット番号に　NNNを入れる
                temppn(a) = celldata '1点目のデータ
                a = a + 1
            ElseIf temppn(0) <> "" And txtmoji = "" And celldata <> "" Then '２点目以降のデータ
                temppn(a) = celldata
                a = a + 1

            End If
        Next r
        ' This count can include duplicate net names, which the merge pass below combines.
        tempn(0) = CStr(n - 1)
        '終わりにする

        xlBook.Close(False)
        xlapp.Quit()
        xlSheet = Nothing
        xlBook = Nothing
        xlapp = Nothing

        b = 1

        ' The code expects each entry as name;count:points. Later entries with the same name are
        ' folded into the first one, and their counts are added, so 2 and 3 give 5. The folded
        ' entries become "0;0:0" so that they are skipped. Survivors are written back compactly at
        ' index b, which never passes i, so no entry is overwritten before it is read.
        For i = 1 To CInt(tempn(0)) Step 1
            If tempn(i) = "0;0:0" Then
            Else

                Dim net1() As String = tempn(i).Split(";")
                Dim neth1() As String = net1(1).Split(":")

                For j = i + 1 To CInt(tempn(0)) Step 1
                    Dim net2() As String = tempn(j).Split(";")
                    Dim neth2() As String = net2(1).Split(":")

                    If net1(0) = net2(0) Then
                        'ネット番号　が同じならば

                        neth1(1) = neth1(1).Trim
                        ' The first entry's points are trimmed and then get one leading space
                        ' before the matched entry's points are appended.
                        neth1(1) = " " + neth1(1) + neth2(1)

                        d = CInt(neth1(0))
                        k = CInt(neth2(0))

                        d = d + k

                        neth1(0) = CStr(d)

                        tempn(j) = "0;0:0"
                    End If

                Next j

                tempn(b) = net1(0) + ";" + neth1(0) + ":" + neth1(1)
                b = b + 1
            End If
        Next i

        ' The final count holds only the merged, distinct nets.
        tempn(0) = CStr(b - 1)

        Array.Clear(temppn, 0, temppn.Length)

    End Sub

    Public Sub Excelr(ByRef fname As String, ByRef tempp(,) As String, ByRef pStart As Integer)

        Dim txtmoji As String = ""
        Dim i, r, c As Integer

        Dim xlBook As Excel.Workbook
        Dim xlSheet As Excel.Worksheet
        Dim end1 As Integer

        Dim xlapp As Excel.Application = CreateObject("Excel.Application")

        xlapp.Visible = False '表示しない
        xlBook = xlapp.Workbooks.Open(fname, ReadOnly:=True)
        xlSheet = xlBook.Worksheets(1)

        xlSheet.Activate() '選択できるのはアクティブなシートのセルだけ
        xlSheet.Cells.SpecialCells(Excel.XlCellType.xlCellTypeLastCell).Select() '最後のセルを選択
        end1 = xlapp.ActiveCell.Row   '一番下の行番号

        r = 1
        '開始行以降がここでは　対象となる

        For c = pStart To end1

            ' Columns 1 to 26 are read for every row. Blank cells add "_" so that positions stay
            ' aligned, and the text is appended to whatever tempp already holds.
            For i = 1 To 26 Step 1
                txtmoji = xlSheet.Cells(c, i).Value
                If txtmoji = "" Then
                    tempp(r, i) = tempp(r, i) + "_"
                Else
                    tempp(r, i) = tempp(r, i) + txtmoji
                End If
            Next i
            r = r + 1
        Next c
        ' This is the number of rows copied. For example, pStart 3 and a last row of 10 give 8.
        tempp(0, 0) = r - 1

        'データを転送する

        xlBook.Close(False)
        xlapp.Quit()
        xlSheet = Nothing
        xlBook = Nothing
        xlapp = Nothing

    End Sub

    Public Sub npexcelr(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, _
                       ByRef tempn() As String, ByRef scheck As Integer)

        Dim i, j, n, k As Integer
        Dim nst() As String = New String(20) {} 'netの各ポイントに入れる為一時
        Dim l As Integer
        Dim f As String
        Dim g As Integer
        Dim strl As String = "" 'セルの文字列　一旦ネット表わすバイナリーコードも受け取る
        Dim temppn(1000) As String 'それぞれのネット表わすバイナリーコード

        Dim prefix, numl1, strl1, strr, numr1 As String
        Dim st, en, w As Integer
        Dim rno As String
        Dim startrow, net1, piy As Integer

        Dim xlBook As Excel.Workbook
        Dim xlSheet As Excel.Worksheet
        Dim end1 As Integer

        Dim xlapp As Excel.Application = CreateObject("Excel.Application")

        xlapp.Visible = False '表示しない
        xlBook = xlapp.Workbooks.Open(fname, ReadOnly:=True)
        xlSheet = xlBook.Worksheets(1)

        ' Any text box that does not parse as a number hides Form4, shows a message and leaves the
        ' routine.
        Try

            st = CInt(CDbl(Form1.texcel1.Text)) 'ネット番号
            en = CInt(CDbl(Form1.texcel2.Text)) 'ネットポイント開始
            piy = CInt(CDbl(Form1.texcel3.Text))
            startrow = CInt(CDbl(Form1.texcel4.Text))

        Catch ex As Exception

            Form4.Hide()
            MsgBox("数字以外の文字がエクセル設定に含まれています。再設定後に実行して下さい。")
            Exit Sub
        End Try

        xlSheet.Activate() '選択できるのはアクティブなシートのセルだけ
        xlSheet.Cells.SpecialCells(Excel.XlCellType.xlCellTypeLastCell).Select() '最後のセルを選択
        end1 = xlapp.ActiveCell.Row   '一番下の行番号

        prefix = ""
        k = 1
        ' startrow is used as the first data row.
        For i = startrow To end1 Step 1
            rno = xlSheet.Cells(i, st).Value
            Call mcheck1(rno)

            ' When scheck is not 0, a blank net cell keeps the previous row's net name in nst(1),
            ' so the row continues that net.
            If rno <> "" Or scheck = 0 Then
                nst(1) = rno
            End If
            strl = ""
            ' When the end column is not greater than the start column, only that one cell is
            ' read. Otherwise columns en through piy are joined with commas.
            If en >= piy Then
                strl = xlSheet.Cells(i, en).Value
            Else
                For j = 0 To (piy - en) Step 1
                    strl = strl & (xlSheet.Cells(i, en + j).Value & ",")

                Next j
            End If

            If strl <> "" Then
                ' Runs of up to four spaces, and tabs, become single commas before mcheck1 strips
                ' the remaining spaces. The resulting empty tokens are skipped at the split.
                strl = strl.Replace("    ", ",")
                strl = strl.Replace("   ", ",")
                strl = strl.Replace("  ", ",")
                strl = strl.Replace(" ", ",")
                strl = strl.Replace(vbTab, ",")

                Call mcheck1(strl)
                temppn = strl.Split(",")

                For j = 0 To temppn.Length - 1
                    If temppn(j) = "" Then
                    Else
                        numl1 = ""
                        numr1 = ""
                        strl1 = ""
                        strr = ""
                        g = 0
                        l = Len(temppn(j))
                        l = l + 1
                        ' Each token is divided into non-digit characters (numl1) and digits
                        ' (strl1). A "-" that follows a non-digit switches to collecting the right
                        ' side into numr1 and strr, so a range needs a letter before its hyphen.
                        For n = 1 To l
                            f = Mid(temppn(j), n, 1)

                            If f = "-" And numl1 <> "" Then
                                g = 1
                            ElseIf g = 0 Then
                                If f < "0" Or f > "9" Then
                                    numl1 = numl1 + f
                                Else
                                    strl1 = strl1 + f
                                End If
                            Else
                                If f < "0" Or f > "9" Then
                                    numr1 = numr1 + f
                                Else
                                    strr = strr + f
                                End If
                            End If
                        Next n

                        ' A token without letters inherits the most recent letter prefix. For
                        ' example, "R3 4" yields R3 and R4.
                        If numl1 <> "" Then
                            prefix = numl1
                        Else
                            temppn(j) = prefix + strl1
                        End If

                        If strr = "" Or strl1 = "" Then
                            nst(2) = temppn(j)
                            Call mptsout.ptsout(nst, strl)
                            tempp(k) = strl
                            k = k + 1
                        Else
                            ' Range form: "R1-R5" gives numl1 "R", strl1 "1" and strr "5", so net1
                            ' is 4 and w runs from 0 to 4, producing R1 through R5.
                            net1 = strr - strl1
                            For w = 0 To net1
                                nst(2) = numl1 + CStr(CDbl(strl1) + w)
                                Call mptsout.ptsout(nst, strl)
                                tempp(k) = strl
                                k = k + 1
                            Next w
                        End If
                    End If
                Next j
            End If
        Next i
        ' This is the number of point entries written starting at index 1.
        tempp(0) = k - 1

        xlBook.Close(False)
        xlapp.Quit()
        xlSheet = Nothing
        xlBook = Nothing
        xlapp = Nothing

        Array.Clear(nst, 0, nst.Length)
        Array.Clear(temppn, 0, temppn.Length)

    End Sub
    ''' <summary>
    ''' mcheck1 normalizes a cell's text in place: the full-width tilde becomes a hyphen, the text
    ''' is made half-width and upper case, and spaces, CR, LF, tab and backspace are removed. Empty
    ''' text is left unchanged.
    ''' </summary>
    Public Sub mcheck1(ByRef moji As String)
        If moji <> "" Then
            moji = moji.Replace("～", "-")

            moji = StrConv(moji, vbNarrow) '半角にする

            moji = UCase(moji)
            moji = moji.Replace(" ", "")

            moji = moji.Replace(vbCr, "")
            moji = moji.Replace(vbLf, "")
            moji = moji.Replace(vbTab, "")
            moji = moji.Replace(Chr(8), "")
        End If

    End Sub

End Module
End Namespace
