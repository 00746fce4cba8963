' Lets the user edit the four-field replacement rules kept between the PCHANGE START: and PCHANGE
' END: lines of the settings file named in Fmain.TextBox9. Loading reads each four-line group of
' that section into a CSet and shows it as one grid row. The save button rebuilds the file from
' its own lines, putting the grid's rows in place of the old section and keeping the other lines
' up to NET SET END:. Both handlers reopen the file by name through file number 1, so no state is
' kept between them.
Option Strict Off
Option Explicit On

Namespace SYVOLIN
Public Class Fbcp
    ''' <summary>
    ''' One rule: four consecutive lines of the section, in the same order as the grid's four
    ''' columns.
    ''' </summary>
    Private Structure CSet
        Dim cha As String
        Dim first As String
        Dim center As String
        Dim last As String
    End Structure

    Private Sub Fbcp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ST As Integer
        Dim CP As String = ""
        Dim DP As String = ""
        Dim FS As String = ""
        Dim FX As String = ""
        Dim CP2 As String = ""
        Dim DP2 As String = ""
        Dim DF As String = ""
        Dim FDF As String = ""
        Dim FDF2 As String = ""
        ' The paths returned here are not read by this handler; the file name comes from
        ' Fmain.TextBox9 instead.
        Call fpath.fPathAll(CP, DP, FS, FX, CP2, DP2, DF, FDF, FDF2)
        Dim [SET] As Integer
        Dim CSETD(100) As Fbcp.CSet
        Dim SETTEXT As String = ""
        Dim MC As String = vbCrLf
        Dim MC2 As String = vbLf
        Dim NC As Integer
        Dim wfname As String = SYVOLIN.Fmain.TextBox9.Text


        If System.IO.File.Exists(wfname) = False Then MsgBox("ネット名設定ファイルがありません。") : Exit Sub

        '設定ファイルから 設定をくりかえし読み込む END:まで
        FileOpen(1, wfname, OpenMode.Input)
        [SET] = 0
        ' ST stays 0 until the start marker, so earlier lines are skipped. After it, ST cycles
        ' from 1 to 4, and each line fills one field. The fourth line completes a record and
        ' advances SET. For example, START:, A, x, y, z gives record 0 = (A, x, y, z) and SET = 1.
        Do Until EOF(1)
            Dim k As String
            k = LineInput(1)
            If k = "PCHANGE START:" Then
                ST = 1
            ElseIf k = "PCHANGE END:" Then
                Exit Do
            Else
                If ST = 1 Then
                    CSETD([SET]).cha = k : ST = 2
                ElseIf ST = 2 Then
                    CSETD([SET]).first = k : ST = 3
                ElseIf ST = 3 Then
                    CSETD([SET]).center = k : ST = 4
                ElseIf ST = 4 Then
                    CSETD([SET]).last = k : ST = 1 : [SET] = [SET] + 1
                End If
            End If

            SETTEXT = SETTEXT & k & MC
        Loop
        FileClose(1)
        ' With no complete record, NC is -1, so the loop below adds no rows.
        NC = [SET] - 1

        DataGridView1.Rows.Clear()
        DataGridView1.MultiSelect = False
        DataGridView1.DefaultCellStyle.DataSourceNullValue = ""  ' 消したセルは DBNull でなく ""
        DataGridView1.AllowUserToAddRows = True

        DataGridView1.Columns(0).ReadOnly = False
        DataGridView1.Columns(1).ReadOnly = False
        DataGridView1.Columns(2).ReadOnly = False
        DataGridView1.Columns(3).ReadOnly = False
        For [SET] = 0 To NC
            DataGridView1.Rows.Add(CSETD([SET]).cha, CSETD([SET]).first, CSETD([SET]).center, CSETD([SET]).last)
        Next

    End Sub

    Private Sub Fbcp_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim CP As String = ""
        Dim DP As String = ""
        Dim FS As String = ""
        Dim FX As String = ""
        Dim CP2 As String = ""
        Dim DP2 As String = ""
        Dim DF As String = ""
        Dim FDF As String = ""
        Dim FDF2 As String = ""
        Call fpath.fPathAll(CP, DP, FS, FX, CP2, DP2, DF, FDF, FDF2)

        Dim SETTEXT As String = ""
        Dim MC As String = vbCrLf
        Dim MC2 As String = vbLf
        Dim GY As Integer = 0
        Dim CSETD(100) As Fbcp.CSet
        Dim [SET] As Integer
        Dim SP As Integer
        Dim NC As Integer
        [SET] = 0
        SP = 0
        ' SET follows the grid row index and SP the next free record slot. Rows whose first cell
        ' is blank are dropped, and the kept rows are packed from index 0.
        For Each row As DataGridViewRow In DataGridView1.Rows
            If DataGridView1.Item(0, [SET]).Value <> "" Then
                CSETD(SP).cha = DataGridView1.Item(0, [SET]).Value
                CSETD(SP).first = DataGridView1.Item(1, [SET]).Value
                CSETD(SP).center = DataGridView1.Item(2, [SET]).Value
                CSETD(SP).last = DataGridView1.Item(3, [SET]).Value

                ' A cell holding exactly a comma or a period stops the save before the file is
                ' opened.
                If "," = CSETD(SP).cha Or "," = CSETD(SP).first Or "," = CSETD(SP).center Or "," = CSETD(SP).last Then
                    MsgBox("文字置換え機能で（，）文字の置換えはできません。（，）の指定を無くして終了して下さい。")
                    Exit Sub
                End If
                If "." = CSETD(SP).cha Or "." = CSETD(SP).first Or "." = CSETD(SP).center Or "." = CSETD(SP).last Then
                    MsgBox("文字置換え機能で（．）文字の置換えはできません。（．）の指定を無くして終了して下さい。")
                    Exit Sub
                End If

                SP = SP + 1
            End If
            [SET] = [SET] + 1
        Next
        NC = SP - 1

        Dim wfname As String = SYVOLIN.Fmain.TextBox9.Text
        If System.IO.File.Exists(wfname) = False Then MsgBox("ネット名設定ファイルがありません。") : Exit Sub


        Dim k As String
        FileOpen(1, wfname, OpenMode.Input)
        ' GY = 1 marks the inside of the old section. Its lines are skipped because the grid
        ' records were already written right after the start marker. If the file has no PCHANGE
        ' END:, lines stay skipped until NET SET END:.
        Do Until EOF(1)
            k = LineInput(1)
            If k = "PCHANGE START:" Then
                SETTEXT = SETTEXT & k & MC
                For [SET] = 0 To NC
                    If CSETD([SET]).cha <> "" Then
                        SETTEXT = SETTEXT & CSETD([SET]).cha & MC
                        SETTEXT = SETTEXT & CSETD([SET]).first & MC
                        SETTEXT = SETTEXT & CSETD([SET]).center & MC
                        SETTEXT = SETTEXT & CSETD([SET]).last & MC
                    End If
                Next
                GY = 1
            Else
                ' GY = 10 records that the file's own NET SET END: was copied, so it is not
                ' appended a second time.
                If k = "PCHANGE END:" Then
                    SETTEXT = SETTEXT & k & MC
                    GY = 0
                ElseIf k = "NET SET END:" Then
                    SETTEXT = SETTEXT & k & MC
                    GY = 10
                    ' Reading stops at the first NET SET END:, so no later lines are carried into
                    ' the rewritten file.
                    Exit Do
                Else
                    If GY <> 1 Then
                        SETTEXT = SETTEXT & k & MC
                    End If
                End If
            End If
        Loop
        FileClose(1)
        ' A file that never reached NET SET END: gets it appended here, so the insertion step
        ' below has a line to anchor on.
        If GY <> 10 Then
            SETTEXT = SETTEXT & "NET SET END:" & MC
        End If
        ' A file with no PCHANGE START: line gets the section, with the grid rules, before NET SET END:.
        If InStr(MC & SETTEXT, MC & "PCHANGE START:" & MC) = 0 Then
            k = "PCHANGE START:" & MC
            For [SET] = 0 To NC
                k = k & CSETD([SET]).cha & MC & CSETD([SET]).first & MC & CSETD([SET]).center & MC & CSETD([SET]).last & MC
            Next
            SETTEXT = Replace(SETTEXT, "NET SET END:" & MC, k & "PCHANGE END:" & MC & "NET SET END:" & MC)
        End If

        ' Output mode empties the file before the rebuilt text is written. PrintLine adds one more
        ' line break after SETTEXT's final one.
        FileOpen(1, wfname, OpenMode.Output)
        PrintLine(1, SETTEXT)

        FileClose(1)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without writing, so grid edits are discarded.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click

    End Sub
End Class
End Namespace
