' Handles three buttons on the purchaser summary form, all working on the grid grdList and the DAO
' database DB. The purchaser button can save the grid first. It checks every non-blank row,
' empties the table named by myTable, then writes each non-blank row back as a new record. It then
' stores myMeisai into the matching t_総括表一覧 row, copies it to myMeisai2 and opens K_shinki. The
' print button rebuilds the p_総括表 and p_総括表ヘッダ work tables from the grid and labels, pads the rows
' to whole pages of 11, and shows S_view1 modally. The return button compares myMeisai with
' myMeisai2 and refuses to leave while the detail value has changed since the last save.
Option Strict Off
Option Explicit On
Imports DAO
Partial Friend Class S_hyou
	Inherits System.Windows.Forms.Form

	Private Sub CmdKounyu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdKounyu.Click
		
        Dim myRecord As DAO.Recordset
        Dim myCol, myRow As Integer
		Dim myAns As Object
		
		'新規購入者入力画面へ移る前に、既存のデータを保存するか否か？
		myAns = MsgBox("新規購入者入力画面へ移る前に現在の内容を保存します。" & vbLf & "よろしいですか？" & vbLf & "保存して移動する場合は【はい】" & vbLf & "保存しないで移動する場合は【いいえ】" & vbLf & "移動しない場合は【キャンセル】" & vbLf & "をクリックしてください。", MsgBoxStyle.YesNoCancel, "入力データの保存の確認")
        ' Only Yes saves. No opens the new purchaser form without touching the database, and
        ' Cancel does nothing.
        If myAns = MsgBoxResult.Yes Then
            '必須項目が入力されているかチェック
            With grdList
                ' Row 0 is the title row. A row whose columns 1 to 7 are all empty counts as blank
                ' and is skipped here and again when writing, so trailing empty rows neither fail
                ' the check nor create records.
                For myRow = 1 To .Rows.Count - 1
                    If IsNothing(grdList(myRow, 1)) And IsNothing(grdList(myRow, 2)) And (IsNothing(grdList(myRow, 3)) Or grdList(myRow, 3) = "") And (IsNothing(grdList(myRow, 4)) Or grdList(myRow, 4) = "") And (IsNothing(grdList(myRow, 5)) Or grdList(myRow, 5) = "") And (IsNothing(grdList(myRow, 6)) Or grdList(myRow, 6) = "") And IsNothing(grdList(myRow, 7)) Then
                    Else
                        For myCol = 1 To .Cols.Count - 1
                            Select Case myCol         '必須項目のチェック
                                Case 1, 2, 7
                                    ' The date, sequence and quantity columns (1, 2 and 7) must be
                                    ' filled and non-zero. The first failing cell is selected and
                                    ' put into edit mode, and the handler returns before anything
                                    ' is deleted, so a rejected grid leaves the stored table
                                    ' unchanged.
                                    If IsNothing(grdList(myRow, myCol)) Then
                                        .Select(myRow, myCol)
                                        MsgBox("未入力の個所があります。" & vbLf & "入力をしてください。", , "未入力データの確認")
                                        .StartEditing()
                                        Exit Sub
                                    Else
                                        '数量が０（ゼロ）である項目は無いか？
                                        If grdList(myRow, myCol) = 0 Then
                                            .Select(myRow, myCol)
                                            MsgBox("０（ゼロ）と入力されています。ご確認ください。", , "入力エラー")
                                            .StartEditing()
                                            Exit Sub
                                        End If
                                    End If
                                    '氏名のチェック
                                Case -3
                                    If grdList(myRow, myCol) = "" Then
                                        .Select(myRow, myCol)
                                        MsgBox("未入力の個所があります。" & vbLf & "入力をしてください。", , "未入力データの確認")
                                        .StartEditing()
                                        Exit Sub
                                    End If
                                Case Else
                            End Select
                        Next myCol
                    End If
                Next myRow

                ' Saving replaces the whole table. Every existing record is deleted, then the
                ' recordset is reopened and each non-blank grid row is added, so the table ends up
                ' holding exactly the grid's non-blank rows.
                myRecord = DB.OpenRecordset(myTable)
                Do Until (myRecord.EOF)     '着いてたデータを消す
                    myRecord.Delete()
                    myRecord.MoveNext()
                Loop
                myRecord.Close()
                myRecord = DB.OpenRecordset(myTable)        '新たにデータを追加1
                For myRow = 1 To .Rows.Count - 1
                    If IsNothing(grdList(myRow, 1)) And IsNothing(grdList(myRow, 2)) And (IsNothing(grdList(myRow, 3)) Or grdList(myRow, 3) = "") And (IsNothing(grdList(myRow, 4)) Or grdList(myRow, 4) = "") And (IsNothing(grdList(myRow, 5)) Or grdList(myRow, 5) = "") And (IsNothing(grdList(myRow, 6)) Or grdList(myRow, 6) = "") And IsNothing(grdList(myRow, 7)) Then
                    Else
                        myRecord.AddNew()
                        myRecord.Fields("日付").Value = grdList(myRow, 1)
                        myRecord.Fields("SEQ_購入者").Value = grdList(myRow, 2)
                        myRecord.Fields("氏名").Value = grdList(myRow, 3)
                        myRecord.Fields("所在地").Value = grdList(myRow, 4)
                        myRecord.Fields("電話番号").Value = grdList(myRow, 5)
                        ' An empty association column is left unassigned, so the field keeps its
                        ' default instead of receiving an empty string.
                        If grdList(myRow, 6) <> "" Then
                            myRecord.Fields("所属農林漁協等組合名").Value = grdList(myRow, 6)
                        End If
                        myRecord.Fields("購入数量").Value = grdList(myRow, 7)
                        ' Columns 9 to 11 are copied only when column 8 holds a value, so the
                        ' detail fields are written together with it or not at all.
                        If grdList(myRow, 8) <> "" Then
                            myRecord.Fields("明細の有無").Value = grdList(myRow, 8)
                            myRecord.Fields("明細テーブル名").Value = grdList(myRow, 9)
                            myRecord.Fields("明細氏名").Value = grdList(myRow, 10)
                            myRecord.Fields("明細住所").Value = grdList(myRow, 11)
                        End If
                        myRecord.Update()
                    End If
                Next myRow
                myRecord.Close() : myRecord = Nothing
            End With

            ' Selects the summary row for the current year, month and registration number. Single
            ' quotes in the number are doubled so that it stays inside the SQL string literal.
            myRecord = DB.OpenRecordset("SELECT * FROM(t_総括表一覧)" & " WHERE 作成年=" & myYear & _
                                                     " AND 作成月=" & myMonth & _
                                                     " AND 登録番号='" & Replace(myTouroku, "'", "''") & "';")
            myRecord.Edit()
            myRecord.Fields("明細").Value = myMeisai
            ' Copying myMeisai to myMeisai2 marks the detail value as saved, which lets the return
            ' button close the form afterwards.
            myMeisai2 = myMeisai
            myRecord.Update()
            myRecord.Close()
            MsgBox("データの保存が完了しました。" & vbLf & "新規購入者入力画面へと移動します。", , "データ保存の確認")
            '新規購入者入力画面の処理
            myForm = Me.Name
            K_shinki.DefInstance.Show()

        ElseIf myAns = MsgBoxResult.No Then       'データの保存をしないで移動する場合
            myForm = Me.Name
            K_shinki.DefInstance.Show()           '新規購入者入力画面の処理

        ElseIf myAns = MsgBoxResult.Cancel Then 'キャンセルの場合

        End If

    End Sub

    Private Sub CmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdPrint.Click
        Dim tugiho As S_view1
        Dim RecCount As Short
        Dim myRecord As DAO.Recordset
        Dim myRow As Short
        Dim i, myAmari, myUnderRow As Short
        tugiho = New S_view1
        RecCount = 0

        ' Clears the print table first, so rows from an earlier print never reach the report.
        DB.Execute("DELETE * FROM p_総括表;")
        myRecord = DB.OpenRecordset("p_総括表")
        With grdList

            ' Skips the title row and the last grid row, which is treated as the blank entry row.
            ' With 15 grid rows, rows 1 to 13 are written and RecCount ends at 13.
            For myRow = 1 To .Rows.Count - 2      'タイトル行と空白行を除く
                RecCount = RecCount + 1  '行をカウント-数量チェックで使用
                myRecord.AddNew()
                myRecord.Fields("Print SEQ").Value = myRow
                If Not IsDBNull(grdList(myRow, 1)) Then myRecord.Fields("日付").Value = grdList(myRow, 1)
                ' Name, address and association are cut to 32, 44 and 18 characters before being
                ' stored in the print table.
                If Len(grdList(myRow, 3)) <> 0 Then myRecord.Fields("氏名").Value = Mid(grdList(myRow, 3), 1, 32)
                If Len(grdList(myRow, 4)) <> 0 Then myRecord.Fields("所在地").Value = Mid(grdList(myRow, 4), 1, 44)
                If Len(grdList(myRow, 5)) <> 0 Then myRecord.Fields("電話番号").Value = grdList(myRow, 5)
                If Len(grdList(myRow, 6)) <> 0 Then myRecord.Fields("所属農林漁協等組合名").Value = Mid(grdList(myRow, 6), 1, 18)
                If Not IsDBNull(grdList(myRow, 7)) Then myRecord.Fields("購入数量").Value = grdList(myRow, 7)
                myRecord.Update()
            Next myRow

        End With

        '印刷時使用するp_総括表を１１行単位にして作成
        myAmari = RecCount Mod 11              '総括表行数、２ページに収める１ページの行のあまりを取る
        ' Pads with empty rows so the count fills whole 11-row pages. For a RecCount of 13,
        ' myAmari is 2 and myUnderRow is 13 + 9 = 22, which adds Print SEQ 14 to 22. An exact
        ' multiple, including zero, adds nothing.
        If myAmari <> 0 Then
            myUnderRow = RecCount + (11 - myAmari)
            For i = RecCount + 1 To myUnderRow            '追加分のみデータセット
                myRecord.AddNew()
                myRecord.Fields("Print SEQ").Value = i
                myRecord.Update()
            Next
        End If
        myRecord.Close()
        myRecord = Nothing

        ' The header table holds a single record, rebuilt each time from the form's labels. Both
        ' work tables are filled before S_view1 is shown modally.
        DB.Execute("DELETE * FROM p_総括表ヘッダ;")       '総括表ヘッダーの登録
        myRecord = DB.OpenRecordset("p_総括表ヘッダ")
        myRecord.AddNew()
        ' The registration label is split by position into characters 1–2, 4–7 and 9–10, skipping
        ' positions 3 and 8.
        myRecord.Fields("県コード").Value = Mid(LblTouroku.Text, 1, 2)
        myRecord.Fields("業者番号").Value = Mid(LblTouroku.Text, 4, 4)
        myRecord.Fields("元売コード").Value = Mid(LblTouroku.Text, 9, 2)
        ' The year and month labels are converted to full-width characters and wrapped with the 平成
        ' era prefix and 年/月.
        myRecord.Fields("処理年月").Value = "平成" & StrConv(LblYear.Text, VbStrConv.Wide) & "年" & StrConv(LblMonth.Text, VbStrConv.Wide) & "月"
        myRecord.Fields("元売").Value = LblMotouri.Text
        If Not IsDBNull(lblCyokukin.Text) Then myRecord.Fields("直近供給先").Value = Mid(lblCyokukin.Text, 1, 24)
        myRecord.Fields("販売業者住所").Value = Mid(lblAdr.Text, 1, 48)
        myRecord.Fields("販売業者氏名").Value = Mid(LblJigyousyo.Text, 1, 30)
        myRecord.Update()
        myRecord.Close()
        myRecord = Nothing

        '軽油引取税納税総括表の作成
        tugiho.ShowDialog()                 '次の帳票をモードオンリーで表示

    End Sub

    Private Sub CmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdReturn.Click
        ' Answering No keeps the form open. On Yes, S_List is shown and this form closes only if
        ' myMeisai still equals myMeisai2; otherwise a reminder to save appears and the form stays
        ' open.
        If MsgBox("保存はされましたか？" & vbLf & "新たに入力されたデータ、または修正されたデータがあった場合は" & vbLf & _
                            "必ず保存ボタンをクリックしてください。" & vbLf & _
                            "総括表の入力を終了してもいいですか？", MsgBoxStyle.YesNo, "入力終了の確認") = MsgBoxResult.No Then

        ElseIf myMeisai <> myMeisai2 Then          '明細が前回と異なる場合-メッセージを出す
            MsgBox("明細が追加されているようですので、保存ボタンをクリックしてください。")
        Else
            S_List.DefInstance.Show()
            Me.Close()

        End If

    End Sub

End Class
