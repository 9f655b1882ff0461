' Lets a user enter one purchaser's dated purchase quantities for the month shown on S_hyou, in a
' three-column C1FlexGrid, and stores them in the work table named by myTable through the shared
' DAO database DB. Choosing a group refills the purchaser list. Choosing a purchaser loads their
' details from t_購入者一覧 and their existing rows from myTable. AfterEdit checks each cell as it is
' edited, and saving checks the grid again, deletes that purchaser's records and re-adds each grid
' row that has a date or a quantity. LblKei holds a running total of column 2, column 0 holds
' display SEQ numbers renumbered after inserts, deletes and sorts, and two nested comparers sort
' the grid with empty cells kept last.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class S_hyou2
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Default instance shared by callers through DefInstance; AfterEdit also reaches its own grid
	''' through it.
	''' </summary>
	Private Shared m_vb6FormDefInstance As S_hyou2
	''' <summary>
	''' True only while the DefInstance getter is constructing a form, so the constructor registers
	''' that new form as the default.
	''' </summary>
	Private Shared m_InitializingDefInstance As Boolean

	Public Sub New()
		MyBase.New()
		' An instance registers itself as default only when none is set, either because
		' DefInstance is creating it or because this form class is the application's entry type;
		' any reflection failure is swallowed and leaves the default unset.
		If m_vb6FormDefInstance Is Nothing Then
			If m_InitializingDefInstance Then
				m_vb6FormDefInstance = Me
			Else
				Try
					'スタートアップ フォームの場合、最初に作成されたインスタンスが既定のインスタンスになります。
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
	''' Returns the shared form, creating a new one when none exists or the previous one was
	''' disposed, for example after Me.Close in CmdReturn_Click, so a closed form is replaced by a
	''' fresh one.
	''' </summary>
	Public Shared Property DefInstance() As S_hyou2
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New S_hyou2()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As S_hyou2)
			m_vb6FormDefInstance = Value
		End Set
	End Property

	''' <summary>
	''' Rebuilds the grid for the chosen purchaser by clearing the data rows, filling the detail
	''' boxes from the master table, adding one grid row per matching work-table record and
	''' totalling the quantities; add-new is off while this runs, so the row count covers only
	''' header and data rows.
	''' </summary>
	Private Sub CmbKounyu_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmbKounyu.SelectedIndexChanged
		Dim i As Short
		'購入者のリスト
		Dim Rs As DAO.Recordset
		'表示する項目（文字列結合用）
		Dim strItems As String
		Dim max As Short

		grdList.AllowAddNew = False

		'フレームを初期化
		max = grdList.Rows.Count - 1
		' Rows shift up after each removal, so removing row 1 max times empties rows 1 to max;
		' e.g. with a header plus 3 rows, max is 3 and row 1 is removed three times, leaving only
		' the header.
		For i = 1 To max
			grdList.RemoveItem(1)
		Next 

		'購入者マスタの情報を表示する
		Rs = DB.OpenRecordset("t_購入者一覧")
		' Scans the whole table and matches the combo text against the second field; Txtdetail(1)
		' is not filled here.
		While Rs.EOF = False
			If CmbKounyu.Text = Rs.Fields(1).Value Then
                Txtdetail(0).Text = Rs.Fields(0).Value
                For i = 2 To 4
                    ' Concatenating with an empty string turns a Null field into empty text rather
                    ' than assigning Null to the text box.
                    Txtdetail(i).Text = "" & Rs.Fields(i).Value
                Next
            End If
            Rs.MoveNext()
        End While
		Rs.Close()
		Rs = Nothing

		'総括表作成のワークテーブルから表示する
		Rs = DB.OpenRecordset(myTable)
		i = 1
		While Rs.EOF = False
			' Work-table rows are matched by name in the third field; field 0 goes to the date
			' column and field 6 to the quantity column, with a running counter as the SEQ.
			If CmbKounyu.Text = Rs.Fields(2).Value Then
				strItems = CStr(i) & vbTab & Rs.Fields(0).Value & vbTab & Rs.Fields(6).Value & vbTab
				grdList.AddItem(strItems)
				i = i + 1
			End If
            Rs.MoveNext()
        End While
		Rs.Close()
		Rs = Nothing
		Dim suuryouKei As Integer
        With grdList
            suuryouKei = 0
            For i = 1 To .Rows.Count - 1
                ' Empty quantity cells are skipped so they add nothing; e.g. cells 10, empty and
                ' 25 give 35, shown as "35 " by the format.
                If IsNothing(grdList.Item(i, 2)) Then GoTo Nothing1
                suuryouKei = suuryouKei + grdList.Item(i, 2)
Nothing1:
            Next
            LblKei.[Text] = VB6.Format(suuryouKei, "#,###,### ")
            .AllowAddNew = True '追加可能行の設定にする
        End With
    End Sub
	
	
	'UPGRADE_WARNING: イベント CmbKounyu.KeyPress は、デバッグを容易にするために、コードのデータ フローの分析を使ってアップグレードが要求されています。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"' をクリックしてください。
	Private Sub CmbKounyu_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles CmbKounyu.KeyPress
		Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
		' Enter is turned into a Tab keystroke so focus moves to the next control, and the
		' original key is marked handled so the combo does not process it.
		If KeyAscii = Keys.Enter Then
			System.Windows.Forms.SendKeys.Send("{TAB}")
			KeyAscii = 0
		End If
		If KeyAscii = 0 Then
			eventArgs.Handled = True
		End If
	End Sub

    ''' <summary>
    ''' Before opening the new-purchaser form K_shinki, optionally saves the grid with the same
    ''' checks and delete-then-insert steps as CmdSave_Click, except that these loops run up to the
    ''' last grid row.
    ''' </summary>
    Private Sub CmbSinki_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmbSinki.Click
        Dim myCol, myRow As Integer
        Dim Rs As DAO.Recordset
        Dim response As Object
        '保存するかの問い合わせをする

        If CmbKounyu.Text <> "" Then
            response = MsgBox("購入者情報の新規入力画面へ移る前に現在の内容を保存します。" & Chr(10) & "よろしいですか？" & Chr(10) & "保存して移動する場合は【はい】" & Chr(10) & "保存しないで移動する場合は【いいえ】" & Chr(10) & "移動しない場合は【キャンセル】" & Chr(10) & "をクリックしてください。", vbYesNoCancel, "入力データの保存の確認")
        Else
            ' With no purchaser chosen there is nothing to save, so this acts like choosing No and
            ' goes straight to opening K_shinki.
            response = MsgBoxResult.No
        End If

        'キャンセルが押された時の処理
        If response = MsgBoxResult.Cancel Then GoTo NoAction
        'いいえが押された時の処理
        If response = MsgBoxResult.No Then GoTo Nothing1
        'はいが押された時の処理
        'すべてのロー
        For myRow = 1 To grdList.Rows.Count - 1
            ' A row with both date and quantity empty skips the every-column check but still
            ' passes through the numeric checks below, which are guarded by IsNothing.
            If IsNothing(grdList.Item(myRow, 1)) And IsNothing(grdList.Item(myRow, 2)) Then GoTo Nothing3
            'すべてのカラム
            For myCol = 1 To grdList.Cols.Count - 1
                ' The first empty cell in a partly filled row is selected and put into edit mode,
                ' and the whole save is abandoned so nothing is written.
                If IsNothing(grdList.Item(myRow, myCol)) Then
                    grdList.Select(myRow, myCol)
                    MsgBox("未入力の個所があります。" & Chr(10) & "入力をしてください。", MsgBoxStyle.OkOnly, "未入力データの確認")
                    grdList.StartEditing()
                    GoTo NoAction
                End If
            Next
Nothing3:
            If Not (IsNothing(grdList.Item(myRow, 1))) And Not (IsNumeric(grdList.Item(myRow, 1))) Then
                MsgBox("日付の欄に文字が混在しています。ご確認ください。", , "入力エラー")
                grdList.StartEditing()
                GoTo NoAction
            End If

            If Not (IsNothing(grdList.Item(myRow, 2))) And Not (IsNumeric(grdList.Item(myRow, 2))) Then
                MsgBox("購入数量の欄に文字が混在しています。ご確認ください。", , "入力エラー")
                grdList.StartEditing()
                GoTo NoAction
            End If
            ' Rejects fractional quantities by comparing the cell with its CInt value, e.g. 2.5
            ' against 2.
            If grdList.Item(myRow, 2) <> CInt(grdList.Item(myRow, 2)) Then
                MsgBox("購入数量は整数で入力してください。", , "購入数量エラー")
                grdList.StartEditing()
                GoTo NoAction
            End If
        Next

        ' Validation finishes before the table is touched, so a failed check leaves the stored
        ' records unchanged.
        Rs = DB.OpenRecordset(myTable)
        'データの読み込み時にこの購入者のデータをすべて消す
        While Rs.EOF = False
            ' Matches the second field against the purchaser SEQ in Txtdetail(0); after a DAO
            ' Delete the removed record stays current, so MoveNext is still needed to advance.
            If Rs.Fields(1).Value = Txtdetail(0).Text Then
                Rs.Delete()
            End If
            Rs.MoveNext()
        End While

        For myRow = 1 To grdList.Rows.Count - 1
            If IsNothing(grdList.Item(myRow, 1)) And IsNothing(grdList.Item(myRow, 2)) Then
                GoTo Nothing2
            Else
                ' Each row with a date or a quantity becomes a new record carrying the purchaser
                ' details copied from the text boxes.
                Rs.AddNew()
                ' レコードの作成
                ' レコード内容の入力
                Rs.Fields("日付").Value = grdList.Item(myRow, 1)
                Rs.Fields("購入数量").Value = grdList.Item(myRow, 2)
                Rs.Fields("SEQ_購入者").Value = Txtdetail(0).Text
                Rs.Fields("氏名").Value = CmbKounyu.Text
                Rs.Fields("所在地").Value = Txtdetail(2).Text
                Rs.Fields("電話番号").Value = Txtdetail(3).Text
                ' The 所属農林漁協等組合名 field is set only when its box has text, so an empty box leaves
                ' that field as the new record has it.
                If Txtdetail(4).Text <> "" Then Rs.Fields("所属農林漁協等組合名").Value = Txtdetail(4).Text

                Rs.Update()
            End If
Nothing2:
        Next

        Rs.Close()
        Rs = Nothing

        MsgBox("データの保存が完了しました。" & Chr(10) & "購入者情報の新規入力画面へと移動します。", , "データ保存の確認")
Nothing1:
        myForm = Me.Name    '現在開いているフォーム名を渡す
        ' This form is not closed here, so it stays open behind K_shinki.
        K_shinki.DefInstance.Show()
NoAction:
    End Sub
	
	''' <summary>
	''' Removes the selected block of rows after confirmation, then recomputes the total and the SEQ
	''' column from the rows that remain.
	''' </summary>
	Private Sub CmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdDelete.Click
		Dim i As Short
		Dim suuryouKei As Integer

        '削除するか確認する
        If MsgBox("選択されたデータを削除してもよろしいですか？", MsgBoxStyle.YesNo, "データの削除") = MsgBoxResult.No Then
            GoTo NoAction
        End If

        With grdList
            ' Row 0 is the fixed header, so nothing is removed when the cursor sits there.
            If .Row <> 0 Then
                ' The loop runs once per selected row and removes at the top of the block each
                ' time because later rows move up; e.g. Row 5 with RowSel 3 removes row 3 three
                ' times, deleting rows 3 to 5.
                For i = Math.Min(.Row, .RowSel) To Math.Max(.Row, .RowSel)
                    .RemoveItem(Math.Min(.Row, .RowSel))
                Next
            End If
        End With


        suuryouKei = 0
        With grdList
            ' Stops at Rows.Count - 2 to leave out the add-new row at the bottom; non-numeric or
            ' empty cells are skipped.
            For i = 1 To .Rows.Count - 2
                If IsNumeric(grdList.Item(i, 2)) Then
                    suuryouKei = suuryouKei + grdList.Item(i, 2)
                End If
            Next
        End With
        LblKei.[Text] = VB6.Format(suuryouKei, "#,###,### ")
        'データの表示用に一時的にシーケンスをつけておく
        With grdList
            For i = 1 To .Rows.Count - 2
                grdList.Item(i, 0) = i
            Next
        End With

NoAction:
    End Sub
	
	
	'UPGRADE_WARNING: イベント CmdInsert.Click は、デバッグを容易にするために、コードのデータ フローの分析を使ってアップグレードが要求されています。 詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"' をクリックしてください。
    Private Sub CmdInsert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdInsert.Click
        Dim i As Short

        With grdList
            ' Inserts a blank row below the cursor row, e.g. at row 4 when the cursor is on row 3,
            ' and the loop below renumbers column 0 so SEQ matches the new positions.
            .AddItem("", .Row + 1)
        End With

        'データの表示用に一時的にシーケンスをつけておく
        With grdList
            For i = 1 To .Rows.Count - 2
                grdList.Item(i, 0) = i
            Next
        End With

    End Sub

    Private Sub CmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
        Dim response As Object

        ' Asks first because anything not yet saved is lost once this form closes.
        response = MsgBox("作成ボタンを押して保存した後、" & Chr(10) & _
        "新たに入力されたデータもしくは修正されたデータがあった場合、" & Chr(10) & _
        "保存されませんがよろしいですか？" & Chr(10) & _
        "総括表入力画面に戻る場合は「はい」をクリックしてください。", MsgBoxStyle.YesNo, "一括入力終了の確認")

        If response = MsgBoxResult.No Then
            GoTo flg
        End If

        ' S_hyou's default instance is shown before this form closes; after Close, DefInstance
        ' builds a fresh S_hyou2 on its next use.
        S_hyou.DefInstance.Show()
        Me.Close()
flg:
    End Sub

    ''' <summary>
    ''' Checks the grid rows above the add-new row, then replaces all of this purchaser's work-table
    ''' records with the grid rows that hold data.
    ''' </summary>
    Private Sub CmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdSave.Click
        Dim myRow, myCol As Short
        Dim Rs As DAO.Recordset

        ' With no purchaser chosen (none yet, or the group changed) there is nothing to save.
        If CmbKounyu.Text = "" Then GoTo Nothing1
        'データを保存するか問い合わせをする
        If MsgBox("データを保存しますか", MsgBoxStyle.YesNo, "入力データの保存の確認") = MsgBoxResult.No Then
            GoTo Nothing1
        End If

        'グリッドの入力中データをチェック
        For myRow = 1 To grdList.Rows.Count - 2
            If (IsNothing(grdList.Item(myRow, 1))) And (IsNothing(grdList.Item(myRow, 2))) Then
                GoTo Nothing3
            Else
                For myCol = 1 To grdList.Cols.Count - 1
                    If IsNothing(grdList.Item(myRow, myCol)) Then
                        grdList.Select(myRow, myCol)
                        MsgBox("未入力の個所があります。" & Chr(10) & "入力をしてください。", MsgBoxStyle.OkOnly, "未入力データの確認")
                        grdList.StartEditing()
                        GoTo Nothing1
                    End If
                Next
            End If
Nothing3:
            If Not (IsNothing(grdList.Item(myRow, 1))) And Not (IsNumeric(grdList.Item(myRow, 1))) Then
                MsgBox("日付の欄に文字が混在しています。ご確認ください。", , "入力エラー")
                grdList.StartEditing()
                GoTo Nothing1
            End If
            If Not (IsNothing(grdList.Item(myRow, 2))) And Not (IsNumeric(grdList.Item(myRow, 2))) Then
                MsgBox("購入数量の欄に文字が混在しています。ご確認ください。", , "入力エラー")
                grdList.StartEditing()
                GoTo Nothing1
            End If
            If grdList.Item(myRow, 2) <> CInt(grdList.Item(myRow, 2)) Then
                MsgBox("購入数量は整数で入力してください。", , "購入数量エラー")
                grdList.StartEditing()
                GoTo Nothing1
            End If
        Next

        ' Deleting and then re-adding means rows removed from the grid also disappear from the
        ' table, and edited rows replace their old records.
        Rs = DB.OpenRecordset(myTable)
        'データの読み込み時にこの購入者のデータをすべて消す
        While Rs.EOF = False
            If Rs.Fields(1).Value = Txtdetail(0).Text Then
                Rs.Delete()
            End If
            Rs.MoveNext()
        End While

        'インサート
        With grdList
            For myRow = 1 To .Rows.Count - 2
                If IsNothing(grdList.Item(myRow, 1)) And IsNothing(grdList.Item(myRow, 2)) Then
                    GoTo Nothing2
                Else
                    Rs.AddNew()
                    ' レコードの作成
                    ' レコード内容の入力
                    Rs.Fields("日付").Value = grdList.Item(myRow, 1)
                    Rs.Fields("購入数量").Value = grdList.Item(myRow, 2)
                    Rs.Fields("SEQ_購入者").Value = Txtdetail(0).Text
                    Rs.Fields("氏名").Value = CmbKounyu.Text
                    Rs.Fields("所在地").Value = Txtdetail(2).Text
                    Rs.Fields("電話番号").Value = Txtdetail(3).Text
                    If Txtdetail(4).Text <> "" Then Rs.Fields("所属農林漁協等組合名").Value = Txtdetail(4).Text
                    Rs.Update()
                End If
Nothing2:
            Next myRow
            Rs.Close()
            Rs = Nothing
        End With

        MsgBox("データを保存しました。", , "データの保存の確認")
Nothing1:


    End Sub

    ''' <summary>
    ''' Fills the purchaser and group lists, copies the year and month from S_hyou, and lays out the
    ''' empty grid.
    ''' </summary>
    Private Sub S_hyou2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim Rs As DAO.Recordset
        Dim SQL As String


        SQL = ""
        SQL = SQL & "SELECT "
        SQL = SQL & "SEQ_購入者, 氏名, 所在地, "
        SQL = SQL & "電話番号, 所属農林漁協等組合名, フリガナ "
        SQL = SQL & "FROM t_購入者一覧 "
        ' Rows whose フリガナ equals this marker text are left out of the list.
        SQL = SQL & "WHERE ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活') "
        SQL = SQL & "ORDER BY フリガナ"
        SQL = SQL & ";"

        'コンボボックス１に購入者のデータを表示(削除されてないもの)
        Rs = DB.OpenRecordset(SQL)
        While Rs.EOF = False
            CmbKounyu.Items.Add(Rs.Fields(1).Value)
            Rs.MoveNext()
        End While
        Rs.Close()

        Rs = DB.OpenRecordset("t_グループ一覧")
        ' The leading empty item lets CmbGroup_SelectedIndexChanged list every purchaser instead
        ' of one group.
        CmbGroup.Items.Add("")
        While Rs.EOF = False
            CmbGroup.Items.Add(Rs.Fields(1).Value)
            Rs.MoveNext()
        End While
        Rs.Close()

        ' These labels supply the month and year that AfterEdit uses to limit the day number.
        LblMonth.Text = S_hyou.DefInstance.LblMonth.Text
        LblYear.Text = S_hyou.DefInstance.LblYear.Text

        '表を表示

        With grdList

            'Format指定
            .Cols.Count = 3
            .Rows.Count = 1

            ' Column 0 is fixed and holds SEQ numbers written by the handlers, not user input.
            .Cols.Fixed = 1
            .AutoResize = True
            .AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.None
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
            .ExtendLastCol = True 'これで後ろのカラムを広げている

            For i = 0 To .Cols.Count - 1
                .Cols(i).TextAlignFixed = TextAlignEnum.CenterCenter
            Next i

            .Cols(1).DataType = GetType(Integer)
            .Cols(2).DataType = GetType(Integer)

            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
            ' Redraw stays off while the layout is built and is turned back on at the end, so the
            ' grid repaints once.
            .Redraw = False
            .ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.DelayedScroll Or _
                             C1.Win.C1FlexGrid.ScrollFlags.ShowScrollTips

            grdList.Item(0, 0) = "SEQ"
            grdList.Item(0, 1) = "日付"
            grdList.Item(0, 2) = "購入数量（㍑）"

            .AllowEditing = True
            .Rows.Fixed = 1
            .Rows.Count = 30 'とりあえず30行用意する
            .Redraw = True
            ' Add-new gives the grid a trailing blank row for new entries, which the save and
            ' delete loops leave out by stopping at Rows.Count - 2.
            .AllowAddNew = True
        End With

        LblKei.[Text] = ""

    End Sub

    ''' <summary>
    ''' After each cell edit, sets the row's SEQ to its row number and checks the edited column: a
    ''' day number against the month length, or a quantity as a whole number, with red text for
    ''' negative quantities and a fresh total.
    ''' </summary>
    Private Sub grdList_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdList.AfterEdit
        Dim i As Short
        Dim suuryouKei As Integer
        Dim myMatubi As String
        Dim myYear As String

        'スタイルを定義

        Dim myStyleRed As C1.Win.C1FlexGrid.CellStyle
        Dim myStyleBlack As C1.Win.C1FlexGrid.CellStyle
        Dim myGrSel As C1.Win.C1FlexGrid.CellRange

        'シーケンスを自動的につける
        If IsNothing(grdList.Item(eventArgs.Row, 0)) Then
            grdList.Item(eventArgs.Row, 0) = eventArgs.Row

        ElseIf CDbl(S_hyou2.DefInstance.grdList.Item(eventArgs.Row, 0)) <> eventArgs.Row Then
            S_hyou2.DefInstance.grdList.Item(eventArgs.Row, 0) = eventArgs.Row
        End If

        Select Case eventArgs.Col
            Case 1
                With S_hyou2.DefInstance.grdList
                    If IsNothing(grdList.Item(eventArgs.Row, 1)) Then GoTo Nothing1

                    ' A rejected value is cleared and the cell reopened for editing so the user
                    ' must enter it again.
                    If Not IsNumeric(grdList.Item(eventArgs.Row, 1)) Then
                        MsgBox("文字が混在しています。ご確認ください。", , "入力エラー")
                        grdList.Item(eventArgs.Row, 1) = ""
                        .StartEditing()
                        GoTo Nothing1
                    End If

                    myMatubi = LblMonth.Text

                    ' myMatubi holds the label text and is compared with numbers, so only a month
                    ' from 1 to 12 selects a limit. Any other text skips the day check.
                    Select Case myMatubi

                        Case 1, 3, 5, 7, 8, 10, 12
                            If grdList.Item(eventArgs.Row, 1) > 31 Or grdList.Item(eventArgs.Row, 1) < 1 Then
                                MsgBox("日付が間違っています。ご確認ください。", , "入力エラー")
                                grdList.Item(eventArgs.Row, 1) = ""
                                .StartEditing()
                                GoTo Nothing1
                            End If
                        Case 4, 6, 9, 11
                            If grdList.Item(eventArgs.Row, 1) > 30 Or grdList.Item(eventArgs.Row, 1) < 1 Then
                                MsgBox("日付が間違っています。ご確認ください。", , "入力エラー")
                                grdList.Item(eventArgs.Row, 1) = ""
                                .StartEditing()
                                GoTo Nothing1
                            End If
                        Case 2
                            myYear = LblYear.Text

                            ' Only the year texts 20, 24 and so on up to 44 allow a 29th of
                            ' February; e.g. month 2 with year 24 accepts day 29, while year 25
                            ' rejects it and caps the day at 28.
                            Select Case myYear

                                Case 20, 24, 28, 32, 36, 40, 44
                                    If grdList.Item(eventArgs.Row, 1) > 29 Or grdList.Item(eventArgs.Row, 1) < 1 Then
                                        MsgBox("日付が間違っています。ご確認ください。", , "入力エラー")
                                        grdList.Item(eventArgs.Row, 1) = ""
                                        .StartEditing()
                                        GoTo Nothing1
                                    End If
                                Case Else

                                    If grdList.Item(eventArgs.Row, 1) > 28 Or grdList.Item(eventArgs.Row, 1) < 1 Then
                                        MsgBox("日付が間違っています。ご確認ください。", , "入力エラー")
                                        grdList.Item(eventArgs.Row, 1) = ""
                                        .StartEditing()
                                        GoTo Nothing1
                                    End If

                            End Select
                    End Select
Nothing1:

                End With
            Case 2
                With S_hyou2.DefInstance.grdList
                    If IsNothing(grdList.Item(eventArgs.Row, 2)) Then GoTo Nothing2

                    If Not IsNumeric(grdList.Item(eventArgs.Row, 2)) Then
                        MsgBox("購入数量の欄に文字が混在しています。ご確認ください。", , "入力エラー")
                        grdList.Item(eventArgs.Row, 2) = ""
                        .StartEditing()
                        GoTo Nothing2
                    End If

                    ' Comparing CDbl with CInt catches fractions, e.g. 3.5 differs from its CInt
                    ' value of 4.
                    If CDbl(grdList.Item(eventArgs.Row, 2)) <> CInt(grdList.Item(eventArgs.Row, 2)) Then
                        MsgBox("購入数量は整数で入力してください", , "入力エラー")
                        grdList.Item(eventArgs.Row, 2) = ""
                        .StartEditing()
                        GoTo Nothing2
                    End If

                    myStyleRed = .Styles.Item("Red")
                    myStyleBlack = .Styles.Item("Black")

                    ' The Red and Black styles are added under the same names on each edit and
                    ' applied to the current row's quantity cell; e.g. -5 shows in red and 5 in
                    ' black.
                    myStyleRed = .Styles.Add("Red")
                    myStyleRed.ForeColor = Color.Red

                    myStyleBlack = .Styles.Add("Black")
                    myStyleBlack.ForeColor = Color.Black

                    myGrSel = .GetCellRange(.Row, 2)

                    If grdList.Item(.Row, 2) < 0 Then
                        myGrSel.Style = myStyleRed
                    Else
                        myGrSel.Style = myStyleBlack
                    End If

                    'データの集計
                    suuryouKei = 0
                    ' Runs to the last row, the add-new row included, since empty cells are
                    ' skipped anyway.
                    For i = 1 To .Rows.Count - 1
                        If IsNothing(grdList.Item(i, 2)) Then
                            GoTo Nothing3
                        End If
                        suuryouKei = suuryouKei + grdList.Item(i, 2)
Nothing3:
                    Next i
                    LblKei.[Text] = VB6.Format(suuryouKei, "#,###,### ")

Nothing2:
                End With
        End Select
    End Sub

    ''' <summary>
    ''' In the date and quantity columns only digits, minus, Backspace and Enter reach the grid; any
    ''' other key is swallowed and the navigation below is skipped.
    ''' </summary>
    Private Sub grdList_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles grdList.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Select Case grdList.Col
            Case 1, 2
                If Not (Asc(eventArgs.KeyChar) = Keys.Back) And Not (Asc(eventArgs.KeyChar) = Keys.Enter) AndAlso InStr("-0123456789", eventArgs.KeyChar) = 0 Then
                    eventArgs.Handled = True
                    GoTo NoAction
                End If
        End Select

        Dim myRow, myCol As Short
        With grdList
            ' Enter moves from column 1 to column 2, and from column 2 to column 1 of the next
            ' row, clamped at the last row; e.g. in a 30-row grid, Enter in row 29 column 2 stays
            ' on row 29.
            If KeyAscii = Keys.Enter Then
                myRow = .Row
                myCol = .Col
                If .Col = 2 Then
                    .Row = Math.Min(myRow + 1, .Rows.Count - 1)
                    .Col = 1
                Else
                    .Col = myCol + 1
                End If
            End If
        End With
NoAction:
    End Sub

    ''' <summary>
    ''' Refills the purchaser combo for the chosen group and clears detail boxes 2 to 4;
    ''' Txtdetail(0) keeps the previous SEQ.
    ''' </summary>
    Private Sub CmbGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbGroup.SelectedIndexChanged
        Dim i As Short
        Dim strGroup As String = CmbGroup.SelectedItem
        Dim Rs As DAO.Recordset
        Dim SQL As String
        Dim qdGroup As DAO.QueryDef

        ' The blank entry lists every purchaser except the marker rows, ordered by SEQ_購入者, while
        ' Load orders the same list by フリガナ.
        If strGroup = "" Then
            SQL = ""
            SQL = SQL & "SELECT "
            SQL = SQL & "SEQ_購入者, 氏名, 所在地, "
            SQL = SQL & "電話番号, 所属農林漁協等組合名, フリガナ "
            SQL = SQL & "FROM t_購入者一覧 "
            SQL = SQL & "WHERE ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活') "
            SQL = SQL & "ORDER BY SEQ_購入者"
            SQL = SQL & ";"
            Rs = DB.OpenRecordset(SQL)
        Else
            SQL = ""
            ' The group name is bound as a query parameter instead of being joined into the SQL
            ' text, so a quote in a name does not break the statement.
            SQL = SQL & "PARAMETERS prmGroupName Text ( 255 ); "
            SQL = SQL & "SELECT t_購入者一覧.* "
            SQL = SQL & "FROM (t_グループ登録リスト "
            SQL = SQL & "INNER JOIN t_購入者一覧 ON "
            SQL = SQL & "t_グループ登録リスト.SEQ_購入者 = t_購入者一覧.SEQ_購入者) "
            SQL = SQL & "INNER JOIN t_グループ一覧 ON "
            SQL = SQL & "t_グループ登録リスト.グループ番号 = t_グループ一覧.グループ番号 "
            SQL = SQL & "WHERE (((t_グループ一覧.グループ名)=[prmGroupName]) and ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活')) "
            SQL = SQL & "ORDER BY t_購入者一覧.SEQ_購入者"
            SQL = SQL & ";"
            ' An empty name makes a temporary QueryDef that is not saved in the database.
            qdGroup = DB.CreateQueryDef("", SQL)
            qdGroup.Parameters("prmGroupName").Value = strGroup
            Rs = qdGroup.OpenRecordset()
        End If

        CmbKounyu.Items.Clear()
        While Rs.EOF = False
            ' Field 1 is the second column of either result: 氏名 in the first query and the second
            ' column of t_購入者一覧 in the group query.
            CmbKounyu.Items.Add(Rs.Fields(1).Value)
            Rs.MoveNext()
        End While
        Rs.Close()

        For i = 2 To 4
            Txtdetail(i).Clear()
        Next
    End Sub

    ''' <summary>
    ''' Replaces the grid's own sort with custom comparers so empty cells sort last, then shows the
    ''' sort glyph and renumbers SEQ.
    ''' </summary>
    Private Sub grdList_BeforeSort(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grdList.BeforeSort
        Dim i As Short

        ' Cancelling stops the built-in sort, leaving only the custom sort below.
        e.Cancel = True
        Select Case e.Col
            Case 1, 2
                grdList.Sort(New NullNumberComparer(grdList, e))
            Case Else
                grdList.Sort(New NullStringComparer(grdList, e))
        End Select
        grdList.ShowSortAt(e.Order, e.Col)

        'データの表示用に一時的にシーケンスをつけておく
        With grdList
            For i = 1 To .Rows.Count - 2
                grdList.Item(i, 0) = i
            Next
        End With
    End Sub

    ''' <summary>
    ''' Compares the sorted column as text and places empty cells after filled ones.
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
            Dim result As Integer
            Dim row1 As C1.Win.C1FlexGrid.Row = CType(x, C1.Win.C1FlexGrid.Row)
            Dim row2 As C1.Win.C1FlexGrid.Row = CType(y, C1.Win.C1FlexGrid.Row)
            Dim s1 As String = CStr(row1(_col))
            Dim s2 As String = CStr(row2(_col))

            ' VB string equality treats Nothing and empty text as equal, so two empty cells
            ' compare as 0 before the Nothing checks run.
            If s1 = s2 Then
                Return 0
            ElseIf s1 Is Nothing Then
                ' The Nothing results are not negated for descending order, so empty rows stay at
                ' the bottom in either direction.
                Return 1
            ElseIf s2 Is Nothing Then
                Return -1
            Else
                result = String.Compare(s1, s2)
                If (_order And C1.Win.C1FlexGrid.SortFlags.Descending) <> 0 Then
                    result = -result
                End If
                Return result
            End If
        End Function
    End Class

    ''' <summary>
    ''' Numeric comparer used for the date and quantity columns.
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
            Dim result As Integer
            Dim row1 As C1.Win.C1FlexGrid.Row = CType(x, C1.Win.C1FlexGrid.Row)
            Dim row2 As C1.Win.C1FlexGrid.Row = CType(y, C1.Win.C1FlexGrid.Row)
            Dim v1 As Single = CSng(row1(_col))
            Dim v2 As Single = CSng(row2(_col))
            Dim s1 As String = CStr(row1(_col))
            Dim s2 As String = CStr(row2(_col))

            ' Emptiness is tested on the string forms because the Single values of an empty cell
            ' are not Nothing.
            If s1 Is Nothing Then
                Return 1
            ElseIf s2 Is Nothing Then
                Return -1
            ElseIf v1 = v2 Then
                Return 0
            Else
                ' The sign of the difference gives the order; e.g. 5 and 3 give 2 when ascending
                ' and -2 when descending.
                result = CInt(v1 - v2)
                If (_order And C1.Win.C1FlexGrid.SortFlags.Descending) <> 0 Then
                    result = -result
                End If
                Return result
            End If
        End Function
    End Class
End Class
