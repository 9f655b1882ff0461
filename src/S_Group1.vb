''' <summary>
''' Lets the user build a new group from the buyers listed on the opener form's grid and store it in
''' the database. On load the form reads the opener's grdList, keeps one entry per distinct column-2
''' value with its column-3 name, and shows them in ListView1, closing at once if there are none.
''' The name typed into tboxGroup is checked against t_グループ一覧 when the box loses focus and again on
''' OK. OK also requires at least one checked item, adds the group row, reads its number back by
''' name, and writes one t_グループ登録リスト row per checked item. Clicking a column header re-sorts the
''' list through the nested SortComparer.
''' </summary>
Public Class S_Group1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Must hold an S_Meisai before the form loads, because Load converts it to that type and reads
    ''' its grid; any other form makes that conversion fail.
    ''' </summary>
    Public Opener As System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Compares two ListViewItems by the text of one subitem, read as a string, a number, a date or
    ''' a number inside text, and applies the stored order last so one class serves both directions.
    ''' </summary>
    Private Class SortComparer
        Implements System.Collections.IComparer

        'データの型を表す列挙体
        'ここには主なもの以外にもいろいろ追加できます
        Enum DataTypeEnum
            [String]
            Number
            [Date]
            StringIncludedNumber
        End Enum

        ''' <summary>
        ''' Index into SubItems, where 0 is the item's own text.
        ''' </summary>
        Private m_ColumnIndex As Integer
        Private m_DataType As DataTypeEnum
        Private m_SortOrder As System.Windows.Forms.SortOrder

        Public Sub New( _
            ByVal ColumnIndex As Integer, _
            ByVal DataType As DataTypeEnum, _
            Optional ByVal SortOrder As System.Windows.Forms.SortOrder = SortOrder.Ascending)
            'ソートする列番号，データ型，並べ替え順序を保存
            m_ColumnIndex = ColumnIndex
            m_DataType = DataType
            m_SortOrder = SortOrder
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
            Implements System.Collections.IComparer.Compare

            Dim strX As String
            Dim strY As String
            Dim SortResult As Integer

            'Object型を正しい型にキャストしてから比較する
            strX = CType(x, System.Windows.Forms.ListViewItem) _
                .SubItems(m_ColumnIndex).Text
            strY = CType(y, System.Windows.Forms.ListViewItem) _
                .SubItems(m_ColumnIndex).Text

            Select Case m_DataType
                Case DataTypeEnum.String
                    '文字列の場合，StringオブジェクトのCompareメソッドを使うと
                    'うまく文字列を比較できる
                    SortResult = String.Compare(strX, strY)

                ' Text that IsNumeric rejects counts as 0, so for "10", "9" and "abc" the
                ' ascending order is abc, 9, 10, whereas the String case would give "10", "9",
                ' "abc".
                Case DataTypeEnum.Number
                    Dim dblX As Decimal
                    Dim dblY As Decimal
                    'ListViewItemのデータを数値に格納
                    If IsNumeric(strX) Then
                        dblX = strX
                    Else
                        dblX = 0
                    End If
                    If IsNumeric(strY) Then
                        dblY = strY
                    Else
                        dblY = 0
                    End If
                    'Decimalオブジェクトには同じ機能メソッドがある
                    SortResult = Decimal.Compare(dblX, dblY)

                Case DataTypeEnum.Date
                    Dim dtX As Date
                    Dim dtY As Date
                    'ListViewItemのデータを日付に格納
                    If IsDate(strX) Then
                        dtX = strX
                    Else
                        ' Text that is not a date falls back to the OLE Automation zero date, so
                        ' it sorts ahead of ordinary later dates.
                        dtX = Date.FromOADate(0)
                    End If
                    If IsDate(strY) Then
                        dtY = strY
                    Else
                        dtY = Date.FromOADate(0)
                    End If
                    'Dateオブジェクトには同じ機能メソッドがある
                    SortResult = DateTime.Compare(dtX, dtY)
                ' Removes a fixed set of text fragments from both values and compares what remains
                ' as an Integer; anything still not numeric after stripping counts as 0.
                Case DataTypeEnum.StringIncludedNumber
                    Dim num1 As Integer
                    Dim num2 As Integer

                    strX = Replace(strX, "これは", "")
                    strX = Replace(strX, "目のアイテム", "")
                    strX = Replace(strX, "番", "")
                    strX = Replace(strX, "行", "")
                    strX = Replace(strX, "第", "")
                    strX = Replace(strX, "つ", "")
                    strY = Replace(strY, "これは", "")
                    strY = Replace(strY, "目のアイテム", "")
                    strY = Replace(strY, "番", "")
                    strY = Replace(strY, "行", "")
                    strY = Replace(strY, "第", "")
                    strY = Replace(strY, "つ", "")

                    If IsNumeric(Replace(strX, "番目のアイテム", "")) Then
                        num1 = Replace(strX, "番目のアイテム", "")
                    Else
                        num1 = 0
                    End If

                    If IsNumeric(Replace(strY, "番目のアイテム", "")) Then
                        num2 = Replace(strY, "番目のアイテム", "")
                    Else
                        num2 = 0
                    End If

                    If num1 < num2 Then
                        SortResult = -1
                    ElseIf num1 > num2 Then
                        SortResult = 1
                    Else
                        SortResult = 0
                    End If
            End Select

            '並び順が降順の場合は，結果を逆にする
            If m_SortOrder = SortOrder.Ascending Then
                '昇順
                Return SortResult
            ElseIf m_SortOrder = SortOrder.Descending Then
                '降順
                Return SortResult * -1  '符号を反転
            Else
                ' With SortOrder.None every pair compares equal.
                Return 0
            End If
        End Function
    End Class
    '直前にクリックしたColumnHeader
    Dim intPrevSortColumn As Integer = -1

    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        Dim ii As Integer

        ' Checks every listed buyer so that OK registers all of them.
        For ii = 0 To ListView1.Items.Count - 1
            ListView1.Items(ii).Checked = True
        Next
    End Sub

    Private Sub S_Group1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tmp_meisai As S_Meisai
        tmp_meisai = Me.Opener
        Dim i As Short
        Dim j As Short
        ' VB upper bounds are inclusive, so this gives Rows.Count+1 by 3 slots. Only rows 1 to
        ' Cntr and columns 1 and 2 are used, and because grid row 0 is skipped there are at most
        ' Rows.Count-1 entries.
        Dim moto(tmp_meisai.grdList.Rows.Count, 2) As Object
        Dim Cntr As Integer

        Cntr = 0.0#
        For i = 1 To tmp_meisai.grdList.Rows.Count - 1
            ' Buyers are made distinct by column 2, so the first row with a given number supplies
            ' the name from column 3. Rows with no number in column 2 are skipped.
            If Cntr <> 0.0# Then
                If Not IsNothing(tmp_meisai.grdList.Item(i, 2)) Then
                    ' Linear search over the entries collected so far; a repeat jumps to NextLoop,
                    ' so later rows never overwrite the first name.
                    For j = 1 To Cntr
                        If moto(j, 1) = tmp_meisai.grdList.Item(i, 2) Then
                            GoTo NextLoop
                        End If
                    Next j

                    Cntr += 1
                    moto(Cntr, 1) = tmp_meisai.grdList.Item(i, 2)
                    moto(Cntr, 2) = tmp_meisai.grdList.Item(i, 3)
                End If
            ElseIf Not IsNothing(tmp_meisai.grdList.Item(i, 2)) Then
                Cntr += 1
                moto(1, 1) = tmp_meisai.grdList.Item(i, 2)
                moto(1, 2) = tmp_meisai.grdList.Item(i, 3)
            End If
NextLoop:
        Next i

        ' Cntr stays 0 only when no grid row had a column-2 value; the form then closes from
        ' inside Load.
        If Cntr = 0.0# Then
            MsgBox("内容が入力されていません。" & Chr(13) & "入力後に処理をしてください。", MsgBoxStyle.Critical, "未入力エラー")
            Me.Close()
            Exit Sub
        End If

        For i = 1 To CShort(Cntr)
            Me.ListView1.Items.Add(moto(i, 1))
            ' ListView indices start at 0 while moto starts at 1, hence i - 1; subitem 0 holds the
            ' number and subitem 1 the name.
            Me.ListView1.Items(i - 1).SubItems.Add(moto(i, 2))
        Next i
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub tboxGroup_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tboxGroup.LostFocus
        Dim rs As DAO.Recordset

        ' An empty box is not checked here; OK rejects it separately.
        If Me.tboxGroup.Text = "" Then
            Exit Sub
        End If

        '総括表作成支援確定処理
        rs = DB.OpenRecordset("t_グループ一覧")

        ' Scans the whole table with an exact text comparison.
        Do Until rs.EOF
            If rs.Fields("グループ名").Value = Me.tboxGroup.Text Then
                MsgBox("このグループ名は、既に登録してあります。" & Chr(13) & _
                       "名前を変更してください。", MsgBoxStyle.OkOnly, "グループ名の重複")
                ' Clearing the box forces a new name, since OK refuses empty text.
                Me.tboxGroup.Clear()
                rs.Close()
                Exit Sub
            End If
            rs.MoveNext()
        Loop

        rs.Close()
        rs = Nothing
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim gp_no As Short
        Dim i As Short
        Dim rs As DAO.Recordset

        If Me.tboxGroup.Text = "" Then
            MsgBox("新規グループ名が入力されていません。" & Chr(13) & _
                   "処理を終了します。", MsgBoxStyle.OkOnly, "新規グループ名の未入力")
            Exit Sub
        End If

        '総括表作成支援確定処理
        rs = DB.OpenRecordset("t_グループ一覧")

        ' The same check is repeated here so the insert below never runs for a name already in the
        ' table.
        Do Until rs.EOF
            If rs.Fields("グループ名").Value = Me.tboxGroup.Text Then
                MsgBox("このグループ名は、既に登録してあります。" & Chr(13) & _
                       "名前を変更してください。", MsgBoxStyle.OkOnly, "グループ名の重複")
                rs.Close()
                Exit Sub
            End If
            rs.MoveNext()
        Loop

        rs.Close()
        rs = Nothing

        ' A single checked item is enough to jump to NextWork; otherwise control falls through to
        ' the message and nothing is written.
        For i = 0 To Me.ListView1.Items.Count - 1
            If Me.ListView1.Items(i).Checked = True Then
                GoTo NextWork
            End If
        Next i

        MsgBox("購入者が選択されていません。" & Chr(13) & _
               "処理を終了します。", MsgBoxStyle.OkOnly, "購入者の未入力")

        Exit Sub

NextWork:
        rs = DB.OpenRecordset("t_グループ一覧")
        ' Only the name and 旧グループ番号 are set, so グループ番号 is not set by this code and is read back
        ' below.
        rs.AddNew()
        rs.Fields("グループ名").Value = Me.tboxGroup.Text
        rs.Fields("旧グループ番号").Value = 0
        rs.Update()
        rs.Close()
        rs = Nothing
        ' Apostrophes are doubled so that a name such as O'Neil stays a valid SQL literal. The
        ' lookup by name relies on the duplicate check above, so the record found is the one just
        ' added.
        rs = DB.OpenRecordset("SELECT t_グループ一覧.* FROM(t_グループ一覧) WHERE (((t_グループ一覧.グループ名)='" & Replace(Me.tboxGroup.Text, "'", "''") & "'));")
        gp_no = rs.Fields("グループ番号").Value
        rs.Close()
        rs = Nothing
        rs = DB.OpenRecordset("t_グループ登録リスト")

        For i = 0 To Me.ListView1.Items.Count - 1
            If Me.ListView1.Items(i).Checked = True Then
                rs.AddNew()
                ' SubItems(0) is the item's own text, which is the column-2 value taken from the
                ' opener's grid.
                rs.Fields("SEQ_購入者").Value = Me.ListView1.Items(i).SubItems(0).Text
                rs.Fields("グループ番号").Value = gp_no
                rs.Update()
            End If
        Next i

        MsgBox("新規グループの登録が完了しました。" & Chr(13) & _
               "総括表に戻ります。", MsgBoxStyle.OkOnly, "新規登録の完了")

        Me.Close()
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As _
           System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        '前回クリックされた列と同じ列であれば逆順にする
        If intPrevSortColumn = e.Column Then
            If Me.ListView1.Sorting = SortOrder.Ascending Then
                Me.ListView1.Sorting = SortOrder.Descending
            Else
                Me.ListView1.Sorting = SortOrder.Ascending
            End If
        Else
            Me.ListView1.Sorting = SortOrder.Ascending
            intPrevSortColumn = e.Column
        End If

        'ListViewItemSorterプロパティで，IComparerインターフェイスを実装した
        'オブジェクトを指定すると，独自の順序で並び替えられる
        'Sortメソッドを呼び出す
        '購入者番号（0列目）は数値として、その他は文字列として比較する
        Me.ListView1.ListViewItemSorter = New SortComparer( _
            e.Column, If(e.Column = 0, SortComparer.DataTypeEnum.Number, SortComparer.DataTypeEnum.String), Me.ListView1.Sorting)
        ' Sorts with the comparer just assigned, using the current Sorting value.
        Me.ListView1.Sort()
    End Sub

End Class
