' Loads filtered purchaser lists into the grid's dropdowns, creates a new group from the
' purchasers on the summary sheet, and saves every grid row to the table named by myTable before
' the detail dialog opens. Choosing a group in CmbGroup rebuilds the choice lists for grid columns
' 2 and 3. The btnGroup handler opens S_Group and then reloads CmbGroup, whose leading empty item
' means "all purchasers" to the selection handler. The cell button handler validates the grid,
' rewrites the table, records the current cell in myR and myC, then opens S_Meisai. The remaining
' handlers control which columns can be edited, how the grid sorts, and where the Enter key moves
' the cursor.
#Region "Imports"
#End Region

Partial Friend Class S_hyou
    Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Builds two pipe-delimited choice lists. The empty item selects all purchasers, and any
        ''' other item selects only the members of the group with that name. Rows whose furigana
        ''' equals the literal marker are excluded in both cases. IDs 3 and 7 yield "3|7|", ending
        ''' with a trailing pipe.
        ''' </summary>
        Private Sub CmbGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbGroup.SelectedIndexChanged
            Dim myDyna1 As DAO.Recordset
            Dim mySQL As String
            Dim myList1, myList2 As String
            Dim myItem As String = CmbGroup.SelectedItem

            If myItem = "" Then
                mySQL = ""
                mySQL = mySQL & "SELECT "
                mySQL = mySQL & "SEQ_購入者, 氏名, 所在地, "
                mySQL = mySQL & "電話番号, 所属農林漁協等組合名, フリガナ "
                mySQL = mySQL & "FROM t_購入者一覧 "
                mySQL = mySQL & "WHERE ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活') "
                mySQL = mySQL & "ORDER BY SEQ_購入者"
                mySQL = mySQL & ";"
                myDyna1 = DB.OpenRecordset(mySQL)

                myList1 = ""
                Do Until myDyna1.EOF()
                    myList1 = myList1 & "" & myDyna1.Fields(0).Value & "|"
                    myDyna1.MoveNext()
                Loop
                myDyna1.Close()
                myDyna1 = Nothing

                mySQL = ""
                mySQL = mySQL & "SELECT "
                mySQL = mySQL & "SEQ_購入者, 氏名, 所在地, "
                mySQL = mySQL & "電話番号, 所属農林漁協等組合名, フリガナ "
                mySQL = mySQL & "FROM t_購入者一覧 "
                mySQL = mySQL & "WHERE ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活') "
                mySQL = mySQL & "ORDER BY フリガナ"
                mySQL = mySQL & ";"
                myDyna1 = DB.OpenRecordset(mySQL)

                myList2 = ""
                Do Until myDyna1.EOF()
                    myList2 = myList2 & "" & myDyna1.Fields(1).Value & "|"
                    myDyna1.MoveNext()
                Loop
                myDyna1.Close()
                myDyna1 = Nothing
            Else
                mySQL = ""
                mySQL = mySQL & "SELECT t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名 "
                mySQL = mySQL & "FROM (t_購入者一覧 INNER JOIN t_グループ登録リスト "
                mySQL = mySQL & "ON t_購入者一覧.SEQ_購入者 = t_グループ登録リスト.SEQ_購入者) "
                mySQL = mySQL & "INNER JOIN t_グループ一覧 ON t_グループ登録リスト.グループ番号 = t_グループ一覧.グループ番号 "
                ' Doubling apostrophes keeps a group name such as O'Hara inside the quoted SQL
                ' literal.
                mySQL = mySQL & "WHERE (((t_グループ一覧.グループ名)='" & Replace(myItem, "'", "''") & "') and ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活')) ORDER BY t_購入者一覧.SEQ_購入者;"
                myDyna1 = DB.OpenRecordset(mySQL)

                myList1 = ""
                Do Until myDyna1.EOF()
                    myList1 = myList1 & "" & myDyna1.Fields(0).Value & "|"
                    myDyna1.MoveNext()
                Loop
                myDyna1.Close()
                myDyna1 = Nothing

                mySQL = ""
                mySQL = mySQL & "SELECT t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名 "
                mySQL = mySQL & "FROM (t_購入者一覧 INNER JOIN t_グループ登録リスト "
                mySQL = mySQL & "ON t_購入者一覧.SEQ_購入者 = t_グループ登録リスト.SEQ_購入者) "
                mySQL = mySQL & "INNER JOIN t_グループ一覧 ON t_グループ登録リスト.グループ番号 = t_グループ一覧.グループ番号 "
                ' The second query orders by furigana rather than by ID, so position N in the name
                ' list generally does not match position N in the ID list.
                mySQL = mySQL & "WHERE (((t_グループ一覧.グループ名)='" & Replace(myItem, "'", "''") & "') and ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活')) ORDER BY t_購入者一覧.フリガナ;"
                myDyna1 = DB.OpenRecordset(mySQL)

                myList2 = ""
                Do Until myDyna1.EOF()
                    myList2 = myList2 & "" & myDyna1.Fields(1).Value & "|"
                    myDyna1.MoveNext()
                Loop
                myDyna1.Close()
                myDyna1 = Nothing
            End If
            ' Column 2 offers purchaser IDs and column 3 offers names, each sorted independently.
            grdList.Cols(2).ComboList = myList1
            grdList.Cols(3).ComboList = myList2
        End Sub

        ''' <summary>
        ''' Checks the grid, asks for confirmation, opens S_Group modally with this form as Opener,
        ''' and afterwards refills CmbGroup.
        ''' </summary>
        Private Sub btnGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroup.Click
            Dim obj As S_Group
            Dim i As Short
            Dim myCHK As Short
            Dim myDyna1 As DAO.Recordset

            With grdList
                myCHK = 0
                ' Scans every data row. myCHK becomes 1 as soon as any row has an ID, and the scan
                ' stops with an error on the first row that has a name but no ID.
                For i = 1 To .Rows.Count - 1
                    If IsNothing(grdList.Item(i, 2)) Then
                    Else
                        myCHK = 1
                    End If

                    If IsNothing(grdList.Item(i, 2)) And Not IsNothing(grdList.Item(i, 3)) Then
                        MsgBox("購入者情報のＮｏがないものがあります。確認をお願いします。", MsgBoxStyle.Critical, "購入者情報エラー")
                        Exit Sub
                    End If
                Next
            End With

            If myCHK = 0 Then
                MsgBox("総括表に購入者が入力されていないため、グループ一括登録は使用できません", MsgBoxStyle.Critical, "グループ一括登録エラー")
                Exit Sub
            End If

            If MsgBox("総括表に記載されている購入者を新規のグループとして登録しますか？", MsgBoxStyle.YesNo, "新規グループの登録") = MsgBoxResult.No Then
                Exit Sub
            End If

            obj = New S_Group
            obj.Opener = Me
            obj.ShowDialog(Me)

            CmbGroup.Items.Clear()
            ' Field index 1 of each group record supplies the item text. The empty first item
            ' keeps the "all purchasers" choice available.
            myDyna1 = DB.OpenRecordset("t_グループ一覧")

            CmbGroup.Items.Add("")
            Do Until myDyna1.EOF
                CmbGroup.Items.Add(myDyna1.Fields(1).Value)
                myDyna1.MoveNext()
            Loop
            myDyna1.Close()
        End Sub

        ''' <summary>
        ''' Asks before saving, then validates every row before touching the table, so a validation
        ''' failure leaves the stored data unchanged.
        ''' </summary>
        Private Sub grdList_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdList.CellButtonClick
            Dim obj As S_Meisai
            Dim i, j, k As Short
            Dim STotal As Long
            Dim myDyna1 As DAO.Recordset

            If MsgBox("明細の作成を行なう前に現在の内容を保存します。" & Chr(13) & "よろしいですか", MsgBoxStyle.YesNo, "保存確認") = MsgBoxResult.No Then
                Exit Sub
            End If

            With grdList
                For i = 1 To .Rows.Count - 1
                    ' A row is blank only when columns 1, 2 and 7 are Nothing and columns 3 to 6
                    ' are Nothing or empty. Blank rows are skipped here and in the save loop
                    ' below.
                    If Not (IsNothing(grdList.Item(i, 1)) And IsNothing(grdList.Item(i, 2)) And (IsNothing(grdList.Item(i, 3)) Or grdList.Item(i, 3) = "") And (IsNothing(grdList.Item(i, 4)) Or grdList.Item(i, 4) = "") And (IsNothing(grdList.Item(i, 5)) Or grdList.Item(i, 5) = "") And (IsNothing(grdList.Item(i, 6)) Or grdList.Item(i, 6) = "") And IsNothing(grdList.Item(i, 7))) Then
                        For j = 1 To .Cols.Count - 1
                            Select Case j
                                Case 1, 2, 7
                                    ' Columns 1, 2 and 7 must be present and non-zero. The first
                                    ' failing cell is selected and opened for editing, and the
                                    ' handler returns.
                                    If (IsNothing(grdList.Item(i, j))) Then
                                        .Select(i, j)
                                        MsgBox("未入力の個所があります。" & Chr(10) & "入力をしてください。", MsgBoxStyle.OkOnly, "未入力データの確認")
                                        .StartEditing()
                                        Exit Sub
                                    ElseIf grdList.Item(i, j) = 0 Then
                                        .Select(i, j)
                                        MsgBox("０（ゼロ）と入力されています。ご確認ください。", MsgBoxStyle.OkOnly, "入力エラー")
                                        .StartEditing()
                                        Exit Sub
                                    End If
                                Case -3
                                    If grdList.Item(i, j) = "" Then
                                        .Select(i, j)
                                        MsgBox("未入力の個所があります。" & Chr(10) & "入力をしてください。", MsgBoxStyle.OkOnly, "未入力データの確認")
                                        .StartEditing()
                                        Exit Sub
                                    End If
                            End Select
                        Next
                    End If
                Next

                ' Every existing row is deleted and then each non-blank grid row is re-added in
                ' grid order, so the table mirrors the grid exactly.
                DB.Execute("DELETE * FROM [" & myTable & "];")
                myDyna1 = DB.OpenRecordset(myTable)

                For i = 1 To .Rows.Count - 1
                    If Not (IsNothing(grdList.Item(i, 1)) And IsNothing(grdList.Item(i, 2)) And (IsNothing(grdList.Item(i, 3)) Or grdList.Item(i, 3) = "") And (IsNothing(grdList.Item(i, 4)) Or grdList.Item(i, 4) = "") And (IsNothing(grdList.Item(i, 5)) Or grdList.Item(i, 5) = "") And (IsNothing(grdList.Item(i, 6)) Or grdList.Item(i, 6) = "") And IsNothing(grdList.Item(i, 7))) Then
                        myDyna1.AddNew()
                        myDyna1.Fields("日付").Value = grdList.Item(i, 1)
                        myDyna1.Fields("SEQ_購入者").Value = grdList.Item(i, 2)
                        myDyna1.Fields("氏名").Value = grdList.Item(i, 3)
                        myDyna1.Fields("所在地").Value = grdList.Item(i, 4)
                        myDyna1.Fields("電話番号").Value = grdList.Item(i, 5)
                        ' Column 6 is written only when it is non-empty. Columns 9 to 11 are
                        ' written only when column 8 is non-empty, so detail fields stay unset for
                        ' rows without that flag.
                        If Not grdList.Item(i, 6) = "" Then
                            myDyna1.Fields("所属農林漁協等組合名").Value = grdList.Item(i, 6)
                        End If
                        myDyna1.Fields("購入数量").Value = grdList.Item(i, 7)

                        If Not grdList.Item(i, 8) = "" Then
                            myDyna1.Fields("明細の有無").Value = grdList.Item(i, 8)
                            myDyna1.Fields("明細テーブル名").Value = grdList.Item(i, 9)
                            myDyna1.Fields("明細氏名").Value = grdList.Item(i, 10)
                            myDyna1.Fields("明細住所").Value = grdList.Item(i, 11)
                        End If

                        myDyna1.Update(1, False)
                    End If
                Next
                myDyna1.Close()
                myDyna1 = Nothing
            End With

            With grdList
                ' The current cell is stored in form-level fields before S_Meisai is shown with
                ' this form as Opener.
                myR = .Row
                myC = .Col

                ' The date in column 1 and the vendor in column 2 of the current row must both be
                ' filled before the dialog opens.
                If IsNothing(grdList.Item(myR, 1)) Then
                    MsgBox("日付が未入力です。" & Chr(13) & "日付、販売業者を入力してから明細を作成してください。")
                Else
                    If IsNothing(grdList.Item(myR, 2)) Then
                        MsgBox("販売業者名が未入力です。" & Chr(13) & "日付、販売業者を入力してから明細を作成してください。")
                    Else
                        MsgBox("販売業者氏名、及び住所は、明細用に修正が可能になっています。" & Chr(13) & "必要に応じて修正をしてご利用ください。", MsgBoxStyle.Information, "参考情報")
                        obj = New S_Meisai
                        obj.Opener = Me
                        obj.ShowDialog(Me)

                        ' After the dialog closes, column 7 is summed over every data row into
                        ' LblKei. CLng turns an empty cell into 0, so quantities 10, 5 and an
                        ' empty cell give 15.
                        STotal = 0
                        If grdList.Rows.Count() > 1 Then
                            For j = 1 To grdList.Rows.Count() - 1
                                STotal = STotal + CLng(grdList.Item(j, 7))
                            Next
                            LblKei.Text = STotal
                        End If
                    End If
                End If
            End With

        End Sub

        ''' <summary>
        ''' Only columns 1, 2, 3 and 7 accept direct editing, and every other column becomes
        ''' read-only when the cursor enters it.
        ''' </summary>
        Private Sub grdList_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdList.RowColChange
            With grdList
                Select Case (.Col)
                    Case 1, 2, 3, 7
                        .AllowEditing = True

                    Case Else
                        .AllowEditing = False
                End Select
            End With
        End Sub

        ''' <summary>
        ''' Cancels the grid's built-in sort and sorts with a null-aware comparer instead. Columns
        ''' 1, 2 and 7 compare as numbers, and every other column compares as strings.
        ''' </summary>
        Private Sub grdList_BeforeSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grdList.BeforeSort
            Dim i As Short
            e.Cancel = True

            Select Case e.Col
                Case 1, 2, 7
                    grdList.Sort(New NullNumberComparer(grdList, e))

                Case 3, 5, 6
                    grdList.Sort(New NullStringComparer(grdList, e))

                Case Else
                    grdList.Sort(New NullStringComparer(grdList, e))

            End Select

            ' Shows the sort glyph on the sorted column, because the cancelled built-in sort does
            ' not set it.
            grdList.ShowSortAt(e.Order, e.Col)

            With grdList
                ' Renumbers column 0 for rows 1 through Count - 2, leaving the last row
                ' unnumbered. With a header and four rows, rows 1 to 3 receive 1 to 3.
                For i = 1 To .Rows.Count - 2
                    .Item(i, 0) = i
                Next
            End With

        End Sub

        ''' <summary>
        ''' Filters keystrokes by column and turns Enter into movement between the input columns.
        ''' </summary>
        Private Sub grdList_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles grdList.KeyPress
            Dim Key, i, j As Short

            Key = Asc(eventArgs.KeyChar)

            Select Case grdList.Col
                ' In columns 1 and 7, only digits, Backspace and Enter get through, and any other
                ' character is marked handled and discarded.
                Case 1, 7
                    If Not (Asc(eventArgs.KeyChar) = Keys.Back) And Not (Asc(eventArgs.KeyChar) = Keys.Enter) Then
                        If InStr("0123456789", eventArgs.KeyChar) = 0 Then
                            eventArgs.Handled = True
                            Exit Sub
                        End If
                    End If

                Case 4, 5, 6
                    ' In columns 4 to 6, Enter becomes (7 - column) Tab presses, so column 4 sends
                    ' three Tabs to reach column 7. The handler then exits, skipping the Enter
                    ' logic below.
                    If Key = Keys.Enter Then
                        For i = 1 To 7 - DefInstance.grdList.Col
                            SendKeys.Send("{TAB}")
                            Key = 0
                        Next
                    End If
                    eventArgs.Handled = False
                    Exit Sub
            End Select


            With grdList
                ' Enter in column 3 jumps to column 7. In column 7 it moves to the next row,
                ' clamped to the last row, and to column 0, which the increment below turns into
                ' column 1. In any other column it moves one column right, so on a grid with six
                ' rows, row 4 column 7 goes to row 5 column 1.
                If Key = Keys.Enter Then
                    If .Col = 3 Then
                        .Col = 7
                    Else
                        If .Col = 7 Then
                            i = .Row
                            j = .Col
                            .Row = Math.Min(i + 1, .Rows.Count - 1)
                            .Col = 0
                        End If
                        j = grdList.Col
                        grdList.Col = j + 1
                    End If
                End If
            End With
        End Sub


End Class
