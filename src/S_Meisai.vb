' Edits the detail rows (date, buyer number, name, address, phone, quantity) that belong to the
' current row of the opener's summary grid, and keeps a running quantity total and count of filled
' rows. On load it reads that summary row, fills the grid from the detail table named in the row's
' column 9, and builds dropdown lists from the buyer table. Saving validates the grid, creates the
' table on first save under a name built from year, month, registration number and the myMeisai
' counter, rewrites its contents, and writes the result back into columns 7 to 11 of the opener's
' row. Opener must be set to an S_hyou before Load runs, and its current row must not change while
' this form is open. Buyer lookups, group filtering, custom sorting and a print path that fills
' the p_明細 tables for S_MeisaiView work on the same grid.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class S_Meisai
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set by the caller before the form is shown; Load, CmdAll, CmdSave and CmdMeisaiDelete cast
    ''' it to S_hyou and read or write whichever row of its grid is current at that moment.
    ''' </summary>
    Public Opener As System.Windows.Forms.Form

    ''' <summary>
    ''' Registers the shared default instance: an instance created from DefInstance, or the first
    ''' one created when this form is the entry point's type, becomes the default; any later
    ''' instance leaves it alone.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                ' Any exception from the entry-point lookup is swallowed, which just leaves no
                ' default instance registered.
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Creates the form lazily when no default exists or the stored one has been disposed, so a
    ''' closed form is replaced by a new one on the next read.
    ''' </summary>
    Public Shared Property DefInstance() As S_Meisai
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' The flag is raised only around this New, so the constructor stores itself as the
                ' default through its first branch.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New S_Meisai
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As S_Meisai)
            m_vb6FormDefInstance = Value
        End Set
    End Property
    ''' <summary>
    ''' Shared by all instances; holds the form returned by DefInstance.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As S_Meisai
    Private Shared m_InitializingDefInstance As Boolean
	
	''' <summary>
	''' Saves the grid into the detail table, opens S_Meisai2 modally, then reloads the grid from
	''' the same table and recomputes the totals; answering No, or any failed validation, leaves the
	''' table and the opener untouched.
	''' </summary>
	Private Sub CmdAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdAll.Click
        Dim Response As Object
        Dim row, col As Short
        Dim newtable As DAO.Recordset
        Dim tourokuKensuu As Long
        Dim goukei As Long
        Dim sqlstr As String
        Dim myTableDef As DAO.TableDef
        Dim newform As S_Meisai2
		
        Response = MsgBox("一括入力の画面へ移る前に現在の内容を保存します。" & vbLf & "よろしいですか？" & vbLf & "保存して移動する場合は【はい】" & vbLf & "移動しない場合は【いいえ】" & vbLf & "をクリックしてください。", MsgBoxStyle.YesNo, "入力データの保存の確認")
		
        ' The cast happens before the answer is checked, so Opener must already be an S_hyou even
        ' when the user answers No.
        Dim tmp_hyou As S_hyou = CType(Opener, S_hyou)
		
        If Response = MsgBoxResult.Yes Then
			With grdList
				
				' Row 0 is the header, so data rows start at 1.
				For row = 1 To .Rows.Count - 1
					'行の入力項目が空だった場合は未入力項目と見なす
                    If (IsNothing(grdList.Item(row, 1)) = True And IsNothing(grdList.Item(row, 2)) = True And grdList.Item(row, 3) = "" And grdList.Item(row, 4) = "" And grdList.Item(row, 5) = "" And IsNothing(grdList.Item(row, 6)) = True) Then
						GoTo Next_row
					End If
					'取込データが未入力だった場合の処理
					For col = 1 To .Cols.Count - 1
						' The first failing cell is selected, reported, reopened for editing, and
						' the handler exits before anything is written.
						Select Case col
							Case Is = 1
                                If IsNothing(grdList.Item(row, col)) = True Then
									.Select(row, col)
                                    MsgBox("未入力の個所があります。" & vbLf & "入力をしてください。", MsgBoxStyle.OkOnly, "未入力データの確認")
                                    .StartEditing()
									GoTo Exit_Sub
								End If
                            Case 2, 6 '番号、購入数量データが未入力だったらエラー
                                ' A zero counts as missing for the number and quantity columns, so
                                ' a quantity of 0 cannot be saved from this path.
                                If IsNothing(grdList.Item(row, col)) = True Or grdList.Item(row, col) = 0 Then
									.Select(row, col)
                                    MsgBox("未入力の個所があります。" & vbLf & "入力をしてください。", MsgBoxStyle.OkOnly, "未入力データの確認")
                                    .StartEditing()
									GoTo Exit_Sub
								ElseIf (IsNumeric(grdList.Item(row, col)) = False) Then
                                    MsgBox("文字が混在しています。ご確認ください。", MsgBoxStyle.OkOnly, "入力エラー")
                                    grdList.Item(row, col) = ""
                                    .StartEditing()
									GoTo Exit_Sub
								End If
                            Case 3, 4, 5 '氏名、所在地、電話番号データが未入力だったらエラー
                                If grdList.Item(row, col) = "" Then
									.Select(row, col)
                                    MsgBox("未入力の個所があります。" & vbLf & "入力をしてください。", MsgBoxStyle.OkOnly, "未入力データの確認")
                                    .StartEditing()
									GoTo Exit_Sub
								End If
						End Select
					Next 
					
					' The quantity is compared with its CInt rounding; 2.5 becomes 2 under CInt,
					' differs, and stops the save.
					If grdList.Item(row, 6) <> CInt(grdList.Item(row, 6)) Then
                        MsgBox("購入数量は整数で入力してください。", MsgBoxStyle.OkOnly, "購入数量エラー")
                        .StartEditing()
						GoTo Exit_Sub
					End If
                    If (IsNumeric(grdList.Item(row, 6)) = False) Then
                        MsgBox("文字が混在しています。ご確認ください。", MsgBoxStyle.OkOnly, "入力エラー")
                        grdList.Item(row, 6) = ""
                        .StartEditing()
                        GoTo Exit_Sub
                    End If
					
Next_row: 
				Next 
			End With
			' An empty label means this summary row has no detail table yet.
			myTable2 = lblTable.Text
			
			If (myTable2 = "") Then
				
				' テーブル名の設定
				myMeisai = myMeisai + 1
                myTable2 = "ts_" & VB6.Format(myYear, "00") & VB6.Format(myMonth, "00") & "_" & LblTouroku.Text & "_" & VB6.Format(myMeisai, "000")
				' テーブル定義の作成
                myTableDef = DB.CreateTableDef(myTable2)
                With myTableDef
                    ' フィールドを追加
                    .Fields.Append(.CreateField("日付", DAO.DataTypeEnum.dbText, 255))
                    .Fields.Append(.CreateField("SEQ_購入者", DAO.DataTypeEnum.dbLong))
                    .Fields.Append(.CreateField("氏名", DAO.DataTypeEnum.dbText, 255))
                    .Fields.Append(.CreateField("所在地", DAO.DataTypeEnum.dbText, 255))
                    .Fields.Append(.CreateField("電話番号", DAO.DataTypeEnum.dbText, 20))
                    .Fields.Append(.CreateField("購入数量", DAO.DataTypeEnum.dbInteger))
                End With
                DB.TableDefs.Append(myTableDef)
				lblTable.Text = myTable2
			End If
			
			' テーブルを開く
			newtable = DB.OpenRecordset(myTable2)
			' テーブルをクリアする
			While newtable.EOF = False
				newtable.Delete()
				newtable.MoveNext()
			End While
			newtable.Close()
			
			' テーブルを開く
			newtable = DB.OpenRecordset(myTable2)
			
			
			With grdList
				For row = 1 To .Rows.Count - 1
					
					'行の入力項目が空だった場合は未入力項目と見なす
                    If (IsNothing(grdList.Item(row, 1)) = True And IsNothing(grdList.Item(row, 2)) = True And grdList.Item(row, 3) = "" And grdList.Item(row, 4) = "" And grdList.Item(row, 5) = "" And IsNothing(grdList.Item(row, 6)) = True) Then
						GoTo Next_row2
					End If
					
					
					' 新規に書き込む
					newtable.AddNew()
					
					newtable.Fields("日付").Value = grdList.Item(row, 1)
					newtable.Fields("SEQ_購入者").Value = grdList.Item(row, 2)
					newtable.Fields("氏名").Value = grdList.Item(row, 3)
					newtable.Fields("所在地").Value = grdList.Item(row, 4)
					newtable.Fields("電話番号").Value = grdList.Item(row, 5)
					newtable.Fields("購入数量").Value = grdList.Item(row, 6)
					
					' データベースを更新
					newtable.Update()
					
Next_row2: 
				Next 
			End With
			newtable.Close()
			
			' The same write-back as CmdSave: column 8 gets the marker, column 9 the table name,
			' and columns 10 and 11 the trader name and address, which Load reads back the next
			' time.
			tmp_hyou.grdList.Item(tmp_hyou.grdList.Row, 8) = "あり"
			tmp_hyou.grdList.Item(tmp_hyou.grdList.Row, 9) = lblTable.Text
            tmp_hyou.grdList.Item(tmp_hyou.grdList.Row, 10) = tboxGyousya.Text
            tmp_hyou.grdList.Item(tmp_hyou.grdList.Row, 11) = tboxAddr.Text
			
            MsgBox("データの保存が完了しました。" & vbLf & "一括入力画面へと移動します。", MsgBoxStyle.OkOnly, "データ保存の確認")
			
			' myTable2 keeps this detail table's name for the reload that follows the modal form.
			myTable2 = lblTable.Text
			
			newform = New S_Meisai2
			newform.ShowDialog()
			
			' テーブルを開く
			With grdList
				' Adding new rows is switched off while clearing, and rows are removed from the
				' bottom up so the remaining indexes stay valid; the header row 0 is kept.
				.AllowAddNew = False
				For row = .Rows.Count - 1 To 1 Step -1
					.RemoveItem(row)
				Next 
			End With
			
			newtable = DB.OpenRecordset(myTable2)
			row = 1
			
			' Each record becomes one tab-separated line: a running row number for the SEQ column,
			' then every field in order; the first record gives "1", tab, date, tab, number and so
			' on for grid row 1.
			While newtable.EOF = False
				sqlstr = "" & row & vbTab
				For col = 0 To newtable.Fields.Count - 1
					sqlstr = sqlstr & "" & newtable.Fields(col).Value & vbTab
				Next 
				
				' グリッドに行を挿入する
                grdList.AddItem(sqlstr)
				
				newtable.MoveNext()
                row = row + 1
			End While
			newtable.Close()
			newtable = Nothing
			
			' Columns are fitted to content and the date, number and name columns get 20 extra
			' width; Load and AfterEdit repeat the same sizing.
			For col = 0 To 6
                grdList.AutoSizeCol(col)
                If col = 1 Or col = 2 Or col = 3 Then grdList.Cols(col).Width = grdList.Cols(col).Width + 20
            Next
            grdList.AllowAddNew = True

			goukei = 0
			tourokuKensuu = 0
			
            ' col serves as the row index here; the total sums column 6 and the count counts
            ' nonzero quantities, so quantities 10, 0 and 5 give total 15 and count 2.
            For col = 1 To grdList.Rows.Count - 1
                goukei = goukei + grdList.Item(col, 6)
                If grdList.Item(col, 6) <> 0 Then tourokuKensuu = tourokuKensuu + 1
            Next
			LblKei.Text = CStr(goukei)
            lblTourokuKensuu.Text = CStr(tourokuKensuu)
		End If
Exit_Sub: 
	End Sub
	
	''' <summary>
	''' Removes the selected rows after confirmation, then renumbers the SEQ column and recomputes
	''' the total and count.
	''' </summary>
	Private Sub CmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdDelete.Click
        Dim Response As Short
        Dim goukei As Long
        Dim row As Short
        Dim tourokuKensuu As Long
        Dim start_row As Short
		
        Response = MsgBox("選択されたデータを削除してもよろしいですか？", MsgBoxStyle.YesNo, "データの削除")
		
		If Response = MsgBoxResult.No Then
			GoTo Exit_Sub
		End If
		
		With grdList
            ' With the header row current nothing is removed, but the renumbering and totals below
            ' still run.
            If .Row = 0 Then GoTo Chk_end2
			' Removes as many rows as the selection spans, dragged either way. Each removal is taken
			' at the selection's top row, because the rows below move up into its place.
			For start_row = Math.Min(.Row, .RowSel) To Math.Max(.Row, .RowSel)
                .RemoveItem(Math.Min(.Row, .RowSel))
			Next 
        End With
Chk_end2:
		With grdList
            ' Numbering stops one short of the last row, leaving it unnumbered; Insert, sort and
            ' print use the same bound.
            For row = 1 To .Rows.Count - 2
                grdList.Item(row, 0) = row
            Next
		End With
		
		goukei = 0
		tourokuKensuu = 0
        For row = 1 To grdList.Rows.Count - 1
            goukei = goukei + grdList.Item(row, 6)
            If grdList.Item(row, 6) <> 0 Then tourokuKensuu = tourokuKensuu + 1
        Next
		LblKei.Text = CStr(goukei)
        lblTourokuKensuu.Text = CStr(tourokuKensuu)
		
Exit_Sub: 
	End Sub

    ''' <summary>
    ''' Inserts an empty row just below the current row and renumbers the SEQ column from 1.
    ''' </summary>
    Private Sub CmdInsert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdInsert.Click
        Dim i As Short
        With grdList
            .AddItem("", .Row + 1)
        End With
        With grdList
            For i = 1 To .Rows.Count - 2
                grdList.Item(i, 0) = i
            Next
        End With
    End Sub

    ''' <summary>
    ''' Refills the two print tables from the grid and the header fields, then opens the view form
    ''' modally.
    ''' </summary>
    Private Sub CmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdPrint.Click
        Dim newform As New S_MeisaiView

        ' The print table is emptied first, so it only ever holds the current form's rows.
        DB.Execute("DELETE * FROM p_明細;")
        Dim myReport As DAO.Recordset = DB.OpenRecordset("p_明細")

        Dim row As Short
        For row = 1 To grdList.Rows.Count - 2
            myReport.AddNew()
            myReport.Fields("Print SEQ").Value = row
            ' Each text value is cut to a fixed width: the date to five characters from the sixth
            ' of the cell's text, the name to 32 characters and the address to 46.
            If Len(grdList.Item(row, 1)) <> 0 Then myReport.Fields("日付").Value = Mid$(grdList.Item(row, 1), 6, 5)
            If Len(grdList.Item(row, 3)) <> 0 Then myReport.Fields("氏名").Value = Mid$(grdList.Item(row, 3), 1, 32)
            If Len(grdList.Item(row, 4)) <> 0 Then myReport.Fields("所在地").Value = Mid$(grdList.Item(row, 4), 1, 46)
            If Len(grdList.Item(row, 5)) <> 0 Then myReport.Fields("電話番号").Value = grdList.Item(row, 5)
            If IsDBNull(grdList.Item(row, 6)) = False Then myReport.Fields("購入数量").Value = grdList.Item(row, 6)
            myReport.Update()
        Next
        Dim rec_end As Short
        Dim surplus As Short
        ' The record count is padded up to a multiple of 11 with records that carry only Print
        ' SEQ; 25 rows leave remainder 3, so 8 blank records numbered 26 to 33 are added.
        rec_end = grdList.Rows.Count - 2
        surplus = rec_end Mod 11
        If surplus <> 0 Then
            Dim row2 As Short
            For row2 = rec_end + 1 To rec_end + (11 - surplus)
                myReport.AddNew()
                myReport.Fields("Print SEQ").Value = row2
                myReport.Update()
            Next
        End If
        myReport.Close()
        myReport = Nothing

        ' 明細ヘッダテーブルの作成
        DB.Execute("DELETE * FROM p_明細ヘッダ;")
        myReport = DB.OpenRecordset("p_明細ヘッダ")
        myReport.AddNew()

        myReport.Fields("処理年月").Value = Mid$(lblDate.Text, 6, 14)
        myReport.Fields("販売業者住所").Value = Mid$(tboxAddr.Text, 1, 48)
        myReport.Fields("販売業者氏名").Value = Mid$(tboxGyousya.Text, 1, 30)

        myReport.Update()
        myReport.Close()
        myReport = Nothing

        newform.ShowDialog()
    End Sub

    ''' <summary>
    ''' Closes the form only after confirmation; nothing is saved here, so unsaved grid changes are
    ''' lost.
    ''' </summary>
    Private Sub CmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdReturn.Click
        Dim Response As Short

        Response = MsgBox("保存はされましたか？" & vbLf & "新たに入力されたデータ、または修正されたデータがあった場合、" & vbLf & "保存ボタンをクリックしないと保存されません。" & vbLf & "総括表入力画面に戻りますか。", MsgBoxStyle.YesNo, "一括入力終了の確認")

        If Response = MsgBoxResult.No Then
            GoTo Exit_Sub
        End If

        Me.Close()
Exit_Sub:
    End Sub

    ''' <summary>
    ''' Validates the grid, requires at least one entered row, reconciles the summary quantity,
    ''' creates the detail table if needed, rewrites its rows, writes back to the opener and stores
    ''' the myMeisai counter in the summary list.
    ''' </summary>
    Private Sub CmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdSave.Click
        Dim Response As Short
        Dim i As Short
        Dim newtable As DAO.Recordset
        Dim myTableDef As DAO.TableDef
        Dim row, input_flg As Short

        Response = MsgBox("明細を保存してもよろしいですか？", MsgBoxStyle.YesNo, "明細の保存の確認")
        If Response = MsgBoxResult.No Then GoTo Exit_Sub

        Dim tmp_hyou As S_hyou = CType(Opener, S_hyou)

        'データチェック
        With grdList
            input_flg = 0
            For row = 1 To .Rows.Count - 1
                '行の入力項目が空だった場合は未入力項目と見なす
                If (IsNothing(grdList.Item(row, 1)) = True And IsNothing(grdList.Item(row, 2)) = True And (IsNothing(grdList.Item(row, 3)) = True Or grdList.Item(row, 3) = "") And (IsNothing(grdList.Item(row, 4)) = True Or grdList.Item(row, 4) = "") And (IsNothing(grdList.Item(row, 5)) = True Or grdList.Item(row, 5) = "") And IsNothing(grdList.Item(row, 6)) = True) Then
                    GoTo Next_row
                End If
                ' Any nonzero value marks that at least one non-blank row exists; the check after
                ' the loop only tests for zero.
                input_flg = 999
                For i = 1 To .Cols.Count - 1
                    Select Case i
                        Case Is = 1
                            If IsNothing(grdList.Item(row, i)) = True Then
                                .Select(row, i)
                                MsgBox("日付が未入力です。" & vbLf & "入力をしてください。", MsgBoxStyle.OkOnly, "未入力データの確認")
                                .Focus()
                                GoTo Exit_Sub
                            End If
                        Case 2, 6 '番号と購入数量データが未入力だったらエラー
                            ' Under Option Strict Off an empty cell compares equal to 0, so a
                            ' missing number or quantity also stops the save here.
                            If grdList.Item(row, i) = 0 Then
                                .Select(row, i)
                                MsgBox("未入力の個所があります。" & vbLf & "入力をしてください。", MsgBoxStyle.OkOnly, "未入力データの確認")
                                .Focus()
                                GoTo Exit_Sub
                            ElseIf (IsNumeric(grdList.Item(row, i)) = False) Then
                                MsgBox("文字が混在しています。ご確認ください。", MsgBoxStyle.OkOnly, "入力エラー")
                                grdList.Item(row, i) = ""
                                .StartEditing()
                                GoTo Exit_Sub
                            End If
                        Case 3, 4, 5 '氏名、所在地、電話番号データが未入力だったらエラー
                            If grdList.Item(row, i) = "" Then
                                .Select(row, i)
                                MsgBox("未入力の個所があります。" & vbLf & "入力をしてください。", MsgBoxStyle.OkOnly, "未入力データの確認")
                                .StartEditing()
                                GoTo Exit_Sub
                            End If
                    End Select
                Next
Next_row:
            Next
        End With

        ' A grid with no entered rows is rejected before any table is created or cleared.
        If input_flg = 0 Then
            'データチェック
            MsgBox("データが入力されていません。" + Chr(13) + "処理を中止します。", MsgBoxStyle.Critical, "データエラー")
            GoTo Exit_Sub
        End If

        '総括表の購入数量をチェック
        If CLng(lblSoukatukei.Text) <> CLng(LblKei.Text) Then
            Response = MsgBox("総括表の購入数量と明細の購入数量が違います。" + Chr(13) + "総括表の購入数量を更新しますか？", MsgBoxStyle.YesNo, "購入数量の確認")
            If Response = MsgBoxResult.Yes Then
                lblSoukatukei.Text = LblKei.Text
            Else
                MsgBox("処理を中止します。")
                GoTo Exit_Sub
            End If

        End If

        ' The opener row's column 7 receives the detail total, which Load reads back as the
        ' summary quantity.
        tmp_hyou.grdList.Item(tmp_hyou.grdList.Row, 7) = LblKei.Text

        'テーブル作成
        myTable2 = lblTable.Text
        ' テーブル保存の有無
        If (myTable2 = "") Then
            ' テーブル名の設定
            myMeisai = myMeisai + 1
            myTable2 = "ts_" & VB6.Format(myYear, "00") & VB6.Format(myMonth, "00") & "_" & LblTouroku.Text & "_" & VB6.Format(myMeisai, "000")
            ' テーブル定義の作成
            myTableDef = DB.CreateTableDef(myTable2)
            With myTableDef
                ' フィールドを追加
                .Fields.Append(.CreateField("日付", DAO.DataTypeEnum.dbText, 255))
                .Fields.Append(.CreateField("SEQ_購入者", DAO.DataTypeEnum.dbLong))
                .Fields.Append(.CreateField("氏名", DAO.DataTypeEnum.dbText, 255))
                .Fields.Append(.CreateField("所在地", DAO.DataTypeEnum.dbText, 255))
                .Fields.Append(.CreateField("電話番号", DAO.DataTypeEnum.dbText, 20))
                .Fields.Append(.CreateField("購入数量", DAO.DataTypeEnum.dbInteger))
            End With

            ' 定義をデータベースに適用
            DB.TableDefs.Append(myTableDef)

            lblTable.Text = myTable2
        End If
        ' テーブルをクリアする
        DB.Execute("DELETE * FROM [" & myTable2 & "];")

        newtable = DB.OpenRecordset(myTable2)

        With grdList
            For i = 1 To .Rows.Count - 1
                If (IsNothing(grdList.Item(i, 1)) = True And IsNothing(grdList.Item(i, 2)) = True And (IsNothing(grdList.Item(i, 3)) = True Or grdList.Item(i, 3) = "") And (IsNothing(grdList.Item(i, 4)) = True Or grdList.Item(i, 4) = "") And (IsNothing(grdList.Item(i, 5)) = True Or grdList.Item(i, 5) = "") And IsNothing(grdList.Item(i, 6)) = True) Then
                    GoTo Next_row3
                End If

                ' 新規に書き込む
                newtable.AddNew()
                newtable.Fields("日付").Value = grdList.Item(i, 1)
                newtable.Fields("SEQ_購入者").Value = grdList.Item(i, 2)
                newtable.Fields("氏名").Value = grdList.Item(i, 3)
                newtable.Fields("所在地").Value = grdList.Item(i, 4)
                newtable.Fields("電話番号").Value = grdList.Item(i, 5)
                newtable.Fields("購入数量").Value = grdList.Item(i, 6)

                ' データベースを更新
                newtable.Update()
Next_row3:
            Next
            newtable.Close()
            newtable = Nothing
        End With
        tmp_hyou.grdList.Item(tmp_hyou.grdList.Row, 8) = "あり"
        tmp_hyou.grdList.Item(tmp_hyou.grdList.Row, 9) = lblTable.Text
        tmp_hyou.grdList.Item(tmp_hyou.grdList.Row, 10) = tboxGyousya.Text
        tmp_hyou.grdList.Item(tmp_hyou.grdList.Row, 11) = tboxAddr.Text

        ' データベースを更新 
        Dim tmp As DAO.Recordset
        ' Selects the summary-list record for the current year, month and registration number,
        ' doubling single quotes in the registration value, and stores the current myMeisai
        ' counter in its 明細 field.
        tmp = DB.OpenRecordset("SELECT *, 作成年, 作成月, 登録番号 FROM(t_総括表一覧) WHERE (((作成年)=" & myYear & ") AND ((作成月)=" & myMonth & ") AND ((登録番号)='" & Replace(myTouroku, "'", "''") & "'));")
        tmp.Edit()
        tmp.Fields("明細").Value = myMeisai
        tmp.Update()
        tmp.Close()

        MsgBox("データを保存しました。", MsgBoxStyle.OkOnly, "データの保存")

Exit_Sub:
    End Sub

    ''' <summary>
    ''' Reads the opener's current row into the header labels, sets up the grid, loads any saved
    ''' detail rows, builds the dropdown lists and group list, and computes the starting total and
    ''' count.
    ''' </summary>
    Private Sub S_Meisai_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim tmp_hyou As S_hyou = CType(Opener, S_hyou)
        Dim tmpGroup As DAO.Recordset
        Dim row, col As Short
        Dim newtable As DAO.Recordset
        Dim sqlstr As String
        Dim myTable As String
        ' myR is taken from the opener's current row and indexes every opener read in this
        ' handler.
        myR = tmp_hyou.grdList.Row
        myC = tmp_hyou.grdList.Col
        Dim tmpDay As Short
        ' Column 1 of the opener row supplies the day shown in the date label.
        tmpDay = tmp_hyou.grdList.Item(myR, 1)

        LblTouroku.Text = myTouroku
        ' Year, month and day are each formatted to two digits and widened with StrConv, so month
        ' 3 becomes "03" and then "０３".
        lblDate.Text = "総括表日付　平成" & StrConv(Format(myYear, "00"), vbWide) & "年" & StrConv(Format(myMonth, "00"), vbWide) & "月" & StrConv(Format(tmpDay, "00"), vbWide) & "日"
        ' An empty column 7 gives a summary quantity of 0, which CmdSave compares with the detail
        ' total.
        If IsNothing(tmp_hyou.grdList.Item(myR, 7)) = True Then
            lblSoukatukei.Text = CStr(0)
        Else
            lblSoukatukei.Text = CStr(tmp_hyou.grdList.Item(myR, 7))
        End If
        ' With no table name in column 9 the label stays empty, and the first save creates a new
        ' table.
        If IsNothing(tmp_hyou.grdList.Item(myR, 9)) = True Or tmp_hyou.grdList.Item(myR, 9) = "" Then
            GoTo Chk_end10
        Else
            lblTable.Text = tmp_hyou.grdList.Item(myR, 9)
        End If
Chk_end10:
        ' Trader name and address come from opener columns 3 and 4 until a saved value exists in
        ' columns 10 and 11.
        If IsNothing(tmp_hyou.grdList.Item(myR, 10)) = True Or tmp_hyou.grdList.Item(myR, 10) = "" Then
            tboxGyousya.Text = tmp_hyou.grdList.Item(myR, 3)
        Else
            tboxGyousya.Text = tmp_hyou.grdList.Item(myR, 10)
        End If
        If IsNothing(tmp_hyou.grdList.Item(myR, 11)) = True Or tmp_hyou.grdList.Item(myR, 11) = "" Then
            tboxAddr.Text = tmp_hyou.grdList.Item(myR, 4)
        Else
            tboxAddr.Text = tmp_hyou.grdList.Item(myR, 11)
        End If
        Dim goukei, tourokuKensuu As Long


        With grdList
            ' Seven columns: column 0 is the fixed SEQ column, column 1 holds dates shown as month
            ' and day, and columns 2 and 6 hold integers.
            .Cols.Count = 7
            .Rows.Count = 1
            .Cols.Fixed = 1
            For col = 0 To .Cols.Count - 1
                .Cols(col).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Next
            .Cols(1).DataType = GetType(System.DateTime)
            .Cols(1).Format = "MM/dd"
            .Cols(2).DataType = GetType(System.Int32)
            .Cols(6).DataType = GetType(System.Int32)

            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
            ' Drawing stays off until the columns are filled and sized, and is turned on again
            ' further down.
            .Redraw = False      ' 再描画を停止
        End With

        grdList.Item(0, 0) = "SEQ"
        grdList.Item(0, 1) = "日付"
        grdList.Item(0, 2) = "Ｎｏ"
        grdList.Item(0, 3) = "氏名"
        grdList.Item(0, 4) = "所在地"
        grdList.Item(0, 5) = "電話番号"
        grdList.Item(0, 6) = "購入数量（㍑）"

        ' Saved rows are loaded with the same tab-separated lines as the reload in CmdAll,
        ' numbering SEQ from 1.
        If tmp_hyou.grdList.Item(myR, 9) <> "" Then
            myTable = tmp_hyou.grdList.Item(myR, 9)
            ' テーブルを開く
            newtable = DB.OpenRecordset(myTable)
            row = 1
            While newtable.EOF = False
                sqlstr = "" & row & vbTab
                For col = 0 To newtable.Fields.Count - 1
                    sqlstr = sqlstr & "" & newtable.Fields(col).Value & vbTab
                Next

                ' グリッドに行を挿入する
                grdList.AddItem(sqlstr)
                newtable.MoveNext()
                row = row + 1
            End While
            newtable.Close()
            newtable = Nothing
        End If

        ' The first list excludes records whose furigana equals the marker text and is ordered by
        ' number; its number values joined with "|" become the column 2 dropdown, so numbers 1, 2
        ' and 5 give "1|2|5|".
        sqlstr = ""
        sqlstr = sqlstr & "SELECT "
        sqlstr = sqlstr & "t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名, t_購入者一覧.所在地, "
        sqlstr = sqlstr & "t_購入者一覧.電話番号, t_購入者一覧.所属農林漁協等組合名, t_購入者一覧.フリガナ "
        sqlstr = sqlstr & "FROM t_購入者一覧 "
        sqlstr = sqlstr & "WHERE ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活') "
        sqlstr = sqlstr & "ORDER BY t_購入者一覧.SEQ_購入者"
        sqlstr = sqlstr & ";"

        newtable = DB.OpenRecordset(sqlstr)

        Dim tmpList As String = ""
        While newtable.EOF = False
            tmpList = tmpList & "" & newtable.Fields(0).Value & "|"
            newtable.MoveNext()
        End While
        newtable.Close()
        newtable = Nothing

        ' The second query uses the same filter ordered by furigana and supplies the names for the
        ' column 3 dropdown.
        sqlstr = ""
        sqlstr = sqlstr & "SELECT "
        sqlstr = sqlstr & "t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名, t_購入者一覧.所在地, "
        sqlstr = sqlstr & "t_購入者一覧.電話番号, t_購入者一覧.所属農林漁協等組合名, t_購入者一覧.フリガナ "
        sqlstr = sqlstr & "FROM t_購入者一覧 "
        sqlstr = sqlstr & "WHERE ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活') "
        sqlstr = sqlstr & "ORDER BY t_購入者一覧.フリガナ"
        sqlstr = sqlstr & ";"

        newtable = DB.OpenRecordset(sqlstr)

        Dim tmpList2 As String = ""
        While newtable.EOF = False
            tmpList2 = tmpList2 & "" & newtable.Fields(1).Value & "|"
            newtable.MoveNext()
        End While
        newtable.Close()
        newtable = Nothing
        grdList.Cols(2).ComboList = tmpList
        grdList.Cols(3).ComboList = tmpList2


        grdList.Rows.Fixed = 1
        For row = 0 To 6
            grdList.AutoSizeCol(row)
            If row = 1 Or row = 2 Or row = 3 Then grdList.Cols(row).Width = grdList.Cols(row).Width + 20
        Next
        grdList.Redraw = True    ' 再描画
        grdList.AllowAddNew = True

        ' A blank first entry lets the user clear the group filter; the names come from the second
        ' field of each group record.
        tmpGroup = DB.OpenRecordset("t_グループ一覧")
        CmbGroup.Items.Add("")
        While tmpGroup.EOF = False
            CmbGroup.Items.Add(tmpGroup.Fields(1).Value)
            tmpGroup.MoveNext()
        End While
        tmpGroup.Close()

        goukei = 0
        tourokuKensuu = 0
        ' Starting total and count are computed the same way as after saving and deleting.
        For row = 1 To grdList.Rows.Count - 1
            goukei = goukei + grdList.Item(row, 6)
            If grdList.Item(row, 6) <> 0 Then tourokuKensuu = tourokuKensuu + 1
        Next
        LblKei.Text = CStr(goukei)
        lblTourokuKensuu.Text = CStr(tourokuKensuu)
    End Sub
	
	''' <summary>
	''' Keeps the SEQ cell equal to the row number, fills related cells from the buyer table after a
	''' number or name is entered, checks and colours the quantity and refreshes the totals, then
	''' resizes the columns.
	''' </summary>
	Private Sub grdList_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdList.AfterEdit
        Dim i As Short


        ' A missing or mismatched SEQ value is replaced, so a newly added row is numbered as soon
        ' as any cell in it is edited.
        If IsNothing(grdList.Item(eventArgs.Row, 0)) = True Then
            grdList.Item(eventArgs.Row, 0) = eventArgs.Row
        Else
            If CDbl(grdList.Item(eventArgs.Row, 0)) <> eventArgs.Row Then
                grdList.Item(eventArgs.Row, 0) = eventArgs.Row
            End If
        End If


        Dim newtable As DAO.Recordset
        Dim sqlstr As String

        ' Column 1 edits need nothing beyond the common steps.
        Select Case eventArgs.Col
            Case 1
            Case 2 ' SEQ_購入者
                ' The number is placed unquoted in the query, and name, address and phone are
                ' copied from the first matching buyer.
                If IsNothing(grdList.Item(eventArgs.Row, 2)) = False Then
                    sqlstr = ""
                    sqlstr = sqlstr & "SELECT "
                    sqlstr = sqlstr & "t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名, t_購入者一覧.所在地, "
                    sqlstr = sqlstr & "t_購入者一覧.電話番号, t_購入者一覧.所属農林漁協等組合名 "
                    sqlstr = sqlstr & "FROM t_購入者一覧 "
                    sqlstr = sqlstr & "WHERE (("
                    sqlstr = sqlstr & "(t_購入者一覧.SEQ_購入者)=" & grdList.Item(eventArgs.Row, 2) & ") "
                    sqlstr = sqlstr & "and ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活')) "
                    sqlstr = sqlstr & "ORDER BY t_購入者一覧.SEQ_購入者"
                    sqlstr = sqlstr & ";"

                    newtable = DB.OpenRecordset(sqlstr)
                    With grdList
                        grdList.Item(eventArgs.Row, 3) = newtable.Fields("氏名").Value
                        grdList.Item(eventArgs.Row, 4) = newtable.Fields("所在地").Value
                        grdList.Item(eventArgs.Row, 5) = newtable.Fields("電話番号").Value
                    End With
                    newtable.Close()
                    newtable = Nothing
                End If
            Case 3 '氏名
                ' The name is wrapped in double quotes with inner double quotes doubled; with
                ' several buyers of the same name, the one with the lowest number supplies number,
                ' address and phone.
                If grdList.Item(eventArgs.Row, 3) <> "" Then

                    sqlstr = ""
                    sqlstr = sqlstr & "SELECT "
                    sqlstr = sqlstr & "t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名, t_購入者一覧.所在地, "
                    sqlstr = sqlstr & "t_購入者一覧.電話番号, t_購入者一覧.所属農林漁協等組合名 "
                    sqlstr = sqlstr & "FROM t_購入者一覧 "
                    sqlstr = sqlstr & "WHERE (("
                    sqlstr = sqlstr & "(t_購入者一覧.氏名)=" & Chr(34) & Replace(CStr(grdList.Item(eventArgs.Row, 3)), Chr(34), Chr(34) & Chr(34)) & Chr(34) & ") "
                    sqlstr = sqlstr & "and ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活')) "
                    sqlstr = sqlstr & "ORDER BY t_購入者一覧.SEQ_購入者"
                    sqlstr = sqlstr & ";"

                    newtable = DB.OpenRecordset(sqlstr)

                    grdList.Item(eventArgs.Row, 2) = newtable.Fields("SEQ_購入者").Value
                    grdList.Item(eventArgs.Row, 4) = newtable.Fields("所在地").Value
                    grdList.Item(eventArgs.Row, 5) = newtable.Fields("電話番号").Value
                    newtable.Close()
                    newtable = Nothing
                End If
            Case 6
                With grdList

                    ' A zero quantity skips the checks, colouring and total refresh.
                    If grdList.Item(eventArgs.Row, 6) <> 0 Then
                        If IsNumeric(grdList.Item(eventArgs.Row, 6)) = False Then
                            MsgBox("文字が混在しています。ご確認ください。", MsgBoxStyle.OkOnly, "入力エラー")
                            grdList.Item(eventArgs.Row, 6) = ""
                            .StartEditing()
                            GoTo Exit_Sub
                        End If

                        ' A fractional quantity such as 3.5 differs from its CInt rounding and is
                        ' cleared.
                        If CDbl(grdList.Item(eventArgs.Row, 6)) <> CInt(grdList.Item(eventArgs.Row, 6)) Then
                            MsgBox("購入数量（㍑）は整数で入力してください", MsgBoxStyle.OkOnly, "入力エラー")
                            grdList.Item(eventArgs.Row, 6) = ""
                            .StartEditing()
                        End If


                        ' 文字スタイルの追加
                        Dim vsRed As C1.Win.C1FlexGrid.CellStyle = .Styles("Red")
                        Dim vsBlack As C1.Win.C1FlexGrid.CellStyle = .Styles("Black")

                        vsRed = .Styles.Add("Red")
                        vsRed.ForeColor = Drawing.Color.Red
                        vsBlack = .Styles.Add("Black")
                        vsBlack.ForeColor = Drawing.Color.Black

                        'タイトルの下の値を0としチェックする
                        Dim rg As C1.Win.C1FlexGrid.CellRange = .GetCellRange(.Row, 6)

                        If grdList.Item(.Row, 6) < 0 Then
                            rg.Style = vsRed
                        Else
                            rg.Style = vsBlack
                        End If

                        ' ｎ行目の数量を加算する
                        Dim goukei As Long
                        Dim tourokuKensuu As Long
                        goukei = 0
                        tourokuKensuu = 0
                        ' Sums and counts column 6 over every row, as in Load.
                        For i = 1 To .Rows.Count - 1
                            goukei = goukei + CLng(grdList.Item(i, 6))
                            If CLng(grdList.Item(i, 6)) <> 0 Then tourokuKensuu = tourokuKensuu + 1
                        Next
                        LblKei.Text = CStr(goukei)
                        lblTourokuKensuu.Text = CStr(tourokuKensuu)
                    End If
                End With
        End Select
        With grdList
            Dim col As Short
            For col = 0 To 6
                grdList.AutoSizeCol(col)
                If col = 1 Or col = 2 Or col = 3 Then grdList.Cols(col).Width = grdList.Cols(col).Width + 20
            Next
        End With
Exit_Sub:
    End Sub

    ''' <summary>
    ''' Moving into the address column sends the cursor on to the quantity column.
    ''' </summary>
    Private Sub grdList_BeforeRowColChange(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RangeEventArgs) Handles grdList.BeforeRowColChange
        If eventArgs.NewRange.c1 = 4 Then
            grdList.Col = 6

        End If
    End Sub

    ''' <summary>
    ''' Limits the date and quantity columns to digits, Backspace and Enter, and turns Enter into
    ''' navigation: forward to the quantity column, then on to the next row.
    ''' </summary>
    Private Sub grdList_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles grdList.KeyPress
        Dim key As Short
        Dim col As Short
        Dim row As Short
        key = Asc(eventArgs.KeyChar)
        With grdList
            Select Case grdList.Col
                Case 1, 6 '日付、購入数量のチェック
                    '取込データ
                    '入力規則設定
                    '13 CR 8 BS    -(数字入力)
                    If (Asc(eventArgs.KeyChar) <> Keys.Back) And (Asc(eventArgs.KeyChar) <> Keys.Return) Then
                        ' A character not found in the digit string is marked handled and dropped,
                        ' so no separators can be typed into the date column.
                        If InStr("0123456789", eventArgs.KeyChar) = 0 Then
                            eventArgs.Handled = True
                            GoTo Exit_Sub
                        End If
                    End If
                Case 4, 5 '所在地、電話番号のチェック
                    If key = Keys.Return Then
                        Dim i As Short
                        ' Sends 6 minus the current column tabs, so Enter in column 4 moves two
                        ' cells and in column 5 one, both reaching the quantity column.
                        For i = 1 To 6 - grdList.Col
                            SendKeys.Send("{TAB}")
                            key = 0
                        Next
                    End If
                    eventArgs.Handled = False
                    GoTo Exit_Sub
            End Select
            ' Enter in the name column jumps to quantity; Enter in quantity moves to column 1 of
            ' the next row, held at the last row; any other column advances by one.
            If key = Keys.Return Then
                '改行・タブ行移動設定
                If grdList.Col = 3 Then
                    grdList.Col = 6
                Else
                    If grdList.Col = 6 Then
                        row = grdList.Row
                        col = grdList.Col
                        grdList.Row = Math.Min(row + 1, grdList.Rows.Count - 1)
                        grdList.Col = 0
                    End If
                    col = grdList.Col
                    grdList.Col = col + 1
                End If
            End If
        End With
Exit_Sub:
    End Sub
	
	''' <summary>
	''' Editing is allowed only in the date, number, name and quantity columns; address and phone
	''' are filled by the lookups.
	''' </summary>
	Private Sub grdList_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdList.RowColChange

        With grdList
            Select Case .Col
                Case 1, 2, 3, 6 '()内は編集可能とする列。複数指定可。
                    .AllowEditing = True
                Case Else
                    .AllowEditing = False   '外部入力を含めたすべての入力を拒否する
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Rebuilds both dropdown lists: a blank group selects every buyer not carrying the marker,
    ''' otherwise only the members of the chosen group, joined through the group registration list.
    ''' </summary>
    Private Sub CmbGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbGroup.SelectedIndexChanged
        Dim tmpGroup As String = CmbGroup.SelectedItem()
        Dim tmpList As String
        Dim tmpList2 As String
        Dim newtable As DAO.Recordset
        Dim sqlstr As String

        If tmpGroup = "" Then

            sqlstr = ""
            sqlstr = sqlstr & "SELECT "
            sqlstr = sqlstr & "t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名, t_購入者一覧.所在地, "
            sqlstr = sqlstr & "t_購入者一覧.電話番号, t_購入者一覧.所属農林漁協等組合名, t_購入者一覧.フリガナ "
            sqlstr = sqlstr & "FROM t_購入者一覧 "
            sqlstr = sqlstr & "WHERE ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活') "
            sqlstr = sqlstr & "ORDER BY t_購入者一覧.SEQ_購入者"
            sqlstr = sqlstr & ";"

            newtable = DB.OpenRecordset(sqlstr)

            tmpList = ""
            While newtable.EOF = False
                tmpList = tmpList & "" & newtable.Fields(0).Value & "|"
                newtable.MoveNext()
            End While
            newtable.Close()
            newtable = Nothing

            sqlstr = ""
            sqlstr = sqlstr & "SELECT "
            sqlstr = sqlstr & "t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名, t_購入者一覧.所在地, "
            sqlstr = sqlstr & "t_購入者一覧.電話番号, t_購入者一覧.所属農林漁協等組合名, t_購入者一覧.フリガナ "
            sqlstr = sqlstr & "FROM t_購入者一覧 "
            sqlstr = sqlstr & "WHERE ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活') "
            sqlstr = sqlstr & "ORDER BY t_購入者一覧.フリガナ"
            sqlstr = sqlstr & ";"

            newtable = DB.OpenRecordset(sqlstr)

            tmpList2 = ""
            While newtable.EOF = False
                tmpList2 = tmpList2 & "" & newtable.Fields(1).Value & "|"
                newtable.MoveNext()
            End While
            newtable.Close()
            newtable = Nothing
        Else
            sqlstr = ""
            sqlstr = sqlstr & "SELECT t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名 "
            sqlstr = sqlstr & "FROM (t_購入者一覧 INNER JOIN t_グループ登録リスト "
            sqlstr = sqlstr & "ON t_購入者一覧.SEQ_購入者 = t_グループ登録リスト.SEQ_購入者) "
            sqlstr = sqlstr & "INNER JOIN t_グループ一覧 ON t_グループ登録リスト.グループ番号 = t_グループ一覧.グループ番号 "
            ' The group name is quoted with single quotes doubled; numbers are ordered by number
            ' and names by furigana, as in Load.
            sqlstr = sqlstr & "WHERE (((t_グループ一覧.グループ名)='" & Replace(tmpGroup, "'", "''") & "') "
            sqlstr = sqlstr & "and ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活')) "
            sqlstr = sqlstr & "ORDER BY t_購入者一覧.SEQ_購入者;"

            newtable = DB.OpenRecordset(sqlstr)

            tmpList = ""
            While newtable.EOF = False
                tmpList = tmpList & "" & newtable.Fields(0).Value & "|"
                newtable.MoveNext()
            End While
            newtable.Close()
            newtable = Nothing

            sqlstr = ""
            sqlstr = sqlstr & "SELECT t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名 "
            sqlstr = sqlstr & "FROM (t_購入者一覧 INNER JOIN t_グループ登録リスト "
            sqlstr = sqlstr & "ON t_購入者一覧.SEQ_購入者 = t_グループ登録リスト.SEQ_購入者) "
            sqlstr = sqlstr & "INNER JOIN t_グループ一覧 ON t_グループ登録リスト.グループ番号 = t_グループ一覧.グループ番号 "
            sqlstr = sqlstr & "WHERE (((t_グループ一覧.グループ名)='" & Replace(tmpGroup, "'", "''") & "') "
            sqlstr = sqlstr & "and ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活')) "
            sqlstr = sqlstr & "ORDER BY t_購入者一覧.フリガナ;"

            newtable = DB.OpenRecordset(sqlstr)

            tmpList2 = ""
            While newtable.EOF = False
                tmpList2 = tmpList2 & "" & newtable.Fields(1).Value & "|"
                newtable.MoveNext()
            End While
            newtable.Close()
            newtable = Nothing
        End If

        grdList.Cols(2).ComboList = tmpList
        grdList.Cols(3).ComboList = tmpList2

    End Sub
    ''' <summary>
    ''' Requires at least one row with a buyer number, asks for confirmation, then opens S_Group1
    ''' modally with this form as its Opener.
    ''' </summary>
    Private Sub btnGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGroup.Click
        'グループ一括登録処理
        'グリッドに景気されている購入者を新規グループに登録する処理
        Dim row As Short
        Dim tmpGroup As DAO.Recordset
        Dim tmp_flg As Short
        With grdList
            tmp_flg = 0
            For row = 1 To .Rows.Count - 1
                If IsNothing(grdList.Item(row, 2)) = True Then
                    GoTo Next_row
                End If
                tmp_flg = 1
Next_row:
            Next
        End With
        If tmp_flg = 0 Then
            MsgBox("明細表に購入者が入力されていないため、グループ一括登録は使用できません", MsgBoxStyle.Critical, "グループ一括登録エラー")
            GoTo Exit_Sub
        End If
        If MsgBox("明細表に記載されている購入者を新規のグループとして登録しますか？", MsgBoxStyle.YesNo, "新規グループの登録") = MsgBoxResult.No Then
            GoTo Exit_Sub
        End If
        Dim tmp As New S_Group1
        tmp.Opener = Me
        tmp.ShowDialog(Me)
        ' The group list is cleared and reloaded so a group added in the dialog appears in the
        ' combo.
        CmbGroup.Items.Clear()
        tmpGroup = DB.OpenRecordset("t_グループ一覧")
        CmbGroup.Items.Add("")
        While tmpGroup.EOF = False
            CmbGroup.Items.Add(tmpGroup.Fields(1).Value)
            tmpGroup.MoveNext()
        End While
        tmpGroup.Close()


Exit_Sub:
    End Sub

    ''' <summary>
    ''' Cancels the grid's own sort and sorts with a comparer: numeric for the number and quantity
    ''' columns, text for all others, then shows the sort glyph and renumbers the SEQ column.
    ''' </summary>
    Private Sub grdList_BeforeSort(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grdList.BeforeSort
        e.Cancel = True
        Select Case e.Col
            Case 2, 6
                Me.grdList.Sort(New NullNumberComparer(grdList, e))
            Case 3, 5
                Me.grdList.Sort(New NullStringComparer(grdList, e))
            Case Else
                Me.grdList.Sort(New NullStringComparer(grdList, e))
        End Select
        grdList.ShowSortAt(e.Order, e.Col)
        Dim i As Short
        For i = 1 To grdList.Rows.Count - 2
            grdList.Item(i, 0) = i
        Next
    End Sub
    ''' <summary>
    ''' Orders rows by the text of one column; an empty cell sorts after every value in both
    ''' directions, because the descending flag only flips comparisons between two values.
    ''' </summary>
    Public Class NullStringComparer
        Implements IComparer
        Private _flex As C1.Win.C1FlexGrid.C1FlexGrid
        Private _order As C1.Win.C1FlexGrid.SortFlags
        Private _col As Integer
        Public Sub New(ByVal flex As C1.Win.C1FlexGrid.C1FlexGrid, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs)
            _flex = flex
            _order = e.Order
            _col = e.Col
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim x1 As C1.Win.C1FlexGrid.Row = CType(x, C1.Win.C1FlexGrid.Row)
            Dim x2 As C1.Win.C1FlexGrid.Row = CType(y, C1.Win.C1FlexGrid.Row)
            Dim c1Val As String = CStr(x1.Item(_col)), c2Val As String = CStr(x2.Item(_col))

            ' Equal texts return 0 before the empty checks, so two empty cells count as equal.
            If c1Val = c2Val Then Return 0
            If c1Val Is Nothing Then
                Return 1
            ElseIf c2Val Is Nothing Then
                Return -1
            Else
                Dim ret As Integer = String.Compare(c1Val, c2Val)
                If _order And C1.Win.C1FlexGrid.SortFlags.Descending Then
                    ret = -ret
                End If
                Return ret
            End If

        End Function
    End Class
    ''' <summary>
    ''' Orders rows by the numeric value of one column, placing empty cells last in both directions.
    ''' </summary>
    Public Class NullNumberComparer
        Implements IComparer
        Private _flex As C1.Win.C1FlexGrid.C1FlexGrid
        Private _order As C1.Win.C1FlexGrid.SortFlags
        Private _col As Integer
        Public Sub New(ByVal flex As C1.Win.C1FlexGrid.C1FlexGrid, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs)
            _flex = flex
            _order = e.Order
            _col = e.Col
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim x1 As C1.Win.C1FlexGrid.Row = CType(x, C1.Win.C1FlexGrid.Row)
            Dim x2 As C1.Win.C1FlexGrid.Row = CType(y, C1.Win.C1FlexGrid.Row)
            ' Both conversions are done before the empty checks; CSng turns an empty cell into 0,
            ' but that value is only used once both cells are non-empty.
            Dim c1Val As Single = CSng(x1.Item(_col)), c2Val As Single = CSng(x2.Item(_col))
            Dim d1Val As String = CStr(x1.Item(_col)), d2Val As String = CStr(x2.Item(_col))
            If d1Val Is Nothing Then
                Return 1
            ElseIf d2Val Is Nothing Then
                Return -1
            End If
            If c1Val = c2Val Then
                Return 0
            Else
                ' The result is the rounded difference, so 3 against 10 gives -7 and puts 3 first
                ' when ascending, while descending turns it into 7.
                Dim ret As Integer = CInt(c1Val - c2Val)
                If _order And C1.Win.C1FlexGrid.SortFlags.Descending Then
                    ret = -ret
                End If
                Return ret
            End If
        End Function
    End Class

    ''' <summary>
    ''' After confirmation, drops the detail table named in the label, clears columns 8 to 11 of the
    ''' opener row, lowers myMeisai2 by one and closes the form; with no table only the form closes.
    ''' </summary>
    Private Sub CmdMeisaiDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdMeisaiDelete.Click
        Dim Response As Short
        Response = MsgBox("明細表を削除します。よろしいですか？", MsgBoxStyle.YesNo, "明細表の削除")
        If Response = MsgBoxResult.No Then
            GoTo Exit_Sub
        End If

        MsgBox("削除を続けます。" + Chr(13) + "削除後、必ず保存をしてください。", MsgBoxStyle.OkOnly, "明細表の削除の続行")

        If lblTable.Text <> "" Then
            DB.TableDefs.Delete(lblTable.Text)
            Dim tmp_hyou As S_hyou = CType(Opener, S_hyou)
            tmp_hyou.grdList.Item(tmp_hyou.grdList.Row, 8) = ""
            tmp_hyou.grdList.Item(tmp_hyou.grdList.Row, 9) = ""
            tmp_hyou.grdList.Item(tmp_hyou.grdList.Row, 10) = ""
            tmp_hyou.grdList.Item(tmp_hyou.grdList.Row, 11) = ""
            myMeisai2 = myMeisai2 - 1

        End If
        Me.Close()
Exit_Sub:
    End Sub

    ''' <summary>
    ''' Enter moves focus to the next control like Tab, and Handled stops the key from reaching the
    ''' box.
    ''' </summary>
    Private Sub tboxGyousya_KeyPress(ByVal eventSender As System.Object, ByVal EventArgs As System.Windows.Forms.KeyPressEventArgs) Handles tboxGyousya.KeyPress

        If EventArgs.KeyChar = Chr(13) Then

            'Then move on to the next control (same as pressing the tab key
            SelectNextControl(eventSender, True, True, True, True)
            EventArgs.Handled = True

        End If
    End Sub


    ''' <summary>
    ''' Text over 84 by VBStrings.LenB is refused and focus is returned; the message states the
    ''' limit as 42 full-width characters, two units each.
    ''' </summary>
    Private Sub tboxGyousya_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tboxGyousya.Leave
        If (VBStrings.LenB(tboxGyousya.Text) > 84) Then
            MsgBox("制限文字数を超えています。" + Chr(10) + "全角４２文字以内で入力してください。", MsgBoxStyle.OkOnly, "文字数オーバー")
            tboxGyousya.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Enter moves focus onward like Tab, as in the trader box.
    ''' </summary>
    Private Sub tboxAddr_KeyPress(ByVal eventSender As System.Object, ByVal EventArgs As System.Windows.Forms.KeyPressEventArgs) Handles tboxAddr.KeyPress

        If EventArgs.KeyChar = Chr(13) Then

            'Then move on to the next control (same as pressing the tab key
            SelectNextControl(eventSender, True, True, True, True)
            EventArgs.Handled = True

        End If
    End Sub

    Private Sub tboxAddr_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tboxAddr.Leave
        ' The address limit is 88 by VBStrings.LenB, which the message states as 44 full-width
        ' characters.
        If (VBStrings.LenB(tboxAddr.Text) > 88) Then
            MsgBox("制限文字数を超えています。" + Chr(10) + "全角４４文字以内で入力してください。", MsgBoxStyle.OkOnly, "文字数オーバー")
            tboxAddr.Focus()
        End If
    End Sub
End Class
