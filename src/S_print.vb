' Lists the stored summary sheets, rebuilds the print tables p_総括表 and p_総括表ヘッダ for the one the
' user picks, and then opens S_view2 modally. Load fills ListView1 from t_総括表一覧 joined to
' t_登録番号一覧, and keeps the detail table name, 明細 and 新旧フラグ in trailing sub-items. The print button
' and a double-click both copy the selected row into the shared my* variables. They then run the
' same steps: fill p_総括表 from the named detail table, pad it to a multiple of 11 rows, and write
' one header row. Clicking a column header sorts the list through the nested SortComparer.
' DefInstance and the constructor together keep one default instance of the form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class S_print

    ''' <summary>
    ''' An instance becomes the default one if none exists yet and it is either being built by
    ''' DefInstance or is the entry point's declaring type. Any failure while reading the entry
    ''' point is ignored, so the form is then simply not made the default.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'スタートアップ フォームの場合、最初に作成されたインスタンスが既定インスタンスになります。
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Holds the default instance. DefInstance replaces it once it is missing or disposed.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As S_print
    ''' <summary>
    ''' Set only while DefInstance runs New, so the constructor knows to register that instance as
    ''' the default.
    ''' </summary>
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Creates the form lazily. After the default form is closed and disposed, the next read builds
    ''' a new instance.
    ''' </summary>
    Public Shared Property DefInstance() As S_print
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New S_print
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As S_print)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Works only on the first selected item. It overwrites both print tables on each click and
    ''' shows the viewer only after both tables have been written and closed.
    ''' </summary>
    Private Sub CmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdPrint.Click
        Dim pTable As DAO.Recordset   'p_総括表テーブル
        Dim sTable As DAO.Recordset   '明細テーブル、総括表一覧テーブル
        Dim zTable As DAO.Recordset   '登録番号一覧テーブル
        Dim i, j, k As Short
        Dim frm As S_view2
        '印刷する総括表を決定する
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox("印刷する総括表を選択してください。")
            Exit Sub
        End If
        ' The list text has the form "１９年０３月" in full-width characters. Mid(1,2) gives "１９", which
        ' is narrowed and converted to 19. Mid(4,2) skips the 年 and gives 3.
        myYear = CInt(StrConv(Mid(ListView1.SelectedItems(0).Text, 1, 2), VbStrConv.Narrow))
        myMonth = CInt(StrConv(Mid(ListView1.SelectedItems(0).Text, 4, 2), VbStrConv.Narrow))
        ' Sub-item indexes follow the order used in S_print_Load: 1 登録番号, 2 名称, 5 detail table
        ' name, 6 明細, 7 新旧フラグ.
        myTouroku = ListView1.SelectedItems(0).SubItems(1).Text
        myJigyousyo = ListView1.SelectedItems(0).SubItems(2).Text
        myTable = ListView1.SelectedItems(0).SubItems(5).Text
        myMeisai = CShort(ListView1.SelectedItems(0).SubItems(6).Text)
        myNewOldFlag = CBool(ListView1.SelectedItems(0).SubItems(7).Text)   ''2007/09/24
        'p_総括表のデータを削除する
        DB.Execute("DELETE * FROM p_総括表;")
        'p_総括表テーブルを開く
        pTable = DB.OpenRecordset("p_総括表")
        'print用明細テーブルを開く(選択された)
        sTable = DB.OpenRecordset("SELECT * FROM [" & myTable & "] ORDER BY 日付, SEQ_購入者;")
        'データをp_総括表テーブルへ書き込む
        i = 0
        ' Rows arrive ordered by 日付 and then SEQ_購入者, and Print SEQ numbers them 1..i in that
        ' order. After the loop, i holds the count that the padding step needs.
        Do Until sTable.EOF
            i = CShort(i + 1)
            With pTable
                .AddNew()
                .Fields("Print SEQ").Value = i
                .Fields("日付").Value = sTable.Fields("日付").Value
                ' Mid keeps at most the first 32 characters, and a shorter value is copied whole.
                ' The lengths 44, 18, 24, 48 and 30 below work the same way for their fields.
                .Fields("氏名").Value = Mid(CStr(sTable.Fields("氏名").Value), 1, 32)
                .Fields("所在地").Value = Mid(CStr(sTable.Fields("所在地").Value), 1, 44)
                .Fields("電話番号").Value = sTable.Fields("電話番号").Value
                ' A null union name is skipped rather than converted, so that field stays empty in
                ' the new row.
                If Not IsDBNull(sTable.Fields("所属農林漁協等組合名").Value) Then
                    .Fields("所属農林漁協等組合名").Value = Mid(CStr(sTable.Fields("所属農林漁協等組合名").Value), 1, 18)
                End If
                .Fields("購入数量").Value = sTable.Fields("購入数量").Value
                .Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
            End With
            sTable.MoveNext()
        Loop
        sTable.Close()
        sTable = Nothing
        'p_総括表1テーブルに11の倍数の行数になるように次のようなデータを書き込む
        j = CShort(i Mod 11)
        ' Adds rows that hold only a Print SEQ until the count reaches a multiple of 11. For
        ' example, i = 25 gives j = 3, so k runs 26..33 and adds 8 rows, making 33. When i is 0 or
        ' 22, j is 0 and nothing is added.
        If j <> 0 Then
            For k = CShort(i + 1) To CShort(i + (11 - j))
                With pTable
                    .AddNew()
                    .Fields("Print SEQ").Value = k
                    .Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
                End With
            Next
        End If

        'p_総括表テーブルを閉じる
        pTable.Close()
        pTable = Nothing
        'p_総括表ヘッダのデータを削除する
        DB.Execute("DELETE * FROM p_総括表ヘッダ;")

        'p_総括表ヘッダの@変数に値をセットする
        'p_総括表ヘッダテーブルを開く
        pTable = DB.OpenRecordset("p_総括表ヘッダ")
        ' Single quotes in the registration number are doubled so the SQL literal stays intact.
        ' The Boolean flag is written into the query as True or False. Only the current, first
        ' matching row is read below.
        zTable = DB.OpenRecordset("SELECT * FROM(t_登録番号一覧) WHERE (((登録番号)='" & VB.Replace(myTouroku, "'", "''") & "') AND ((t_登録番号一覧.新旧フラグ)=" & CStr(myNewOldFlag) & "));")
        'データをp_総括表ヘッダテーブルへ書き込む
        With pTable
            .AddNew()
            ' The registration number is cut by position, and the characters at 3 and 8 are
            ' skipped. For "12-3456-78" this gives 県コード "12", 業者番号 "3456" and 元売コード "78".
            .Fields("県コード").Value = Mid(myTouroku, 1, 2)
            .Fields("業者番号").Value = Mid(myTouroku, 4, 4)
            .Fields("元売コード").Value = Mid(myTouroku, 9, 2)
            ' The year and month are widened without zero padding. For myYear 19 and myMonth 3 the
            ' result is "平成１９年３月".
            .Fields("処理年月").Value = "平成" & StrConv(CStr(myYear), vbWide) & "年" & StrConv(CStr(myMonth), vbWide) & "月"
            .Fields("元売").Value = zTable.Fields("系列名").Value
            If Not IsDBNull(zTable.Fields("直近供給先").Value) Then
                .Fields("直近供給先").Value = Mid(CStr(zTable.Fields("直近供給先").Value), 1, 24)
            End If
            .Fields("販売業者住所").Value = Mid(CStr(zTable.Fields("所在地").Value), 1, 48)
            .Fields("販売業者氏名").Value = Mid(CStr(zTable.Fields("名称").Value), 1, 30)
            .Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
        End With
        '2007/01/30
        pTable.Close()
        zTable.Close()
        pTable = Nothing
        zTable = Nothing


        'テストのため、画面(RDCビュアー)を呼ぶことにしたコード
        frm = New S_view2
        ' The form is disposed right after the modal dialog returns, so each click shows a new
        ' viewer.
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub CmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdReturn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Items are appended in recordset order, so the list should be empty on entry for Items(i) to
    ''' match the item just added.
    ''' </summary>
    Private Sub S_print_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '総括表一覧テーブル,登録番号一覧テーブルを開く
        Dim sTable As DAO.Recordset
        Dim i As Short
        Dim strSQL As String

        ''2007/09/24↓  work更新対応
        strSQL = "SELECT t_総括表一覧.*, t_登録番号一覧.名称, t_登録番号一覧.二者三者の別, t_登録番号一覧.直近供給先 FROM t_総括表一覧 INNER JOIN t_登録番号一覧 ON (t_総括表一覧.新旧フラグ = t_登録番号一覧.新旧フラグ) AND (t_総括表一覧.登録番号 = t_登録番号一覧.登録番号);"
        ' The inner join needs both 新旧フラグ and 登録番号 to match, so summary entries with no matching
        ' registration row do not appear in the list.
        sTable = DB.OpenRecordset(strSQL)
        ''2007/09/24↑

        'リスト表示　一覧から選択できる
        i = 0
        Do Until sTable.EOF
            '総括表一覧を表示する
            Me.ListView1.Items.Add(StrConv(Format(sTable.Fields("作成年").Value, "00") & "年" & Format(sTable.Fields("作成月").Value, "00") & "月", vbWide))
            ' The resulting column layout is 0 year and month, 1 登録番号, 2 名称, 3 二者三者の別, 4 直近供給先, 5
            ' テーブル名, 6 明細, 7 新旧フラグ. Columns 5 to 7 are read back by the print handlers.
            Me.ListView1.Items(i).SubItems.Add(sTable.Fields("登録番号").Value)
            '4列目以降
            Me.ListView1.Items(i).SubItems.Add(sTable.Fields("名称").Value)
            Me.ListView1.Items(i).SubItems.Add(sTable.Fields("二者三者の別").Value)
            '直近供給先名称
            If IsDBNull(sTable.Fields("直近供給先").Value) Then
                '2007/09/24
                ListView1.Items(i).SubItems.Add("")
            Else
                ' A null 直近供給先 becomes an empty sub-item (branch above), which keeps every later
                ' column at the same index.
                Me.ListView1.Items(i).SubItems.Add(sTable.Fields("直近供給先").Value)
            End If

            '係り先用非表示項目 n+1番目
            Me.ListView1.Items(i).SubItems.Add(sTable.Fields("テーブル名").Value)
            '係り先用非表示項目 n+2番目
            Me.ListView1.Items(i).SubItems.Add(sTable.Fields("明細").Value)
            '2007/09/24 追加
            Me.ListView1.Items(i).SubItems.Add(sTable.Fields("新旧フラグ").Value)

            sTable.MoveNext()
            i = CShort(i + 1)
        Loop
        sTable.Close()
        sTable = Nothing

    End Sub

    '=========================================================
    ' カラム見出しクリックでのソートのために追加
    Private intPrevSortColumn As Integer = -1

    ''' <summary>
    ''' A repeated click on the same column flips the direction. A click on a new column starts
    ''' ascending and records that column in intPrevSortColumn.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ' 前回選択されたのと同じカラムがクリックされた場合ソート順を逆順にする
        If intPrevSortColumn = e.Column Then
            If ListView1.Sorting = SortOrder.Ascending Then
                ListView1.Sorting = SortOrder.Descending
            Else
                ListView1.Sorting = SortOrder.Ascending
            End If
        Else
            ListView1.Sorting = SortOrder.Ascending
            intPrevSortColumn = e.Column
        End If

        ' Every column is compared as plain text, so the year and month column sorts correctly
        ' only because Format pads it to two digits.
        Me.ListView1.ListViewItemSorter = New SortComparer(e.Column, SortComparer.DataTypeEnum.String, Me.ListView1.Sorting)
        Me.ListView1.Sort()
    End Sub
    ''' <summary>
    ''' Compares two ListViewItems by the text of one sub-item. Both the column and the direction
    ''' are fixed when the comparer is built.
    ''' </summary>
    Private Class SortComparer
        Implements System.Collections.IComparer

        Enum DataTypeEnum
            [String]
            Number
            [Date]
            StringIncludedNumber
        End Enum

        Private m_ColumnIndex As Integer
        Private m_DataType As DataTypeEnum
        Private m_SortOrder As SortOrder

        Sub New(ByVal ColumnIndex As Integer, ByVal DataType As DataTypeEnum, Optional ByVal SortOrder As SortOrder = SortOrder.Ascending)
            Me.m_ColumnIndex = ColumnIndex
            Me.m_DataType = DataType
            Me.m_SortOrder = SortOrder
        End Sub

#Region " IComparer の実装 "

        ''' <summary>
        ''' Casts both arguments to ListViewItem, so it assumes the column index exists in every
        ''' item.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            ' 引数で渡された列のデータを取得
            Dim lvx As String = CType(x, ListViewItem).SubItems(Me.m_ColumnIndex).Text
            Dim lvy As String = CType(y, ListViewItem).SubItems(Me.m_ColumnIndex).Text

            Dim result As Integer

            ' データの型に応じて比較関数を呼び出す
            ' Number 型、Date 型に関しては、適切に型変換する
            Select Case Me.m_DataType
                Case DataTypeEnum.String
                    ' String.Compare uses the current culture's rules, not ordinal code-point
                    ' order.
                    result = String.Compare(lvx, lvy)
                Case DataTypeEnum.Number
                    Dim dx As Decimal
                    ' Text that is not numeric counts as 0, so it sorts among the zeros rather
                    ' than causing an error.
                    If IsNumeric(lvx) Then
                        dx = CType(lvx, Decimal)
                    Else
                        dx = 0
                    End If
                    Dim dy As Decimal
                    If IsNumeric(lvy) Then
                        dy = CType(lvy, Decimal)
                    Else
                        dy = 0
                    End If
                    result = Decimal.Compare(dx, dy)
                Case DataTypeEnum.Date
                    Dim dx As Date
                    ' Text that is not a date becomes the OLE Automation zero date, which places
                    ' it together at the early end.
                    If IsDate(lvx) Then
                        dx = CType(lvx, Date)
                    Else
                        dx = Date.FromOADate(0)
                    End If
                    Dim dy As Date
                    If IsDate(lvy) Then
                        dy = CType(lvy, Date)
                    Else
                        dy = Date.FromOADate(0)
                    End If
                    result = Date.Compare(dx, dy)
                Case DataTypeEnum.StringIncludedNumber
                    ' Strips the listed words and then compares what is left as an Integer. For
                    ' example, "第3行" becomes "3", which gives 3. Anything still not numeric counts
                    ' as 0.
                    lvx = VB.Replace(lvx, "これは", "")
                    lvx = VB.Replace(lvx, "目のアイテム", "")
                    lvx = VB.Replace(lvx, "番", "")
                    lvx = VB.Replace(lvx, "行", "")
                    lvx = VB.Replace(lvx, "第", "")
                    lvx = VB.Replace(lvx, "つ", "")
                    lvy = VB.Replace(lvy, "これは", "")
                    lvy = VB.Replace(lvy, "目のアイテム", "")
                    lvy = VB.Replace(lvy, "番", "")
                    lvy = VB.Replace(lvy, "行", "")
                    lvy = VB.Replace(lvy, "第", "")
                    lvy = VB.Replace(lvy, "つ", "")
                    Dim dx As Integer
                    If IsNumeric(VB.Replace(lvx, "番目のアイテム", "")) Then
                        dx = CType(VB.Replace(lvx, "番目のアイテム", ""), Integer)
                    Else
                        dx = 0
                    End If
                    Dim dy As Integer
                    If IsNumeric(VB.Replace(lvy, "番目のアイテム", "")) Then
                        dy = CType(VB.Replace(lvy, "番目のアイテム", ""), Integer)
                    Else
                        dy = 0
                    End If

                    If dx < dy Then
                        result = -1
                    ElseIf dx > dy Then
                        result = 1
                    Else
                        result = 0
                    End If
            End Select

            ' 昇順、降順に合わせて結果を返す
            If Me.m_SortOrder = SortOrder.Ascending Then
                ' Descending negates the result. A SortOrder of None makes every pair equal.
                Return result
            ElseIf Me.m_SortOrder = SortOrder.Descending Then
                Return result * (-1)
            Else
                Return 0
            End If
        End Function

#End Region
    End Class

    ''' <summary>
    ''' Repeats the print button's steps for the item under the selection: reload the shared my*
    ''' values, rebuild p_総括表 with padding, write the header, and show S_view2.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Dim pTable As DAO.Recordset   'p_総括表テーブル
        Dim sTable As DAO.Recordset   '明細テーブル、総括表一覧テーブル
        Dim zTable As DAO.Recordset   '登録番号一覧テーブル
        Dim i, j, k As Short
        Dim frm As S_view2
        '印刷する総括表を決定する
        myYear = CInt(StrConv(Mid(ListView1.SelectedItems(0).Text, 1, 2), VbStrConv.Narrow))
        myMonth = CInt(StrConv(Mid(ListView1.SelectedItems(0).Text, 4, 2), VbStrConv.Narrow))
        myTouroku = ListView1.SelectedItems(0).SubItems(1).Text
        myJigyousyo = ListView1.SelectedItems(0).SubItems(2).Text
        myTable = ListView1.SelectedItems(0).SubItems(5).Text
        myMeisai = CShort(ListView1.SelectedItems(0).SubItems(6).Text)
        myNewOldFlag = CBool(ListView1.SelectedItems(0).SubItems(7).Text)
        'p_総括表のデータを削除する
        DB.Execute("DELETE * FROM p_総括表;")
        'p_総括表テーブルを開く
        pTable = DB.OpenRecordset("p_総括表")
        'print用明細テーブルを開く(選択された)
        sTable = DB.OpenRecordset("SELECT * FROM [" & myTable & "] ORDER BY 日付, SEQ_購入者;")
        'データをp_総括表テーブルへ書き込む
        i = 0
        Do Until sTable.EOF
            i = CShort(i + 1)
            With pTable
                .AddNew()
                .Fields("Print SEQ").Value = i
                .Fields("日付").Value = sTable.Fields("日付").Value
                .Fields("氏名").Value = Mid(CStr(sTable.Fields("氏名").Value), 1, 32)
                .Fields("所在地").Value = Mid(CStr(sTable.Fields("所在地").Value), 1, 44)
                .Fields("電話番号").Value = sTable.Fields("電話番号").Value
                If Not IsDBNull(sTable.Fields("所属農林漁協等組合名").Value) Then
                    .Fields("所属農林漁協等組合名").Value = Mid(CStr(sTable.Fields("所属農林漁協等組合名").Value), 1, 18)
                End If
                .Fields("購入数量").Value = sTable.Fields("購入数量").Value
                .Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
            End With
            sTable.MoveNext()
        Loop
        sTable.Close()
        sTable = Nothing
        'p_総括表1テーブルに11の倍数の行数になるように次のようなデータを書き込む
        j = CShort(i Mod 11)
        If j <> 0 Then
            For k = CShort(i + 1) To CShort(i + (11 - j))
                With pTable
                    .AddNew()
                    .Fields("Print SEQ").Value = k
                    .Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
                End With
            Next
        End If

        'p_総括表テーブルを閉じる
        pTable.Close()
        pTable = Nothing
        'p_総括表ヘッダのデータを削除する
        DB.Execute("DELETE * FROM p_総括表ヘッダ;")
        'p_総括表ヘッダの@変数に値をセットする
        'p_総括表ヘッダテーブルを開く
        '2007/01/30
        pTable = DB.OpenRecordset("p_総括表ヘッダ")
        zTable = DB.OpenRecordset("SELECT * FROM(t_登録番号一覧) WHERE (((登録番号)='" & VB.Replace(myTouroku, "'", "''") & "') AND ((t_登録番号一覧.新旧フラグ)=" & CStr(myNewOldFlag) & "));")
        'データをp_総括表ヘッダテーブルへ書き込む
        With pTable
            .AddNew()
            .Fields("県コード").Value = Mid(myTouroku, 1, 2)
            .Fields("業者番号").Value = Mid(myTouroku, 4, 4)
            .Fields("元売コード").Value = Mid(myTouroku, 9, 2)
            .Fields("処理年月").Value = "平成" & StrConv(CStr(myYear), vbWide) & "年" & StrConv(CStr(myMonth), vbWide) & "月"
            .Fields("元売").Value = zTable.Fields("系列名").Value
            If Not IsDBNull(zTable.Fields("直近供給先").Value) Then
                .Fields("直近供給先").Value = Mid(CStr(zTable.Fields("直近供給先").Value), 1, 24)
            End If
            .Fields("販売業者住所").Value = Mid(CStr(zTable.Fields("所在地").Value), 1, 48)
            .Fields("販売業者氏名").Value = Mid(CStr(zTable.Fields("名称").Value), 1, 30)
            .Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
        End With
        '2007/01/30
        pTable.Close()
        zTable.Close()
        pTable = Nothing
        zTable = Nothing


        'テストのため、画面(RDCビュアー)を呼ぶことにしたコード
        frm = New S_view2
        frm.ShowDialog()
        frm.Dispose()

    End Sub
End Class
