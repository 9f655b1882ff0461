' A grid of purchase rows (date, buyer number, name, address, phone, organisation, quantity and
' detail-table columns) is saved to, pruned from and extended within a DAO table named by myTable.
' Saving rebuilds that table from the grid, records the detail count on the matching summary row,
' and then moves to the S_hyou2 form. Deleting rows can also drop the detail tables linked to
' them. After a delete or an insert, column 0 is renumbered, and after a delete the quantity total
' and the count of registered rows are recalculated.
Option Strict Off
Option Explicit On
Partial Friend Class S_hyou
	Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
	''' <summary>
	''' Lazily creates one shared form instance and creates a fresh one whenever the old one has
	''' been disposed, so callers such as Show always get a usable form.
	''' </summary>
	Public Shared Property DefInstance() As S_hyou
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				' The flag is raised only while the constructor runs, so other code can tell that
				' the form is being built through this property.
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New S_hyou()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As S_hyou)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region

    Private Sub CmdAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdAll.Click
        Dim myRow, myCol As Short
        Dim RS3 As DAO.Recordset

        '一括入力処理

        Dim msgAnswer As MsgBoxResult
        ' Yes validates and saves before leaving the form. No returns without touching the grid or
        ' the database.
        msgAnswer = MsgBox("一括入力の画面へ移る前に現在の内容を保存します。" & ControlChars.Lf & "よろしいですか？" & ControlChars.Lf & "保存して移動する場合は【はい】" & ControlChars.Lf & "移動しない場合は【いいえ】" & ControlChars.Lf & "をクリックしてください。", MsgBoxStyle.YesNo, "入力データの保存の確認")
        Select Case msgAnswer
            Case MsgBoxResult.Yes
                '-------------------------------------
                'データの保存
                '未入力及び異常な値のチェック

                For myRow = 1 To grdList.Rows.Count - 1 Step 1

                    ' A row counts as blank when the date, buyer number and quantity are Nothing
                    ' and the text columns 3 to 6 are Nothing or empty. Blank rows are skipped
                    ' here and again when saving.
                    If (IsNothing(grdList.Item(myRow, 1)) And IsNothing(grdList.Item(myRow, 2)) And (IsNothing(grdList.Item(myRow, 3)) Or grdList.Item(myRow, 3) = "")) And (IsNothing(grdList.Item(myRow, 4)) Or grdList.Item(myRow, 4) = "") And (IsNothing(grdList.Item(myRow, 5)) Or grdList.Item(myRow, 5) = "") And (IsNothing(grdList.Item(myRow, 6)) Or grdList.Item(myRow, 6) = "") And (IsNothing(grdList.Item(myRow, 7))) Then
                    Else
                        For myCol = 1 To grdList.Cols.Count - 1 Step 1
                            Select Case myCol
                                ' Date, buyer number and quantity are required. The first missing
                                ' or zero value found selects that cell, opens it for editing and
                                ' ends the handler before anything is deleted or written.
                                Case 1, 2, 7
                                    If IsNothing(grdList.Item(myRow, myCol)) Then
                                        grdList.Select(myRow, myCol)
                                        MsgBox("未入力の個所があります。" & ControlChars.Lf & "入力をしてください。", , "未入力データの確認")
                                        grdList.StartEditing()
                                        Exit Sub
                                    Else
                                        If grdList.Item(myRow, myCol) = 0 Then
                                            grdList.Select(myRow, myCol)
                                            MsgBox("０（ゼロ）と入力されています。ご確認ください。", , "入力エラー")
                                            grdList.StartEditing()
                                            Exit Sub
                                        End If
                                    End If
                                Case -3
                                    If grdList.Item(myRow, myCol) = "" Then
                                        grdList.Select(myRow, myCol)
                                        MsgBox("未入力の個所があります。" & ControlChars.Lf & "入力をしてください。", , "未入力データの確認")
                                        grdList.StartEditing()
                                        Exit Sub
                                    End If
                            End Select


                        Next
                    End If
                Next


                '過去のデータを消して、新規に保存

                DB.Execute("DELETE * FROM [" & myTable & "];")
                ' All existing rows are removed first, so the table ends up holding exactly the
                ' non-blank grid rows, in grid order.
                RS3 = DB.OpenRecordset(myTable)

                For myRow = 1 To grdList.Rows.Count - 1 Step 1


                    If (IsNothing(grdList.Item(myRow, 1)) And IsNothing(grdList.Item(myRow, 2)) And (IsNothing(grdList.Item(myRow, 3)) Or grdList.Item(myRow, 3) = "")) And (IsNothing(grdList.Item(myRow, 4)) Or grdList.Item(myRow, 4) = "") And (IsNothing(grdList.Item(myRow, 5)) Or grdList.Item(myRow, 5) = "") And (IsNothing(grdList.Item(myRow, 6)) Or grdList.Item(myRow, 6) = "") And (IsNothing(grdList.Item(myRow, 7))) Then
                    Else
                        RS3.AddNew()

                        '項目一覧に合計行数ぶん、内容を書き込み

                        RS3.Fields("日付").Value = grdList.Item(myRow, 1)
                        RS3.Fields("SEQ_購入者").Value = grdList.Item(myRow, 2)
                        RS3.Fields("氏名").Value = grdList.Item(myRow, 3)
                        RS3.Fields("所在地").Value = grdList.Item(myRow, 4)
                        RS3.Fields("電話番号").Value = grdList.Item(myRow, 5)
                        ' An empty organisation cell is not written, so that field keeps whatever
                        ' value AddNew gives it.
                        If grdList.Item(myRow, 6) = "" Then
                        Else
                            RS3.Fields("所属農林漁協等組合名").Value = grdList.Item(myRow, 6)
                        End If
                        RS3.Fields("購入数量").Value = grdList.Item(myRow, 7)
                        ' The detail flag, table name, name and address are copied only when
                        ' column 8 has text. Rows without details leave those four fields unset.
                        If grdList.Item(myRow, 8) = "" Then

                        Else
                            RS3.Fields("明細の有無").Value = grdList.Item(myRow, 8)
                            RS3.Fields("明細テーブル名").Value = grdList.Item(myRow, 9)
                            RS3.Fields("明細氏名").Value = grdList.Item(myRow, 10)
                            RS3.Fields("明細住所").Value = grdList.Item(myRow, 11)
                        End If


                        RS3.Update()

                    End If
                Next

                RS3.Close()
                ' Finds the summary row by year, month and registration number, doubling any
                ' single quote in the number so the SQL literal stays intact, and stores the
                ' current detail count on it.
                RS3 = DB.OpenRecordset("SELECT * FROM(t_総括表一覧) WHERE 作成年=" & myYear & " AND 作成月=" & myMonth & " AND 登録番号='" & Replace(myTouroku, "'", "''") & "';")
                RS3.Edit()
                RS3.Fields("明細").Value = myMeisai
                ' Keeps myMeisai2 equal to the saved count. The delete handler lowers it as detail
                ' tables are dropped.
                myMeisai2 = myMeisai
                RS3.Update()
                RS3.Close()


                MsgBox("データの保存が完了しました。" & ControlChars.Lf & "一括入力画面へと移動します。", , "データ保存の確認")

                ' The bulk-input form is shown before this one closes, and only after both tables
                ' are updated.
                S_hyou2.DefInstance.Show()
                Me.Close()
                Exit Sub

            Case MsgBoxResult.No
                Exit Sub

        End Select
        '終了処理
    End Sub

    Private Sub CmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdDelete.Click
        Dim myRow As Short
        Dim goukei As Long
        Dim tourokuKensuu As Short


        Dim msgSakujoKakunin As MsgBoxResult
        msgSakujoKakunin = MsgBox("選択されたデータを削除してもよろしいですか？", MsgBoxStyle.YesNo, "データの削除")

        Select Case msgSakujoKakunin

            Case MsgBoxResult.Yes
                '行削除処理

                If grdList.Row <> 0 Then

                    For myRow = Math.Min(grdList.Row, grdList.RowSel) To Math.Max(grdList.Row, grdList.RowSel) Step 1
                        ' Only the first selected row marked あり triggers the warning. Yes stops
                        ' the scan, so later marked rows are deleted without further prompts, and
                        ' No cancels the whole delete.
                        If grdList.Item(myRow, 8) = "あり" Then

                            Select Case MsgBox("削除される行のデータには明細が含まれています。" & ControlChars.Cr & "このまま削除を続けますと元に戻すことはできません。" _
                                               & ControlChars.Cr & "処理を続けますか？", MsgBoxStyle.YesNo, "削除の確認")

                                Case MsgBoxResult.Yes
                                    MsgBox("削除を続けます。" & ControlChars.Cr & "削除後、必ず保存をしてください。", , "削除の続行")
                                    Exit For
                                Case MsgBoxResult.No
                                    MsgBox("削除を中止します。", , "削除の中止")
                                    Exit Sub

                            End Select
                        End If
                    Next
                    ' Each pass removes the top row of the selection, and the rows below move up.
                    ' The loop therefore runs once for each selected row.
                    For myRow = Math.Min(grdList.Row, grdList.RowSel) To Math.Max(grdList.Row, grdList.RowSel) Step 1
                        If grdList.Item(Math.Min(grdList.Row, grdList.RowSel), 8) = "あり" Then
                            ' Column 9 holds the name of the row's detail table, which is dropped
                            ' from the database straight away, before any save.
                            DB.TableDefs.Delete(grdList.Item(Math.Min(grdList.Row, grdList.RowSel), 9))
                            myMeisai2 -= 1
                        End If
                        grdList.RemoveItem(Math.Min(grdList.Row, grdList.RowSel))
                    Next
                End If


                'カウント処理を追加
                '上のカウント！
                For myRow = 1 To grdList.Rows.Count - 2 Step 1

                    ' Numbers rows 1 through the second-to-last. For example, with a header and
                    ' five rows, rows 1 to 4 get 1 to 4 and the last row's column 0 is left as it
                    ' is.
                    grdList.Item(myRow, 0) = myRow
                Next myRow

                goukei = 0
                tourokuKensuu = 0
                For myRow = 1 To grdList.Rows.Count - 1 Step 1

                    ' Sums column 7 over every data row and counts the rows whose quantity is
                    ' non-zero. For example, quantities 3, 0 and 2 give a total of 5 and a count
                    ' of 2.
                    goukei += CLng(grdList.Item(myRow, 7))
                    If CLng(grdList.Item(myRow, 7)) <> 0 Then
                        tourokuKensuu += 1
                    End If

                Next
                LblKei.Text = goukei
                ' When the total is zero the count label shows 0, even if non-zero quantities
                ' cancel each other out.
                If goukei = 0 Then
                    lblTourokuKensuu.Text = 0
                Else
                    lblTourokuKensuu.Text = tourokuKensuu
                End If


            Case MsgBoxResult.No

                Exit Sub

        End Select


    End Sub

    Private Sub CmdInsert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdInsert.Click

        Dim myRow As Short
        ' Inserts a blank row directly under the current row. With the header selected, Row is 0,
        ' so the new row becomes row 1.
        grdList.AddItem("", grdList.Row + 1)
        'ここにカウント処理を挿入
        For myRow = 1 To grdList.Rows.Count - 2
            ' Renumbers after the insert, using the same range as the delete handler, so every row
            ' below the new one shifts up by one.
            grdList.Item(myRow, 0) = myRow
        Next


    End Sub

End Class
