''' <summary>
''' Maintains the group table t_グループ一覧 through a ListView that shows each group's number and name,
''' and hands the result back to the form that opened it. Load fills the list from the table.
''' Register, rename and delete each check their input, change the table through DB, then rebuild
''' the whole list from a recordset so the ListView mirrors the table. Rows are matched to records
''' by the group number in each item's Text; the name is in SubItems(1). The back button copies the
''' list into the opener's ListView, keeps its check marks, and closes, so Opener must hold a
''' k_group1 before that button is pressed.
''' </summary>
Public Class K_group0
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set by the caller before the form is shown. btn_back_Click casts it with CType to k_group1,
    ''' which throws InvalidCastException for any other form type.
    ''' </summary>
    Public Opener As System.Windows.Forms.Form

    '並び変え用に追加
    Private intPrevSortColumn As Integer = -1

    ''' <summary>
    ''' Orders two ListViewItems by the text of one subitem, read as the DataTypeEnum value chosen,
    ''' then keeps, negates or cancels that result according to the stored SortOrder.
    ''' ListView1_ColumnClick builds a new one on every click.
    ''' </summary>
    Private Class SortComparer
        Implements IComparer

        Enum DataTypeEnum
            [String]                'アルファベット順（再並び替え：○）
            [Number]                '数値順（再並び替え：○）
            [Date]                  '時系列順（再並び替え：○）
            [StringIncludedNumber]  '何項目もある場合の、項目名（再並び替え：×）
        End Enum

        Private m_ColumnIndex As Integer                        '並び替えするカラムインデックス
        Private m_DataType As DataTypeEnum                      '並び替えするデータタイプ
        Private m_SortOrder As SortOrder                        '並び順

        '/*****************************************************************/
        '/* コンストラクタ                                                */
        '/*****************************************************************/
        Public Sub New(ByVal ColumnIndex As Integer, ByVal DataType As DataTypeEnum, Optional ByVal SortOrder As SortOrder = SortOrder.Ascending)
            ' ColumnIndex must be lower than every compared item's subitem count, or SubItems
            ' throws ArgumentOutOfRangeException inside Compare.
            m_ColumnIndex = ColumnIndex
            m_DataType = DataType
            m_SortOrder = SortOrder

        End Sub

        '/*****************************************************************/
        '/* Compareメソッド                                               */
        '/*****************************************************************/
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            '
            Dim strItemX As String = CType(x, ListViewItem).SubItems(m_ColumnIndex).Text
            Dim strItemY As String = CType(y, ListViewItem).SubItems(m_ColumnIndex).Text
            Dim intResult As Integer
            Select Case m_DataType
                Case DataTypeEnum.[String] 'アルファベット順並び替え
                    intResult = String.Compare(strItemX, strItemY)

                ' Text that IsNumeric rejects counts as 0, so "abc" ties with "0" and sorts after
                ' "-5". Parsing as Decimal makes "10" rank above "9", while String order would put
                ' "10" first.
                Case DataTypeEnum.[Number] '数値順並び替え
                    Dim dblItemX As Decimal
                    If IsNumeric(strItemX) Then
                        dblItemX = CDec(strItemX)
                    Else
                        dblItemX = 0
                    End If
                    Dim dblItemY As Decimal
                    If IsNumeric(strItemY) Then
                        dblItemY = CDec(strItemY)
                    Else
                        dblItemY = 0
                    End If
                    intResult = Decimal.Compare(dblItemX, dblItemY)

                ' Text that IsDate rejects is given the OLE Automation base date from
                ' FromOADate(0), so all such cells tie with each other.
                Case DataTypeEnum.[Date] '時系列順並び替え
                    Dim dtItemX As Date
                    If IsDate(strItemX) Then
                        dtItemX = CDate(strItemX)
                    Else
                        dtItemX = Date.FromOADate(0)
                    End If
                    Dim dtItemY As Date
                    If IsDate(strItemY) Then
                        dtItemY = CDate(strItemY)
                    Else
                        dtItemY = Date.FromOADate(0)
                    End If
                    intResult = Date.Compare(dtItemX, dtItemY)

                ' Fixed fragments are removed from both texts and what is left is read as an
                ' integer. For example, "第3行" loses 第 and 行, leaves "3" and compares as 3. Text
                ' that is still not numeric counts as 0.
                Case DataTypeEnum.StringIncludedNumber '中に数字が含まれる文字列の場合
                    Dim intItem1 As Integer
                    Dim intItem2 As Integer
                    strItemX = Replace(strItemX, "これは", "")
                    strItemX = Replace(strItemX, "目のアイテム", "")
                    strItemX = Replace(strItemX, "番", "")
                    strItemX = Replace(strItemX, "行", "")
                    strItemX = Replace(strItemX, "第", "")
                    strItemX = Replace(strItemX, "つ", "")

                    strItemY = Replace(strItemY, "これは", "")
                    strItemY = Replace(strItemY, "目のアイテム", "")
                    strItemY = Replace(strItemY, "番", "")
                    strItemY = Replace(strItemY, "行", "")
                    strItemY = Replace(strItemY, "第", "")
                    strItemY = Replace(strItemY, "つ", "")

                    If IsNumeric(Replace(strItemX, "番目のアイテム", "")) Then
                        intItem1 = CInt(Replace(strItemX, "番目のアイテム", ""))
                    Else
                        intItem1 = 0
                    End If
                    If IsNumeric(Replace(strItemY, "番目のアイテム", "")) Then
                        intItem2 = CInt(Replace(strItemY, "番目のアイテム", ""))
                    Else
                        intItem2 = 0
                    End If

                    Select Case intItem1
                        Case Is < intItem2
                            intResult = -1
                        Case Is > intItem2
                            intResult = +1
                        Case Else
                            intResult = 0
                    End Select
            End Select

            ' Descending negates the result, so 3 against 5 gives -1 ascending and 1 descending.
            ' SortOrder.None makes every pair equal.
            If m_SortOrder = Windows.Forms.SortOrder.Ascending Then '昇順
                Return (intResult)
            ElseIf m_SortOrder = Windows.Forms.SortOrder.Descending Then '降順
                Return (intResult * (-1))
            Else
                Return 0
            End If
        End Function

    End Class


#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'Windows フォーム デザイナでのフォームのサポートに必要
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Each record adds one item with the group number as Text and the name as its first subitem.
    ''' shtCNT addresses the item just added, which relies on the list starting empty and on items
    ''' being appended in order. No ORDER BY is given, so rows appear in recordset order.
    ''' </summary>
    Private Sub K_group0_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim rs As DAO.Recordset                         'Recordsetオブジェクトを格納
        Dim shtCNT As Short
        Dim strSQL As String


        'SQLセット
        strSQL = ""
        strSQL = strSQL & "SELECT t_グループ一覧.* " & _
                          "FROM t_グループ一覧;"

        'SQL発行
        rs = DB.OpenRecordset(strSQL)

        shtCNT = 0

        While rs.EOF <> True
            Me.ListView1.Items.Add(rs.Fields("グループ番号").Value)
            Me.ListView1.Items(shtCNT).SubItems.Add(rs.Fields("グループ名").Value)
            shtCNT = shtCNT + 1
            rs.MoveNext()
        End While

        rs.Close()
        rs = Nothing

    End Sub


    Private Sub btn_back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_back.Click

        Dim frmClass As k_group1

        Dim shtLCount As Short      'ループカウンタ
        Dim shtLCount2 As Short     'ループカウンタ
        Dim shtGroupMax As Short    'グループ数
        Dim shtGroupMax2 As Short   'グループ数
        Dim shtSelectedCount As Short 'チェックのされているindex
        Dim shtNowCount As Short    'グループ数
        ' Holds the group numbers (parsed from Text with CShort), not positions, of the opener's
        ' checked rows, in indices 0 to 100.
        Dim shtSelectedGroups(100) As Short         'index

        ' 呼び出し元のフォームを取得する
        frmClass = CType(Opener, k_group1)

        'グループ数の取得
        shtGroupMax = CShort(Me.ListView1.Items.Count)
        ' Both counts are taken before the opener's list is cleared.
        shtGroupMax2 = CShort(frmClass.ListView1.Items.Count)


        'チェックが入っている場合、配列にindex番号を格納
        shtSelectedCount = 0
        ' The checked numbers have to be gathered before Clear, because clearing the opener's list
        ' discards its check state.
        For shtLCount = 0 To shtGroupMax2 - 1
            If frmClass.ListView1.Items(shtLCount).Checked = True Then
                shtSelectedGroups(shtSelectedCount) = CShort(frmClass.ListView1.Items(shtLCount).Text)                                       'index番号
                shtSelectedCount = shtSelectedCount + 1
            End If
        Next shtLCount

        'ListView1クリア
        frmClass.ListView1.Items.Clear()


        'ListView1へ表示
        shtNowCount = 0
        ' shtLCount and shtNowCount advance together, so indexing the opener's list by shtLCount
        ' reaches the row just added.
        For shtLCount = 0 To shtGroupMax - 1
            frmClass.ListView1.Items.Add(Me.ListView1.Items(shtLCount).Text)
            frmClass.ListView1.Items(shtNowCount).SubItems.Add(Me.ListView1.Items(shtLCount).SubItems(1).Text)

            If (shtSelectedCount <> 0) Then
                For shtLCount2 = 0 To shtSelectedCount - 1
                    ' Matching is by group number, so a previously checked group stays checked
                    ' even if its position or name changed here. Groups deleted here are not added
                    ' back.
                    If shtSelectedGroups(shtLCount2) = CDbl(frmClass.ListView1.Items(shtLCount).Text) Then
                        'チェックされている場合
                        frmClass.ListView1.Items(shtLCount).Checked = True
                    End If
                Next shtLCount2
            End If

            shtNowCount = shtNowCount + 1
        Next shtLCount

        ' Closing happens only after the opener's list has been fully rebuilt.
        Me.Close()

    End Sub

    '登録ボタン
    Private Sub btn_touroku_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_touroku.Click

        ' Rejects names that are empty after trimming and asks for confirmation. It then refuses a
        ' name already present, appends the record and rebuilds the list from the same recordset.
        Dim rs As DAO.Recordset                         'Recordsetオブジェクトを格納
        Dim shtCNT As Short             'グループ数

        '空白チェック
        If Len(Me.tbox_touroku.Text.Trim()) = 0 Then
            MsgBox("空白のみでグループ名は作成できません。", MsgBoxStyle.OKOnly, "グループ名エラー")
            Me.tbox_touroku.Text = ""
            Exit Sub
        End If

        '開始前の確認確認ダイアログ
        If MsgBox("新規登録を開始します。" & vbCr & "よろしいですか？", MsgBoxStyle.YesNo, "グループの新規登録") = MsgBoxResult.No Then
            MsgBox("処理を中止します")
            Exit Sub
        End If

        'SQL発行
        rs = DB.OpenRecordset("SELECT * FROM t_グループ一覧 ORDER BY グループ番号")

        Do Until rs.EOF = True

            ' The comparison uses the untrimmed text with exact equality, so a name that differs
            ' only by leading or trailing spaces counts as new and is stored with those spaces.
            If rs.Fields("グループ名").Value = Me.tbox_touroku.Text Then
                '登録しようとしているグループ名が既に存在している場合
                MsgBox("このグループ名は、既に登録されています。")
                rs.Close()
                rs = Nothing

                Exit Sub

            End If

            rs.MoveNext()

        Loop

        ' グループ番号 is not assigned here; the new row shows whatever number the table gives the
        ' record on Update once the list is rebuilt.
        rs.AddNew()
        '登録 旧グループ番号には、現在の「t_グループ一覧」にはないグループ番号を指定(コード中では"0"として使用)
        rs.Fields("グループ名").Value = Me.tbox_touroku.Text
        rs.Fields("旧グループ番号").Value = 0
        rs.Update()

        '登録後処理
        rs.MoveFirst()
        ' The list is rebuilt from the same recordset after MoveFirst, not by appending one item,
        ' so it shows the table as that recordset now sees it.
        Me.ListView1.Items.Clear()
        shtCNT = 0

        Do While rs.EOF <> True
            Me.ListView1.Items.Add(rs.Fields("グループ番号").Value)
            Me.ListView1.Items(shtCNT).SubItems.Add(rs.Fields("グループ名").Value)

            shtCNT = shtCNT + 1 'データ数カウント

            rs.MoveNext()
        Loop

        rs.Close()
        rs = Nothing

        Me.tbox_touroku.Text = ""

        MsgBox("グループの登録が完了しました。")

    End Sub

    Private Sub btn_rename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_rename.Click

        ' Renames exactly one checked group. It validates the new name, rejects duplicates, edits
        ' the record selected by the group number, then reloads the list.
        Dim rs As DAO.Recordset                         'Recordsetオブジェクトを格納
        Dim shtCNT As Short
        Dim strTemp As String
        Dim lngNum As Long

        '空白チェック
        If Len(Me.tbox_rename.Text.Trim()) = 0 Then
            MsgBox("空白のみでグループ名は作成できません。", MsgBoxStyle.OKOnly, "グループ名エラー")
            Me.tbox_rename.Text = ""
            Exit Sub
        End If

        If MsgBox("グループ名の変更を開始します。" & vbCr & "よろしいですか？", MsgBoxStyle.YesNo, "グループ名の変更") = MsgBoxResult.No Then
            MsgBox("処理を中止します")
            Exit Sub
        End If

        '複数にチェックされているかどうか
        Dim lngCheckCount As Long
        lngCheckCount = 0
        For shtCNT = 0 To Me.ListView1.Items.Count - 1
            If Me.ListView1.Items(shtCNT).Checked = True Then
                lngCheckCount = lngCheckCount + 1
            End If
        Next shtCNT
        ' Exactly one checked row is required, because only one new name is supplied.
        If lngCheckCount > 1 Then
            MsgBox("チェックが複数のグループにされています。" & vbCr & "名前の変更は、１つずつ行なってください。")
            Exit Sub
        ElseIf lngCheckCount = 0 Then
            MsgBox("変更するグループがチェックされていません。" & vbCr & "処理を終了します。")
            Exit Sub
        End If

        rs = DB.OpenRecordset("SELECT * FROM t_グループ一覧 ORDER BY グループ番号")

        Do While rs.EOF <> True

            ' The duplicate scan also covers the checked group itself, so renaming a group to its
            ' current name is refused as already registered.
            If rs.Fields("グループ名").Value = Me.tbox_rename.Text Then
                '登録しようとしているグループ名が既に存在している場合
                MsgBox("このグループ名は、既に登録されています。")
                rs.Close()
                rs = Nothing

                Exit Sub

            End If
            rs.MoveNext()
        Loop

        rs.Close()
        rs = Nothing

        lngCheckCount = 0
        For shtCNT = 0 To Me.ListView1.Items.Count - 1
            '名前を変更するグループがチェックされているので、情報を取得
            If Me.ListView1.Items(shtCNT).Checked = True Then
                ' Given the count above, the first checked row is the only one. Its Text supplies
                ' the group number that the WHERE clause selects on.
                lngNum = CLng(Me.ListView1.Items(shtCNT).Text)
                strTemp = Me.tbox_rename.Text
                Exit For
            End If
        Next shtCNT

        'クエリの作成
        rs = DB.OpenRecordset("SELECT t_グループ一覧.* FROM(t_グループ一覧) WHERE (((t_グループ一覧.グループ番号)=" & CStr(lngNum) & "));")

        ' Edit changes the current record, which is the first one returned for that number. The
        ' number must still exist in the table, or Edit fails on an empty recordset.
        rs.Edit()
        rs.Fields("グループ名").Value = strTemp

        rs.Update()
        rs.Close()
        rs = Nothing

        '登録後処理
        rs = DB.OpenRecordset("SELECT * FROM t_グループ一覧 ORDER BY グループ番号")
        Me.ListView1.Items.Clear()
        shtCNT = 0

        Do While rs.EOF <> True
            Me.ListView1.Items.Add(rs.Fields("グループ番号").Value)
            Me.ListView1.Items(shtCNT).SubItems.Add(rs.Fields("グループ名").Value)

            shtCNT = shtCNT + 1

            rs.MoveNext()
        Loop

        rs.Close()
        rs = Nothing

        MsgBox("グループ名の変更が完了しました。")
        Me.tbox_rename.Text = ""

    End Sub
    '削除ボタンクリック
    Private Sub btn_delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_delete.Click

        ' Walks every record and looks for the list row with the same group number. If that row is
        ' checked, it deletes the record and every t_グループ登録リスト row with that number; unchecked
        ' groups and groups not in the list are kept.
        Dim rs As DAO.Recordset                         'Recordsetオブジェクトを格納
        Dim shtLCnt As Short
        Dim shtLCnt2 As Short


        If MsgBox("削除を開始します。" & vbCr & "よろしいですか？", MsgBoxStyle.YesNo, "グループの削除") = MsgBoxResult.No Then
            MsgBox("処理を中止します")
            Exit Sub
        End If

        'SQL発行
        rs = DB.OpenRecordset("SELECT * FROM t_グループ一覧 ORDER BY グループ番号")

        Do Until rs.EOF = True

            For shtLCnt2 = 0 To Me.ListView1.Items.Count - 1
                ' The field value is compared with the item's Text string, so the match depends on
                ' the number and its displayed text converting equal.
                If rs.Fields("グループ番号").Value = Me.ListView1.Items(shtLCnt2).Text Then
                    If Me.ListView1.Items(shtLCnt2).Checked = True Then

                        rs.Delete()

                        DB.Execute("DELETE t_グループ登録リスト.* FROM(t_グループ登録リスト) WHERE (((t_グループ登録リスト.グループ番号)=" & CStr(CLng(Me.ListView1.Items(shtLCnt2).Text)) & "));")

                    End If

                    ' Leaves the inner loop at the first row whose number matches, checked or not.
                    Exit For

                End If

            Next shtLCnt2

            rs.MoveNext()

        Loop

        '削除後処理
        If rs.RecordCount <> 0 Then rs.MoveFirst()
        ' MoveFirst is skipped when RecordCount is 0, since DAO raises an error moving on an empty
        ' recordset. The list is then rebuilt by walking the same recordset.
        Me.ListView1.Items.Clear()
        shtLCnt = 0

        Do While rs.EOF <> True

            Me.ListView1.Items.Add(rs.Fields("グループ番号").Value)
            Me.ListView1.Items(shtLCnt).SubItems.Add(rs.Fields("グループ名").Value)

            shtLCnt = shtLCnt + 1 'データ数カウント

            rs.MoveNext()

        Loop

        rs.Close()
        rs = Nothing

        MsgBox("グループの削除が完了しました。")


    End Sub

    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick

    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick

        ' intPrevSortColumn starts at -1, so the first click on any column sorts ascending. Repeat
        ' clicks on the same column toggle the order, and clicking a different column restarts
        ' ascending and records that column.
        If intPrevSortColumn = e.Column Then
            If Me.ListView1.Sorting = Windows.Forms.SortOrder.Ascending Then '降順
                Me.ListView1.Sorting = Windows.Forms.SortOrder.Descending

            Else  '昇順
                Me.ListView1.Sorting = Windows.Forms.SortOrder.Ascending

            End If

        Else
            Me.ListView1.Sorting = Windows.Forms.SortOrder.Ascending
            intPrevSortColumn = e.Column
        End If

        ' A new sorter is built on every click so it carries the clicked column and the current
        ' order. Group numbers (column 0) are compared as numbers, the names as strings.
        ListView1.ListViewItemSorter = New SortComparer(e.Column, If(e.Column = 0, SortComparer.DataTypeEnum.Number, SortComparer.DataTypeEnum.String), Me.ListView1.Sorting)
        Me.ListView1.Sort()
        
    End Sub

End Class
