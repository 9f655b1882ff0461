' Lets the user pick a purchaser, optionally narrowed to one group, then view and edit that
' purchaser's purchase lines (date and quantity) in grdList and write them to a detail table in
' the shared DAO database DB. Load fills both combo boxes and lays out the grid. Choosing a
' purchaser fills the Txtdetail boxes and loads grid rows from the table named by myTable2. The
' total in LblKei is recomputed after loading, editing and deleting. Saving validates the grid,
' creates the detail table when myTable2 is still empty, and then replaces that purchaser's rows.
' Most row loops stop at Rows.Count - 2, leaving out the grid's last row.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.StdFormat
Imports System

Friend Class S_Meisai2
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナでは定義されていない方法を使用しています。"
    ''' <summary>
    ''' Shared default instance of the form, read and replaced through DefInstance.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As S_Meisai2
    Private Shared m_InitializingDefInstance As Boolean

    ''' <summary>
    ''' Registers this object as the default instance only when none exists and either DefInstance
    ''' is building it or this form is the declaring type of the entry point. Any exception from
    ''' that reflection check is swallowed, so the form is still built.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        InitializeComponent()
    End Sub

    Public Overloads Shared Property DefInstance() As S_Meisai2
        Get
            ' A disposed form is replaced by a new one. The flag set around New makes the
            ' constructor store the new object as the default instance.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New S_Meisai2
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As S_Meisai2)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Rebuilds the detail boxes and grid for the purchaser named in CmbKounyu, and then totals the
    ''' quantities.
    ''' </summary>
    Private Sub CmbKounyu_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmbKounyu.SelectedIndexChanged

        Dim myrs As DAO.Recordset
        Dim myStrData As String
        Dim a As Short
        Dim mySum As Integer

        With grdList
            .AllowAddNew = False
            'グリッドの初期化
            For a = 1 To .Rows.Count - 1
                .RemoveItem(1)
            Next a
        End With

        '購入者情報の購入者氏名から選択されたものの購入者情報を取得し、ラベル表示
        myrs = DB.OpenRecordset("t_購入者一覧") '購入者一覧テーブルをオープン
        Do Until myrs.EOF '一覧の最後までループ
            ' Matches on the name field, not the SEQ. If two purchasers share a name, the later
            ' record's values overwrite the earlier ones.
            If CmbKounyu.Text = myrs.Fields(1).Value Then '選択された購入者と同じ場合
                Txtdetail(0).Text = myrs.Fields(0).Value '管理SEQにseqのデータを入れる
                For a = 2 To 4 '購入者情報をテキストボックスにセット
                    ' Fields 2 to 4 of t_購入者一覧 go into the boxes with the same index: address,
                    ' phone and union. A Null field shows as an empty box.
                    Txtdetail(a).Text = myrs.Fields(a).Value & "" '索引として配列2～4番目を充てる
                Next a
            End If '選択された購入者と同じ場合
            myrs.MoveNext()

        Loop
        myrs.Close()
        myrs = Nothing

        '購入リストグリッドに値を設定
        myrs = DB.OpenRecordset(myTable2)    '明細テーブル
        ' Rows are numbered from 1, and that number goes into column 0.
        a = 1   '開始行を1行目に
        Do Until myrs.EOF
            ' Field order follows the table built in CmdSave_Click: 0 is 日付, 2 is 氏名 and 5 is
            ' 購入数量. So each line becomes row number, date and quantity, separated by tabs.
            If CmbKounyu.Text = myrs.Fields(2).Value Then   '選択された購入者と同じ場合
                myStrData = CStr(a) & vbTab & _
                    myrs.Fields(0).Value & vbTab & _
                    myrs.Fields(5).Value & vbTab    '表示データ作成
                grdList.AddItem(myStrData)                 'グリッド格納
                a = a + 1   'カウントアップ
            End If
            myrs.MoveNext()
        Loop

        myrs.Close()
        myrs = Nothing

        '購入リストが再表示された場合
        With grdList
            mySum = 0   '数量の合計を与える変数
            ' This total includes the last row, unlike the loops in CmdSave_Click and
            ' grdList_AfterEdit.
            For a = 1 To .Rows.Count - 1
                If Not IsNothing(grdList.Item(a, 2)) Then
                    mySum = mySum + grdList.Item(a, 2)
                End If
            Next a
            LblKei.Text = CStr(mySum)
            ' Adding was switched off above while rows were removed and added. It is switched back
            ' on here.
            .AllowAddNew = True
        End With
    End Sub

    Private Sub CmbKounyu_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles CmbKounyu.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter is turned into a Tab, moving focus to the next control. Zeroing KeyAscii marks the
        ' key handled, so the combo box never receives it.
        If KeyAscii = Keys.Return Then
            SendKeys.Send("{TAB}")
            KeyAscii = 0
        End If
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected grid rows, then recomputes the total and the row numbers. Nothing
    ''' reaches the database until CmdSave is used.
    ''' </summary>
    Private Sub CmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdDelete.Click
        Dim a As Short
        Dim mySum As Integer

        If MsgBox("選択されたデータを削除してもよろしいですか？", MsgBoxStyle.YesNo, "データの削除") = MsgBoxResult.No Then Exit Sub

        '選択でグリッドを削除
        With grdList
            ' Row 0 is the header, so nothing is removed when it is the current row.
            If Not .Row = 0 Then
                ' Each removal shifts later rows up, so the top row of the range is removed once
                ' per row. With Row 3 and RowSel 5, row 3 is removed three times, taking the
                ' original rows 3, 4 and 5.
                For a = Math.Min(.Row, .RowSel) To Math.Max(.Row, .RowSel)
                    .RemoveItem(Math.Min(.Row, .RowSel))
                Next a
            End If
            mySum = 0   '数量の合計を与える変数
            For a = 1 To .Rows.Count - 1
                ' Cells that compare equal to 0 are left out of the total.
                If Not grdList.Item(a, 2) = 0 Then
                    mySum = mySum + grdList.Item(a, 2)
                End If
            Next a
            LblKei.Text = CStr(mySum)
        End With

        '列番号の再設定
        With grdList
            ' The last row is left unnumbered.
            For a = 1 To .Rows.Count - 2
                grdList.Item(a, 0) = a
            Next a
        End With
    End Sub

    Private Sub CmdInsert_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdInsert.Click

        Dim myRow As Short

        '空行を挿入
        With grdList
            ' The empty row goes just below the current row. When the header row is current, it
            ' becomes row 1.
            .AddItem("", .Row + 1)
        End With

        '列番号の再設定
        With grdList
            For myRow = 1 To .Rows.Count - 2    'グリッドの末尾まで
                grdList.Item(myRow, 0) = myRow   '現在の配列を上書きする
            Next myRow
        End With
    End Sub

    ''' <summary>
    ''' Closes the form without saving, after the user confirms that unsaved changes may be lost.
    ''' </summary>
    Private Sub CmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click
        If MsgBox("保存はされましたか？" & vbLf & _
                   "新たに入力されたデータ、または修正されたデータがあった場合、" & vbLf & _
                   "保存ボタンをクリックしないと保存されません。" & vbLf & _
                   "総括表入力画面に戻る場合は「はい」をクリックしてください。", MsgBoxStyle.YesNo, _
                   "一括入力終了の確認") = MsgBoxResult.No Then Exit Sub
        Me.Close()
    End Sub

    ''' <summary>
    ''' Validates the grid, then replaces every row of the detail table that carries this
    ''' purchaser's SEQ with the non-empty grid rows.
    ''' </summary>
    Private Sub CmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdSave.Click

        '変数定義
        Dim myList As Short

        ' With no purchaser chosen (none yet, or the group changed) there is nothing to save.
        If CmbKounyu.Text = "" Then Exit Sub
        If MsgBox("データを保存しますか", MsgBoxStyle.YesNo, "入力データの保存の確認") = MsgBoxResult.No Then Exit Sub

        '意味のない空行のチェック---------------------------------
        With grdList
            ' A row with neither a date nor a quantity is skipped. A row with only one of them
            ' stops the save with the cursor on that row's date cell.
            For myList = 1 To .Rows.Count - 2 '行単位の総数分繰り返し
                '日付も数量もない行は空行とみなす
                If IsNothing(grdList.Item(myList, 1)) = True And IsNothing(grdList.Item(myList, 2)) = True Then
                    '条件が満たされた場合、継続する
                Else
                    If IsNothing(grdList.Item(myList, 1)) = True Then '日付がない
                        .Select(myList, 1)   'フォーカスをグリッドのその場所へ
                        MsgBox("日付が未入力です。" & vbLf & "必ず入力をしてください。", MsgBoxStyle.OKOnly, "未入力データの確認")
                        .StartEditing()      '編集モード
                        Exit Sub
                    End If
                    '※日付の入っている所で行が確定している場合

                    If IsNothing(grdList.Item(myList, 2)) = True Or grdList.Item(myList, 2) = 0 Then
                        .Select(myList, 1)   'フォーカスをグリッドのその場所へ
                        MsgBox("購入数量が未入力です。" & vbLf & "必ず入力をしてください。", MsgBoxStyle.OKOnly, "未入力データの確認")
                        .StartEditing()      '編集モード
                        Exit Sub
                    End If
                End If

                '数量が文字を含む場合エラー表示
                If IsNothing(grdList.Item(myList, 2)) = False And IsNumeric(grdList.Item(myList, 2)) = False Then
                    ' Text that is not numeric is rejected before the integer check below, which
                    ' would fail to convert it.
                    MsgBox("購入数量の欄に文字が混在しています。ご確認ください。", MsgBoxStyle.OKOnly, "入力エラー")
                    .StartEditing()   '編集モード
                    Exit Sub
                End If
                '数量が小数点を含む場合エラー表示
                If Not grdList.Item(myList, 2) = CInt(grdList.Item(myList, 2)) Then
                    MsgBox("購入数量は整数で入力してください。", MsgBoxStyle.OKOnly, "購入数量エラー")
                    .StartEditing()   '編集モード
                    Exit Sub
                End If
            Next myList
        End With

        ' The first save in a session with no detail table creates one. The name is built from a
        ' counter that is bumped first. For example, year 5, month 4 and counter 0 become
        ' ts_0504_<myTouroku>_001.
        If myTable2 = "" Then
            myMeisai = myMeisai + 1
            myTable2 = "ts_" & VB6.Format(myYear, "00") & _
              VB6.Format(myMonth, "00") & "_" & myTouroku & _
              "_" & VB6.Format(myMeisai, "000")
            Dim myTableDef As DAO.TableDef
            myTableDef = DB.CreateTableDef(myTable2)
            With myTableDef
                .Fields.Append(.CreateField("日付", DAO.DataTypeEnum.dbText, 255))
                .Fields.Append(.CreateField("SEQ_購入者", DAO.DataTypeEnum.dbInteger))
                .Fields.Append(.CreateField("氏名", DAO.DataTypeEnum.dbText, 255))
                .Fields.Append(.CreateField("所在地", DAO.DataTypeEnum.dbText, 255))
                .Fields.Append(.CreateField("電話番号", DAO.DataTypeEnum.dbText, 20))
                .Fields.Append(.CreateField("購入数量", DAO.DataTypeEnum.dbLong))
            End With
            ' Appending the definition creates the table in DB. The field order set here is the
            ' order CmbKounyu_SelectedIndexChanged reads by index.
            DB.TableDefs.Append(myTableDef)
        End If

        Dim myrs As DAO.Recordset
        myrs = DB.OpenRecordset(myTable2)
        ' Old rows are matched by the SEQ in Txtdetail(0). Loading matches on the name field
        ' instead.
        Do Until myrs.EOF   '明細テーブルの行数分ループ
            If myrs.Fields(1).Value = Txtdetail(0).Text Then '選択された購入者と同じ場合
                myrs.Delete() '現在表示されている購入者の同じものを削除
            End If
            myrs.MoveNext()
        Loop

        '次にグリッドの行数分ループ
        '空行とみなされない場合の処理
        With grdList
            For myList = 1 To .Rows.Count - 2
                If IsNothing(grdList.Item(myList, 1)) = True And IsNothing(grdList.Item(myList, 2)) = True Then
                Else      'データの入った行であれば
                    ' The recordset is still open after the delete pass, so new rows are added
                    ' through the same object.
                    myrs.AddNew()
                    myrs.Fields("日付").Value = grdList.Item(myList, 1)
                    myrs.Fields("購入数量").Value = grdList.Item(myList, 2)
                    myrs.Fields("SEQ_購入者").Value = Txtdetail(0).Text
                    myrs.Fields("氏名").Value = CmbKounyu.Text
                    myrs.Fields("所在地").Value = Txtdetail(2).Text
                    myrs.Fields("電話番号").Value = Txtdetail(3).Text
                    ' Address and phone come from Txtdetail(2) and Txtdetail(3). The union name in
                    ' Txtdetail(4) is not stored.
                    myrs.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
                End If
            Next myList
        End With
        myrs.Close() '閉じてインスタンスを破棄
        myrs = Nothing
        MsgBox("データを保存しました。", , "データの保存の確認")
    End Sub

    ''' <summary>
    ''' Fills the purchaser and group lists and lays out the three-column grid: SEQ, date and
    ''' quantity.
    ''' </summary>
    Private Sub S_Meisai2_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim myTable As DAO.Recordset   '変数宣言
        Dim myList As Short
        Dim mysql As String

        mysql = ""

        'SQL文の決定 for S_総括表
        mysql = mysql & "SELECT "
        mysql = mysql & "t_購入者一覧.SEQ_購入者, t_購入者一覧.氏名, t_購入者一覧.所在地, "
        mysql = mysql & "t_購入者一覧.電話番号, t_購入者一覧.所属農林漁協等組合名, t_購入者一覧.フリガナ "
        mysql = mysql & "FROM t_購入者一覧 "
        ' Purchasers whose フリガナ holds this marker text are left out of the list.
        mysql = mysql & "WHERE ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活') "
        mysql = mysql & "ORDER BY t_購入者一覧.フリガナ"
        mysql = mysql & ";"

        '一覧を取得して、フィールドの値を購入者コンボボックスに渡しリストアップ
        '購入者一覧テーブルをオープン
        myTable = DB.OpenRecordset(mysql)
        Do Until myTable.EOF
            CmbKounyu.Items.Add(myTable.Fields(1).Value) 'コンボボックスに追加
            myTable.MoveNext() '(次のレコードを取得) 
        Loop
        myTable.Close()
        'グループリストを取得し、フィールドの値をコンボボックスに追加
        myTable = DB.OpenRecordset("t_グループ一覧") 'グループ一覧テーブルをオープン
        ' The blank first entry lets the user clear the group filter.
        ' CmbGroup_SelectedIndexChanged treats it as all purchasers.
        CmbGroup.Items.Add("")
        Do Until myTable.EOF '一覧の最後まで
            CmbGroup.Items.Add(myTable.Fields(1).Value) 'コンボボックスに追加
            myTable.MoveNext() '(次のレコードを取得) 
        Loop
        myTable.Close()

        'グリッド設定
        With grdList
            ' One column and the single header row are fixed, leaving columns 1 and 2 for input.
            .Cols.Count = 3
            .Rows.Count = 1

            .Cols.Fixed = 1

            .AutoResize = True
            .AutoSearch = Global.C1.Win.C1FlexGrid.AutoSearchEnum.None

            .AllowSorting = Global.C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn

            .ExtendLastCol = True

            'ヘッダー中央寄せ
            Dim c1 As Short
            For c1 = 0 To .Cols.Count - 1
                .Cols(c1).TextAlignFixed = Global.C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            Next
            '列のプロパティーを設定します
            .Cols(1).DataType = GetType(System.DateTime)
            ' Column 1 holds dates shown as month/day. Column 2 holds integer quantities.
            .Cols(1).Format = "MM/dd"
            .Cols(2).DataType = GetType(Integer)  '数字は右寄せ

            .FocusRect = Global.C1.Win.C1FlexGrid.FocusRectEnum.Heavy
            ' Drawing is paused while headers, sizes and the row count are set, and it resumes
            ' below.
            .Redraw = False
            .ScrollOptions = 12

            'そこに行列のタイトルをそれぞれ表示
            grdList.Item(0, 0) = "SEQ"
            grdList.Item(0, 1) = "日付"
            grdList.Item(0, 2) = "購入数量（㍑）"

            '各列の値がセットできるように設定
            .AllowEditing = True
            '固定行
            .Rows.Fixed = 1
            ' 自動リサイズ
            For myList = 0 To 2
                Me.grdList.AutoSizeCol(myList)
            Next
            '必要数行を選択可能に設定
            .Rows.Count = 30
            ' The grid starts with 30 rows, header included, and more can be added.
            .Redraw = True
            .AllowAddNew = True
        End With

        LblKei.Text = ""
    End Sub

    ''' <summary>
    ''' After each cell edit, the row number in column 0 is restored. For quantity edits, the value
    ''' is checked, coloured and added into the total.
    ''' </summary>
    Private Sub grdList_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdList.AfterEdit
        '編集後
        '列番号がぶれない様にする
        If IsNothing(grdList.Item(eventArgs.Row, 0)) Then
            ' An empty or wrong number in column 0 is replaced by the row's index, so numbering
            ' stays in step after inserts and deletes.
            grdList.Item(eventArgs.Row, 0) = eventArgs.Row
        ElseIf Not CDbl(grdList.Item(eventArgs.Row, 0)) = eventArgs.Row Then
            grdList.Item(eventArgs.Row, 0) = eventArgs.Row
        End If
        Dim a As Short

        '日付
        If eventArgs.Col = 1 Then
        End If

        '数量
        If eventArgs.Col = 2 Then
            '数量が文字を含む場合エラー表示
            With grdList
                If IsNothing(grdList.Item(eventArgs.Row, 2)) = False Then
                    ' A rejected value clears the cell and reopens the editor. The handler returns
                    ' before the total is recomputed.
                    If IsNumeric(grdList.Item(eventArgs.Row, 2)) = False Then
                        MsgBox("購入数量の欄に文字が混在しています。ご確認ください。", MsgBoxStyle.OKOnly, "入力エラー")
                        grdList.Item(eventArgs.Row, 2) = ""
                        .StartEditing()   '編集モード
                        Exit Sub '一端戻す
                    End If
                    ' The value is compared with its Integer conversion, as in CmdSave_Click. For
                    ' example, 3.7 becomes 4 under CInt and is rejected.
                    If Not CDbl(grdList.Item(eventArgs.Row, 2)) = CInt(grdList.Item(eventArgs.Row, 2)) Then
                        MsgBox("購入数量は整数で入力してください", MsgBoxStyle.OKOnly, "入力エラー")
                        grdList.Item(eventArgs.Row, 2) = ""
                        .StartEditing()   '編集モード
                        Exit Sub '一端戻す
                    End If
                    '3.色字
                    Dim vsRed As C1.Win.C1FlexGrid.CellStyle
                    Dim vsBlack As C1.Win.C1FlexGrid.CellStyle
                    vsRed = .Styles("Red")
                    vsBlack = .Styles("Black")
                    ' The Red and Black styles are added again on each quantity edit, with only
                    ' their font colour set.
                    vsRed = .Styles.Add("Red")        'add a new style
                    vsRed.ForeColor = Color.Red    'red font
                    vsBlack = .Styles.Add("Black")        'add a new style
                    vsBlack.ForeColor = Color.Black    'black font
                    Dim r As C1.Win.C1FlexGrid.CellRange
                    ' The colour goes on the grid's current row, which is read through .Row rather
                    ' than the edited row in eventArgs.
                    r = .GetCellRange(.Row, 2)

                    ' Negative quantities, which the grid's key filter allows through the minus
                    ' sign, are shown in red. All other quantities are shown in black.
                    If grdList.Item(.Row, 2) < 0 Then
                        r.Style = vsRed
                    Else
                        r.Style = vsBlack
                    End If

                    '集計して数量の所に
                    Dim mySum As Integer
                    mySum = 0   '数量の合計を与える変数
                    ' The total runs to Rows.Count - 2 and leaves out the last row.
                    For a = 1 To .Rows.Count - 2
                        If Not IsNothing(grdList.Item(a, 2)) Then
                            mySum = mySum + grdList.Item(a, 2)
                        End If
                    Next a
                    LblKei.Text = CStr(mySum)
                End If
            End With
        End If

        '行列データを選択されるごとに、行が更新された時点で自動リサイズする　　ここ大事
        'これは先に下に持ってくるとまた逆になる
        For a = 0 To 2
            ' Columns are resized after each edit so that new values fit.
            Me.grdList.AutoSizeCol(a)
        Next
    End Sub

    ''' <summary>
    ''' Limits typing in the date and quantity columns, and moves between cells on Enter.
    ''' </summary>
    Private Sub grdList_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles grdList.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim lrow As Short
        Dim lcol As Short
        Select Case grdList.Col
            Case 1 To 2
                ' Backspace and Enter always pass. In columns 1 and 2, every other key except the
                ' minus sign and the digits is dropped by marking it handled.
                If Not (Asc(eventArgs.KeyChar) = Keys.Back) And Not (Asc(eventArgs.KeyChar) = Keys.Return) Then
                    If InStr("-0123456789", eventArgs.KeyChar) = 0 Then
                        eventArgs.Handled = True
                        Exit Sub
                    End If
                End If
        End Select
        With grdList
            ' The designer sets KeyActionEnter to None, so Enter is handled here. It moves one
            ' cell right, and from the quantity column it wraps to the date of the next row (of
            ' the same row when it is the last).
            If (KeyAscii = Keys.Return) Then
                lrow = .Row
                lcol = .Col
                If .Col = 2 Then
                    ' From the quantity column, the cursor goes to the date of the next row,
                    ' clamped to the last row. With 30 rows and the cursor on row 29, it stays on
                    ' row 29.
                    .Row = Math.Min(lrow + 1, .Rows.Count - 1)
                    .Col = 1
                Else
                    .Col = lcol + 1
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Refills the purchaser list with the members of the chosen group, ordered by SEQ, or with the
    ''' whole purchaser table when the blank entry is chosen.
    ''' </summary>
    Private Sub CmbGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbGroup.SelectedIndexChanged
        Dim myrs As DAO.Recordset
        Dim s As String
        Dim i As Short
        Dim mysql As String

        s = CmbGroup.SelectedItem

        '検索されたグループをもとに購入者一覧をフィルターする
        If s = "" Then
            ' This branch opens the table itself, so rows carrying the deleted-data marker are
            ' listed here, unlike at Load.
            myrs = DB.OpenRecordset("t_購入者一覧")
        Else
            'SQL文の決定 for S_総括表
            mysql = ""

            mysql = mysql & "SELECT t_購入者一覧.* "
            mysql = mysql & "FROM (t_グループ登録リスト "
            mysql = mysql & "INNER JOIN t_購入者一覧 ON "
            mysql = mysql & "t_グループ登録リスト.SEQ_購入者 = t_購入者一覧.SEQ_購入者) "
            mysql = mysql & "INNER JOIN t_グループ一覧 ON "
            mysql = mysql & "t_グループ登録リスト.グループ番号 = t_グループ一覧.グループ番号 "
            ' Single quotes in the group name are doubled, so the name stays one SQL string
            ' literal.
            mysql = mysql & "WHERE (((t_グループ一覧.グループ名)='" & Replace(s, "'", "''") & "') "
            mysql = mysql & "and ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活')) "
            mysql = mysql & "ORDER BY t_購入者一覧.SEQ_購入者"
            mysql = mysql & ";"

            myrs = DB.OpenRecordset(mysql)
        End If
        CmbKounyu.Items.Clear()
        Do Until myrs.EOF()
            CmbKounyu.Items.Add(myrs.Fields(1).Value)
            myrs.MoveNext()
        Loop
        myrs.Close()

        ' The address, phone and union boxes are cleared because the old selection no longer
        ' applies. Txtdetail(0) keeps its value.
        For i = 2 To 4
            Txtdetail(i).Clear()
        Next i

    End Sub
End Class
