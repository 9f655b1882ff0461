' Saves and loads a grid-based summary sheet for one registration number, year and month. On load,
' the form fills header labels from shared values and the registration lookup. It then builds a
' 12-column grid from every record in the table named by myTable, attaches buyer-number and name
' drop-downs, and totals the quantity column. On save, the grid is validated, myTable is emptied
' and refilled from the non-blank rows, and myMeisai is stored on the matching summary record.
' Grid columns 1 to 11 follow the table's field order, which load reads by position and save
' writes by name.
Option Strict Off
Option Explicit On

Partial Friend Class S_hyou
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for confirmation, then validates, rewrites myTable and updates the summary record, in
    ''' that order.
    ''' </summary>
    Private Sub CmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdSave.Click
        If MsgBox("総括表を保存してもよろしいですか？", MsgBoxStyle.YesNo, "データの保存") = MsgBoxResult.No Then
            Exit Sub
        End If

        With Me.grdList
            '印刷時にコピーするためテーブルをクリアしておく
            Dim i As Short
            Dim j As Short

            ' Every row is validated before anything is deleted, so a failed check leaves the
            ' stored table untouched.
            For i = 1 To .Rows.Count - 1
                ' A row counts as blank when date, No and quantity are Nothing and columns 3 to 6
                ' are Nothing or empty; blank rows are neither checked nor saved.
                If IsNothing(grdList.Item(i, 1)) And IsNothing(grdList.Item(i, 2)) And (IsNothing(grdList.Item(i, 3)) Or grdList.Item(i, 3) = "") And (IsNothing(grdList.Item(i, 4)) Or grdList.Item(i, 4) = "") And (IsNothing(grdList.Item(i, 5)) Or grdList.Item(i, 5) = "") And (IsNothing(grdList.Item(i, 6)) Or grdList.Item(i, 6) = "") And (IsNothing(grdList.Item(i, 7))) Then
                Else

                    For j = 1 To .Cols.Count - 1
                        Select Case j
                            ' Date, No and quantity are required in any non-blank row. For
                            ' example, a row with a name but quantity 0 is rejected, and so is a
                            ' row with no date.
                            Case Is = 1, Is = 2, Is = 7
                                If IsNothing(grdList.Item(i, j)) Then
                                    .Select(i, j)
                                    MsgBox("未入力の個所があります。" & vbLf & "入力をしてください。", vbOKOnly, "未入力データの確認")
                                    ' Leaves the offending cell selected and in edit mode, so the
                                    ' user can correct it straight away.
                                    .StartEditing()
                                    Exit Sub
                                ElseIf grdList.Item(i, j) = 0 Then
                                    .Select(i, j)
                                    MsgBox("０（ゼロ）と入力されています。ご確認ください。", vbOKOnly, "入力エラー")
                                    .StartEditing()
                                    Exit Sub
                                End If
                            Case Is = -3
                                If grdList.Item(i, j) = "" Then
                                    .Select(i, j)
                                    MsgBox("未入力の個所があります。" & vbLf & "入力をしてください。", vbOKOnly, "未入力データの確認")
                                    .StartEditing()
                                    Exit Sub
                                End If
                        End Select
                    Next j
                End If
            Next

            ' The table is cleared and refilled, so it ends up holding exactly the non-blank grid
            ' rows; rows removed from the grid disappear from storage.
            DB.Execute("DELETE * FROM [" & myTable & "];")

            Dim RS As DAO.Recordset
            RS = DB.OpenRecordset(myTable)

            Dim y As Short
            For y = 1 To .Rows.Count - 1
                ' Uses the same blank-row test as validation, so only rows that passed the checks
                ' are written.
                If IsNothing(grdList.Item(y, 1)) And IsNothing(grdList.Item(y, 2)) And (IsNothing(grdList.Item(y, 3)) Or grdList.Item(y, 3) = "") And (IsNothing(grdList.Item(y, 4)) Or grdList.Item(y, 4) = "") And (IsNothing(grdList.Item(y, 5)) Or grdList.Item(y, 5) = "") And (IsNothing(grdList.Item(y, 6)) Or grdList.Item(y, 6) = "") And (IsNothing(grdList.Item(y, 7))) Then
                Else
                    RS.AddNew()
                    RS.Fields("日付").Value = grdList.Item(y, 1)
                    RS.Fields("SEQ_購入者").Value = grdList.Item(y, 2)
                    RS.Fields("氏名").Value = grdList.Item(y, 3)
                    RS.Fields("所在地").Value = grdList.Item(y, 4)
                    RS.Fields("電話番号").Value = grdList.Item(y, 5)
                    ' An empty association name is not assigned, so that field keeps whatever
                    ' default a new record gets.
                    If Not grdList.Item(y, 6) = "" Then
                        RS.Fields("所属農林漁協等組合名").Value = grdList.Item(y, 6)
                    End If
                    RS.Fields("購入数量").Value = grdList.Item(y, 7)
                    ' The hidden detail columns 9 to 11 are written only when the detail flag in
                    ' column 8 has a value.
                    If Not grdList.Item(y, 8) = "" Then
                        RS.Fields("明細の有無").Value = grdList.Item(y, 8)
                        RS.Fields("明細テーブル名").Value = grdList.Item(y, 9)
                        RS.Fields("明細氏名").Value = grdList.Item(y, 10)
                        RS.Fields("明細住所").Value = grdList.Item(y, 11)
                    End If

                    RS.Update()
                End If
            Next y

            RS.Close()
            RS = Nothing
        End With

        Dim DB_T As DAO.Recordset
        Dim QD As DAO.QueryDef
        ' Year and month are concatenated into the SQL, while the registration number is passed as
        ' a parameter.
        QD = DB.CreateQueryDef("", "PARAMETERS prmTouroku Text ( 255 ); SELECT * FROM(t_総括表一覧) WHERE 作成年=" & myYear & " AND 作成月=" & myMonth & " AND 登録番号=prmTouroku;")
        QD.Parameters("prmTouroku").Value = myTouroku
        DB_T = QD.OpenRecordset()
        ' Edits the first record the query returns.
        DB_T.Edit()
        DB_T.Fields("明細").Value = myMeisai
        ' Copies the just-saved detail value into myMeisai2.
        myMeisai2 = myMeisai
        DB_T.Update()
        DB_T.Close()

        MsgBox("データを保存しました。", vbOKOnly, "データの保存の確認")

    End Sub

    ''' <summary>
    ''' Fills the header from the shared values, builds and loads the grid, fills the group list,
    ''' then shows totals and focuses the first cell.
    ''' </summary>
    Private Sub S_hyou_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        With Me
            'ヘッダ
            LblTouroku.Text = myTouroku
            LblYear.Text = myYear
            LblMonth.Text = myMonth
            LblInputer.Text = myInputer

            Dim DB_T As DAO.Recordset
            Dim QD As DAO.QueryDef
            ' Looks up the office name, series, nearest supplier and address for this registration
            ' number and new/old flag.
            QD = DB.CreateQueryDef("", "PARAMETERS prmTouroku Text ( 255 ); SELECT 名称, 系列名, 直近供給先, 所在地 FROM(t_登録番号一覧) WHERE (((登録番号)=prmTouroku) and (新旧フラグ=" & myNewOldFlag & "));")
            QD.Parameters("prmTouroku").Value = myTouroku
            DB_T = QD.OpenRecordset()
            LblJigyousyo.Text = DB_T.Fields("名称").Value
            LblMotouri.Text = DB_T.Fields("系列名").Value
            ' The nearest supplier may be Null in the table, so it is shown as an empty label.
            If IsDBNull(DB_T.Fields("直近供給先").Value) = True Then
                lblCyokukin.Text = ""
            Else
                lblCyokukin.Text = DB_T.Fields("直近供給先").Value
            End If
            lblAdr.Text = DB_T.Fields("所在地").Value
            DB_T.Close()

            'フェックスグリッド
            With Me.grdList
                Dim i As Short
                Dim j As Short
                Dim str As String

                ' Resets the grid to 12 columns and only the header row before records are
                ' appended.
                .Cols.Count = 12
                .Rows.Count = 1

                'ヘッダの文字揃え
                For i = 0 To .Cols.Count - 1
                    .Cols(i).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
                Next i

                ' Date, No and quantity hold integers, which is why the save checks can compare
                ' them with 0.
                .Cols(1).DataType = GetType(Integer)
                .Cols(2).DataType = GetType(Integer)
                .Cols(7).DataType = GetType(Integer)

                'フォーカス
                .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
                '描画処理
                .Redraw = False


                .Item(0, 0) = "SEQ"
                .Item(0, 1) = "日付"
                .Item(0, 2) = "Ｎｏ"
                .Item(0, 3) = "氏名"
                .Item(0, 4) = "所在地"
                .Item(0, 5) = "電話番号"
                .Item(0, 6) = "所属農林漁協等組合名"
                .Item(0, 7) = "購入数量（㍑）"
                .Item(0, 8) = "明細の有無"
                .Item(0, 9) = "明細テーブル名"
                .Item(0, 10) = "明細氏名"
                .Item(0, 11) = "明細住所"

                ' Each record becomes one grid row. Column 0 holds a running counter, and the
                ' record's fields fill columns 1 onward in field order.
                DB_T = DB.OpenRecordset(myTable)
                Dim z As Short
                z = 1
                Do Until DB_T.EOF
                    ' For example, the second record with date 5 and No 12 starts as "2", tab,
                    ' "5", tab, "12", and so on; AddItem splits the string on tabs into cells.
                    str = "" & z & vbTab
                    For j = 0 To DB_T.Fields.Count - 1
                        ' Prefixing with "" turns a Null field value into an empty cell instead of
                        ' failing.
                        str = str & "" & DB_T.Fields(j).Value & vbTab
                    Next
                    .AddItem(str)

                    DB_T.MoveNext()
                    z = z + 1
                Loop
                DB_T.Close()
                DB_T = Nothing

                Dim sSQL As String

                'Ｎｏで検索するコンボボックス（削除データを含まない）
                sSQL = ""
                ' Buyer numbers for the No drop-down, ordered by number, leaving out rows whose
                ' furigana is the deletion marker.
                sSQL = sSQL & "SELECT "
                sSQL = sSQL & "SEQ_購入者, 氏名, 所在地, "
                sSQL = sSQL & "電話番号, 所属農林漁協等組合名, フリガナ "
                sSQL = sSQL & "FROM t_購入者一覧 "
                sSQL = sSQL & "WHERE ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活') "
                sSQL = sSQL & "ORDER BY SEQ_購入者"
                sSQL = sSQL & ";"

                DB_T = DB.OpenRecordset(sSQL)
                Dim strListA As String
                strListA = ""
                Do Until DB_T.EOF
                    ' Builds a pipe-separated list, the separator the grid expects in ComboList.
                    strListA = strListA & "" & DB_T.Fields(0).Value & "|"
                    DB_T.MoveNext()
                Loop
                DB_T.Close()
                DB_T = Nothing

                '氏名で検索するコンボボックス（削除データを含まない）
                sSQL = ""
                sSQL = sSQL & "SELECT "
                sSQL = sSQL & "SEQ_購入者, 氏名, 所在地, "
                sSQL = sSQL & "電話番号, 所属農林漁協等組合名, フリガナ "
                sSQL = sSQL & "FROM t_購入者一覧 "
                sSQL = sSQL & "WHERE ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活') "
                sSQL = sSQL & "ORDER BY フリガナ"
                sSQL = sSQL & ";"

                DB_T = DB.OpenRecordset(sSQL)
                Dim strListB As String
                strListB = ""
                Do Until DB_T.EOF
                    ' Buyer names for the name drop-down, ordered by furigana so they appear in
                    ' reading order.
                    strListB = strListB & "" & DB_T.Fields(1).Value & "|"
                    DB_T.MoveNext()
                Loop
                DB_T.Close()
                DB_T = Nothing

                Dim sList2 As String
                sList2 = strListA.Replace("\t", vbTab)


                '"Ｎｏ", "氏名"　列にコンボボックスを設定
                .Cols(2).ComboList = strListA
                ' Both lists are drop-downs on columns 2 and 3, built independently, so choosing a
                ' number does not fill in the name.
                .Cols(3).ComboList = strListB
                '固定行の設定
                .Rows.Fixed = 1

                ' Fits the visible columns 0 to 7 to their contents, then widens No and name by 20
                ' to leave room for the drop-down button.
                For j = 0 To 7
                    'All rows based AutoSize
                    .AutoSizeCol(j)
                    If j = 2 Or j = 3 Then
                        .Cols(j).Width = .Cols(j).Width + 20
                    End If
                Next j

                '描画処理
                .Redraw = True

                '行追加を許可にする
                .AllowAddNew = True

                '明細列をコンボボックス形式にする
                .Cols(8).ComboList = "..."
                ' The "..." list gives column 8 an ellipsis button rather than a drop-down, and
                ' ShowButtons keeps it visible on every row.
                .Cols(8).Width = 60
                .ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always

                ' The detail table name, name and address are kept in hidden columns so that the
                ' save can write them back.
                .Cols(9).Visible = False
                .Cols(10).Visible = False
                .Cols(11).Visible = False

            End With

            ' Adds an empty first choice, then the second field of every group record.
            DB_T = DB.OpenRecordset("t_グループ一覧")
            CmbGroup.Items.Add("")
            Do Until DB_T.EOF
                CmbGroup.Items.Add(DB_T.Fields(1).Value)
                DB_T.MoveNext()
            Loop
            DB_T.Close()

            Dim goukei As Long
            Dim tourokuKensuu As Short
            goukei = 0 : tourokuKensuu = 0
            Dim k As Short
            ' Totals the quantity column and counts the rows with a non-zero quantity; CLng turns
            ' an empty cell into 0. For example, 100, empty and 50 give a total of 150 and a count
            ' of 2.
            For k = 1 To grdList.Rows.Count - 1
                goukei = goukei + CLng(grdList.Item(k, 7))
                If Not CLng(grdList.Item(k, 7)) = 0 Then
                    tourokuKensuu += 1
                End If
            Next k
            LblKei.Text = goukei

            ' When the total is 0, the count is shown as 0 regardless of the counted value. For
            ' example, quantities 5 and -5 show 0 rather than 2.
            If goukei = 0 Then
                lblTourokuKensuu.Text = 0
            Else
                lblTourokuKensuu.Text = tourokuKensuu
            End If

            'フォーカス
            With grdList
                ' Puts the cursor on the date cell of the first data row.
                .Select(1, 1)
                .Focus()
            End With

        End With

    End Sub

End Class
