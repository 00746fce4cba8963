' Builds the part list in tempp from the first worksheet of a workbook opened read-only in a
' hidden Excel instance. Four integers from Form1 give the name column, the first and last
' reference columns and the first data row, and rows are read from there to the sheet's last used
' row. The reference text of each row is split into tokens, and ranges such as R1-R3 are expanded.
' Each reference is passed to ptsout with the row's name in data(1) and the reference in data(2).
' mcheck1 normalizes the text before it is parsed.
Imports Microsoft.Office.Interop

Namespace MELVARIX_CHANGE_EX
Module mnpexcelr
    Public Sub npexcelr(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef scheck As Integer)
        Dim temp As String
        Dim mojisu As Integer
        Dim jj As Integer
        Dim data(20) As String
        Dim lendata As Integer
        Dim ocheck As String
        Dim cell As Integer
        Dim xcol As Integer
        Dim ycol As Integer
        Dim xcol1 As Integer
        Dim ycol1 As Integer
        Dim dana(1000) As String
        temp = ""
        Dim app As Excel.Application = CreateObject("Excel.Application")
        app.Visible = False
        Dim book As Excel.Workbook = app.Workbooks.Open(fname, , True)
        ' ワークシートを取得
        Dim sheet As Excel.Worksheet
        sheet = CType(book.Worksheets(1), Excel.Worksheet)
        Try
            ' If any setting is not numeric, the workbook and Excel are closed and the sub returns
            ' before tempp(0) is written.
            xcol = CInt(Form1.texcel1.Text)
            ycol = CInt(Form1.texcel2.Text)
            xcol1 = CInt(Form1.texcel3.Text)
            ycol1 = CInt(Form1.texcel4.Text)
        Catch ex As Exception
            Form4.Hide()
            MsgBox("数字以外の文字がエクセル設定に含まれています。再設定後に実行して下さい。")
            book.Close(False)
            app.Quit()
            Exit Sub
        End Try
        ' The last used cell gives the last row to read. Only a cell of the active sheet can be
        ' selected, and the workbook may have been saved with another sheet active.
        sheet.Activate()
        sheet.Cells.SpecialCells(Excel.XlCellType.xlCellTypeLastCell).Select()
        Dim gyou As Integer
        gyou = app.ActiveCell.Row
        Dim aa As String
        aa = ""
        Dim tabcheck As Integer
        Dim partcheck As Integer
        tabcheck = 1
        Dim ab As Integer
        Dim j As Integer
        Dim k As Integer
        Dim nn As Integer
        For ab = ycol1 To gyou
            ocheck = sheet.Cells(ab, xcol).Value
            Call mcheck1(ocheck)
            ' When scheck is nonzero, an empty name cell keeps the previous row's name, so a name
            ' written once covers the rows below it.
            If ocheck <> "" Or scheck = 0 Then
                data(1) = ocheck
            End If
            temp = ""
            ' Several cells are read only when the last reference column lies to the right of the
            ' first, and a comma after each cell keeps the cells as separate tokens.
            If ycol >= xcol1 Then
                temp = sheet.Cells(ab, ycol).Value
            Else
                For cell = 0 To xcol1 - ycol
                    temp = temp & sheet.Cells(ab, ycol + cell).Value & ","
                Next cell
            End If
            If temp <> "" Then
                ' Spaces and tabs become commas before mcheck1 is called, since mcheck1 deletes
                ' spaces and would merge neighbouring references; empty tokens from repeated
                ' commas are skipped below.
                temp = temp.Replace("    ", ",")
                temp = temp.Replace("   ", ",")
                temp = temp.Replace("  ", ",")
                temp = temp.Replace(" ", ",")
                temp = temp.Replace(vbTab, ",")
                Call mcheck1(temp)
                dana = temp.Split(",")

                For j = 0 To dana.Length - 1
                    Dim numchk As String
                    Dim firstnum As String
                    Dim secondnum As String
                    Dim lastnum As String
                    Dim startnum As String
                    Dim endnum As String
                    Dim stk As Integer

                    If dana(j) = "" Then
                        Continue For
                    Else
                        numchk = ""
                        firstnum = ""
                        lastnum = ""
                        secondnum = ""
                        stk = 0
                        mojisu = Len(dana(j))
                        mojisu = mojisu + 1
                        ' Splits a token into a non-digit prefix, start digits and, after a dash,
                        ' end digits. A dash counts only after a non-digit has been seen, so R1-R5
                        ' gives prefix R, start 1 and end 5.
                        For k = 1 To mojisu
                            startnum = Mid(dana(j), k, 1)
                            If startnum = "-" And numchk <> "" Then
                                stk = 1
                            Else
                                If stk = 0 Then
                                    If startnum < "0" Or startnum > "9" Then
                                        numchk = numchk & startnum
                                    Else
                                        lastnum = lastnum & startnum
                                    End If
                                Else
                                    If startnum < "0" Or startnum > "9" Then
                                        firstnum = firstnum & startnum
                                    Else
                                        secondnum = secondnum & startnum
                                    End If
                                End If
                            End If
                        Next k
                        ' A bare number takes the last prefix seen, so R3,5 yields R3 and R5.
                        If numchk <> "" Then
                            aa = numchk
                        Else
                            dana(j) = aa & lastnum
                        End If
                        If secondnum = "" Or lastnum = "" Then
                            data(2) = dana(j)
                            Call ptsout(data, temp)
                            tempp(tabcheck) = temp
                            tabcheck = tabcheck + 1
                        Else
                            Dim nnn As Integer
                            ' The range is expanded numerically: R01-R03 gives R1, R2 and R3
                            ' without the leading zeros, and a reversed range such as R5-R1 gives
                            ' a negative count and adds nothing.
                            nnn = CInt(secondnum - lastnum)
                            For nn = 0 To nnn
                                data(2) = numchk & lastnum + nn
                                Call ptsout(data, temp)
                                tempp(tabcheck) = temp
                                tabcheck = tabcheck + 1
                            Next nn
                        End If
                    End If
                Next j
            End If
        Next ab

        tempp(0) = CStr(tabcheck - 1)

        ' エクセル終了
        book.Close(False)
        app.Quit()
        sheet = Nothing
        book = Nothing
        app = Nothing
        Array.Clear(data, 0, data.Length)
        Array.Clear(dana, 0, dana.Length)
    End Sub
    ''' <summary>
    ''' Changes cell text in place: the full-width wave dash becomes a hyphen, the text is narrowed
    ''' and uppercased, and spaces, line breaks, tabs and Chr(8) are removed. A full-width space is
    ''' therefore narrowed and then deleted, so it joins its neighbours; empty input is left
    ''' unchanged.
    ''' </summary>
    Public Sub mcheck1(ByRef moji As String)
        If moji <> "" Then
            moji = moji.Replace("～", "-")
            moji = StrConv(moji, VbStrConv.Narrow)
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
