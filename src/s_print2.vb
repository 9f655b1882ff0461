''' <summary>
''' Lists the records from the table named by the shared myTable whose 明細の有無 is 'あり'. Previewing a
''' selected record, by button or double-click, copies that record's detail table into p_明細 and pads
''' it with blank rows to a multiple of 11. It then writes one header row into p_明細ヘッダ and shows
''' S_view3 modally. Both tables are filled before S_view3 is created. Clicking a column header
''' sorts the list through the nested SortComparer, toggling the direction on repeat clicks.
''' </summary>
Public Class S_print2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills ListView1 once, in recordset order. The column positions matter because the preview
    ''' handlers read the detail table name, address and name back by position as SubItems(3), (4)
    ''' and (5).
    ''' </summary>
    Private Sub S_print2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim myRecord As DAO.Recordset
        Dim i As Short
        ' Any "]" is removed from the table name so it cannot close the bracketed identifier
        ' early. For example, a]b becomes [ab].
        myRecord = DB.OpenRecordset( _
            "SELECT * FROM [" & Replace(myTable, "]", "") & "] " & _
            "WHERE (((明細の有無)='あり'));")
        i = 0
        With myRecord
            Do While Not .EOF
                ' No sort has been set yet, so the item just added sits at index i. The following
                ' SubItems.Add calls rely on that index.
                Me.ListView1.Items.Add(.Fields("日付").Value)
                Me.ListView1.Items(i).SubItems.Add(.Fields("氏名").Value)
                Me.ListView1.Items(i).SubItems.Add(.Fields("購入数量").Value)
                Me.ListView1.Items(i).SubItems.Add(.Fields("明細テーブル名").Value)
                Me.ListView1.Items(i).SubItems.Add(.Fields("明細住所").Value)
                Me.ListView1.Items(i).SubItems.Add(.Fields("明細氏名").Value)
                .MoveNext()
                i += 1
            Loop
            .Close()
        End With
        myRecord = Nothing
    End Sub

    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Requires a selected row. Only the first selected item is used.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Dim frm As S_view3
        Dim myRecord As DAO.Recordset
        Dim myRecord2 As DAO.Recordset
        Dim i, j, n, m As Short

        If Me.ListView1.SelectedItems.Count = 0 Then
            MsgBox("印刷する明細を選択してください。")
            Exit Sub
        End If

        ' Stored in the shared myTable2 rather than a local, so the chosen detail table name stays
        ' visible outside this handler.
        myTable2 = Me.ListView1.SelectedItems(0).SubItems(3).Text

        '明細テーブルの内容を印刷用明細テーブルへコピーする。
        '印刷用明細テーブルを全部消去する
        DB.Execute("DELETE * FROM p_明細;")
        ' p_明細 was emptied just before this, so rows from an earlier preview do not remain. It is
        ' opened as a recordset only so rows can be appended with AddNew.
        myRecord = DB.OpenRecordset("p_明細")
        ' This ordering decides which source row receives which Print SEQ number.
        myRecord2 = DB.OpenRecordset( _
            "SELECT * FROM [" & Replace(myTable2, "]", "") & "] " & _
            "ORDER BY 日付, SEQ_購入者;")
        With myRecord2
            '１行目にタイトル行を作成するため変数をずらし、印刷SEQを１行目から作成している。
            i = 0
            Do While Not .EOF
                ' Incremented before AddNew, so the first copied row gets Print SEQ 1 and i ends
                ' equal to the number of rows copied.
                i = i + 1
                myRecord.AddNew()
                myRecord.Fields("Print SEQ").Value = i        'Print SEQ
                ' Keeps characters 6 through 10 of the field's text. For text laid out as
                ' yyyy/mm/dd, that is the mm/dd part.
                myRecord.Fields("日付").Value = Mid(.Fields("日付").Value, 6, 5)    '日付
                ' Names are cut to 32 characters and addresses to 46. A Null in these fields is
                ' left Null in p_明細.
                If IsDBNull(.Fields("氏名").Value) = False Then myRecord.Fields("氏名").Value = Mid(.Fields("氏名").Value, 1, 32)    '氏名
                If IsDBNull(.Fields("所在地").Value) = False Then myRecord.Fields("所在地").Value = Mid(.Fields("所在地").Value, 1, 46)    '所在地
                ' Phone number and quantity are copied as-is, with no length cut or Null check.
                myRecord.Fields("電話番号").Value = .Fields("電話番号").Value    '電話番号
                myRecord.Fields("購入数量").Value = .Fields("購入数量").Value    '購入数量
                myRecord.Update()
                .MoveNext()
            Loop
            .Close()
        End With
        myRecord2 = Nothing

        ' Pads the total up to the next multiple of 11. For 25 copied rows, n = 3 and m = 8, so
        ' rows 26–33 are added, giving 33 = 3 × 11. For 0 or 22 rows, n = 0 and nothing is added.
        n = i Mod 11
        If n = 0 Then
            '空白行は作られない
        Else
            '空白行の作成数の計算
            m = 11 - n
            '空白行の作成
            For j = i + 1 To i + m
                ' Blank rows carry only Print SEQ, continuing the numbering from the last copied
                ' row.
                myRecord.AddNew()
                myRecord.Fields("Print SEQ").Value = j        'Print SEQ
                myRecord.Update()
            Next
        End If
        ' p_明細 is closed before the header table is rebuilt.
        myRecord.Close()
        myRecord = Nothing

        '１行目にタイトル行を作成する
        DB.Execute("DELETE * FROM p_明細ヘッダ;")
        ' p_明細ヘッダ is emptied so it holds exactly the single row added here.
        myRecord = DB.OpenRecordset("p_明細ヘッダ")
        myRecord.AddNew()
        ' StrConv Wide turns the half-width digits of myYear, myMonth and the selected row's first
        ' column into full-width ones (12 becomes １２). These are joined with 平成, 年, 月 and 日.
        myRecord.Fields("処理年月").Value = "平成" & StrConv(myYear, VbStrConv.Wide, 0) & "年" & StrConv(myMonth, VbStrConv.Wide, 0) & "月" & StrConv(Me.ListView1.SelectedItems(0).Text, VbStrConv.Wide, 0) & "日"
        ' The seller address from column 4 is cut to 48 characters, and the seller name on the
        ' next line to 30.
        If IsDBNull(Me.ListView1.SelectedItems(0).SubItems(4).Text) = False Then myRecord.Fields("販売業者住所").Value = Mid(Me.ListView1.SelectedItems(0).SubItems(4).Text, 1, 48)
        If IsDBNull(Me.ListView1.SelectedItems(0).SubItems(5).Text) = False Then myRecord.Fields("販売業者氏名").Value = Mid(Me.ListView1.SelectedItems(0).SubItems(5).Text, 1, 30)
        myRecord.Update()
        myRecord.Close()
        myRecord = Nothing
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed once
        ' ShowDialog returns.
        frm = New S_view3
        frm.ShowDialog()
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Repeats the preview steps for the double-clicked row. The table name is held in the local
    ''' meisaiTable, so myTable2 is not changed here.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Dim frm As S_view3
        Dim myRecord As DAO.Recordset
        Dim myRecord2 As DAO.Recordset
        Dim i, j, n, m As Short
        Dim meisaiTable As String

        meisaiTable = Me.ListView1.SelectedItems(0).SubItems(3).Text

        '明細テーブルの内容を印刷用明細テーブルへコピーする。
        '印刷用明細テーブルを全部消去する
        DB.Execute("DELETE * FROM p_明細;")
        myRecord = DB.OpenRecordset("p_明細")
        myRecord2 = DB.OpenRecordset( _
            "SELECT * FROM [" & Replace(meisaiTable, "]", "") & "] " & _
            "ORDER BY 日付, SEQ_購入者;")
        With myRecord2
            '１行目にタイトル行を作成するため変数をずらし、印刷SEQを１行目から作成している。
            i = 0
            Do While Not .EOF
                i = i + 1
                myRecord.AddNew()
                myRecord.Fields("Print SEQ").Value = i        'Print SEQ
                myRecord.Fields("日付").Value = Mid(.Fields("日付").Value, 6, 5)    '日付
                If IsDBNull(.Fields("氏名").Value) = False Then myRecord.Fields("氏名").Value = Mid(.Fields("氏名").Value, 1, 32)    '氏名
                If IsDBNull(.Fields("所在地").Value) = False Then myRecord.Fields("所在地").Value = Mid(.Fields("所在地").Value, 1, 46)    '所在地
                myRecord.Fields("電話番号").Value = .Fields("電話番号").Value    '電話番号
                myRecord.Fields("購入数量").Value = .Fields("購入数量").Value    '購入数量
                myRecord.Update()
                .MoveNext()
            Loop
            .Close()
        End With
        myRecord2 = Nothing

        ' Uses the same padding to a multiple of 11 as the preview button.
        n = i Mod 11
        If n = 0 Then
            '空白行は作られない
        Else
            '空白行の作成数の計算
            m = 11 - n
            '空白行の作成
            For j = i + 1 To i + m
                myRecord.AddNew()
                myRecord.Fields("Print SEQ").Value = j        'Print SEQ
                myRecord.Update()
            Next
        End If
        myRecord.Close()
        myRecord = Nothing

        '１行目にタイトル行を作成する
        DB.Execute("DELETE * FROM p_明細ヘッダ;")
        myRecord = DB.OpenRecordset("p_明細ヘッダ")
        myRecord.AddNew()
        ' Builds the same full-width 平成…日 header text as the preview button.
        myRecord.Fields("処理年月").Value = "平成" & StrConv(myYear, VbStrConv.Wide, 0) & "年" & StrConv(myMonth, VbStrConv.Wide, 0) & "月" & StrConv(Me.ListView1.SelectedItems(0).Text, VbStrConv.Wide, 0) & "日"
        If IsDBNull(Me.ListView1.SelectedItems(0).SubItems(4).Text) = False Then myRecord.Fields("販売業者住所").Value = Mid(Me.ListView1.SelectedItems(0).SubItems(4).Text, 1, 48)
        If IsDBNull(Me.ListView1.SelectedItems(0).SubItems(5).Text) = False Then myRecord.Fields("販売業者氏名").Value = Mid(Me.ListView1.SelectedItems(0).SubItems(5).Text, 1, 30)
        myRecord.Update()
        myRecord.Close()
        myRecord = Nothing
        frm = New S_view3
        frm.ShowDialog()
        frm.Dispose()

    End Sub
    ''' <summary>
    ''' Starts at -1, which matches no column index, so the first click on any column sorts
    ''' ascending.
    ''' </summary>
    Dim intPrevSortColumn As Integer = -1

    Private Sub ListView1_ColumnClick(ByVal sender As Object, _
                                        ByVal e As System.Windows.Forms.ColumnClickEventArgs) _
                                        Handles ListView1.ColumnClick

        '同じ列がクリックされた場合は、前回のソート順を反転する
        If intPrevSortColumn = e.Column Then
            ' A repeat click on the same column flips the current direction.
            If ListView1.Sorting = SortOrder.Ascending Then
                ListView1.Sorting = SortOrder.Descending
            Else
                ListView1.Sorting = SortOrder.Ascending
            End If
        Else '別の列がクリックされた場合はASCとする
            ' A new column always starts ascending, and is remembered for the next click.
            ListView1.Sorting = SortOrder.Ascending
            intPrevSortColumn = e.Column
        End If

        'ソート設定
        ListView1.ListViewItemSorter = _
            New SortComparer(e.Column, If(e.Column = 2, SortComparer.DataTypeEnum.Number, SortComparer.DataTypeEnum.String), ListView1.Sorting)
        'ソート
        ListView1.Sort()
    End Sub

    ''' <summary>
    ''' Compares two ListViewItems by the text of one column, interpreted as text, number, date or
    ''' number embedded in text. The result is then negated for descending order.
    ''' </summary>
    Private Class SortComparer
        Implements System.Collections.IComparer

        ''' <summary>
        ''' These are set once in the constructor, so a new comparer is created for each column
        ''' click.
        ''' </summary>
        Private m_ColumnIndex As Integer
        Private m_DataType As DataTypeEnum
        Private m_SortOrder As SortOrder

        'ソートの際に使用するデータの種類
        Public Enum DataTypeEnum
            [String] '文字列
            [Number] '数値
            [Date] '日付
            [StringIncludedNumber] '文字列に含まれる数値
        End Enum

        ''' <summary>
        ''' ColumnClick passes Number for 購入数量 (column 2), so "9" comes before "10", and String for the others.
        ''' </summary>
        Public Sub New(ByVal ColumnIndex As Integer, _
                ByVal DataType As DataTypeEnum, _
                Optional ByVal SortOrder As System.Windows.Forms.SortOrder = System.Windows.Forms.SortOrder.Ascending)
            m_ColumnIndex = ColumnIndex
            m_DataType = DataType
            m_SortOrder = SortOrder
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
            Implements System.Collections.IComparer.Compare

            ' SubItems(0) is the item's own text, so column 0 compares the first column.
            Dim strX As String = CType(x, ListViewItem).SubItems(m_ColumnIndex).Text
            Dim strY As String = CType(y, ListViewItem).SubItems(m_ColumnIndex).Text
            Dim ret As Integer

            'xがyよりも小さいときは「-1」
            'xがyと等しいときは「0」
            'xがyよりも大きいときは「1」を返す
            Select Case m_DataType
                ' String.Compare uses the current culture's rules, not ordinal code values.
                Case DataTypeEnum.String
                    '文字列.CompareToで比較
                    ret = String.Compare(strX, strY)
                ' Text that is not numeric counts as 0, so "abc" and "0" compare equal and sort
                ' among the zeros.
                Case DataTypeEnum.Number
                    '数値として比較
                    Dim decX, decY As Decimal
                    If IsNumeric(strX) Then
                        decX = CType(strX, Decimal)
                    Else
                        decX = 0
                    End If
                    If IsNumeric(strY) Then
                        decY = CType(strY, Decimal)
                    Else
                        decY = 0
                    End If
                    ret = Decimal.Compare(decX, decY)
                ' Text that is not a date becomes the OLE Automation base date, so all such values
                ' compare equal to one another.
                Case DataTypeEnum.Date
                    '日付として比較
                    Dim dateX, dateY As Date
                    If IsDate(strX) Then
                        dateX = CType(strX, DateTime)
                    Else
                        dateX = DateTime.FromOADate(0)
                    End If
                    If IsDate(strY) Then
                        dateY = CType(strY, DateTime)
                    Else
                        dateY = DateTime.FromOADate(0)
                    End If
                    ret = DateTime.Compare(dateX, dateY)
                ' Strips the listed words and parses what remains. For example, 第3行 becomes 3.
                ' Anything still non-numeric counts as 0.
                Case DataTypeEnum.StringIncludedNumber
                    'strXとstrYに含まれる数値を取得する
                    'この数値を比べて、ソート順を決める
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
                    Dim intX, intY As Integer
                    If IsNumeric(Replace(strX, "番目のアイテム", "")) Then
                        intX = Replace(strX, "番目のアイテム", "")
                    Else
                        intX = 0
                    End If
                    If IsNumeric(Replace(strY, "番目のアイテム", "")) Then
                        intY = CType(Replace(strY, "番目のアイテム", ""), Integer)
                    Else
                        intY = 0
                    End If
                    If intX < intY Then
                        ret = -1
                    ElseIf intX > intY Then
                        ret = 1
                    Else
                        ret = 0
                    End If
            End Select

            ' The sign is flipped for descending order. Any other SortOrder value makes every pair
            ' compare equal.
            If m_SortOrder = SortOrder.Ascending Then
                'ASC
                Return ret
            ElseIf m_SortOrder = SortOrder.Descending Then
                '降順
                Return ret * -1
            Else
                Return 0
            End If
        End Function

    End Class


End Class
