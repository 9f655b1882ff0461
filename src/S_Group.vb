' Builds a new buyer group from the buyers listed in the opening S_hyou form's grid and saves it
' through the DAO database object DB. On load, the buyer numbers and names are copied from the
' grid into a checkable list, with duplicates dropped. OK checks that the group name is not empty
' and not already used, and that at least one buyer is checked. It then inserts the group row,
' reads back that row's group number by name, and writes one t_グループ登録リスト row per checked buyer.
' Column clicks sort the list through the nested SortComparer.
Option Explicit On

Public Class S_Group

    Public Sub New()
        MyBase.New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' Must be set to an S_hyou instance before the form is shown, because Load casts it to S_hyou
    ''' and reads its grdList grid.
    ''' </summary>
    Public Opener As Form

    ''' <summary>
    ''' Checks every buyer in the list. Nothing is unchecked, so this selects all but never clears a
    ''' selection.
    ''' </summary>
    Private Sub btnCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        Dim i As Integer

        For i = 0 To ListView1.Items.Count - 1
            ListView1.Items.Item(i).Checked = True
        Next

    End Sub

    Private Sub S_Group_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim flexS As C1.Win.C1FlexGrid.C1FlexGrid
        Dim tmp_hyou As S_hyou

        tmp_hyou = CType(Opener, S_hyou)
        flexS = tmp_hyou.grdList

        ' Column 1 holds the buyer value from grid column 2 and column 2 holds grid column 3.
        ' Index 0 is never used, so the array is sized to the grid's row count to leave room for
        ' one entry per data row.
        Dim buyers_id(flexS.Rows.Count, 2) As Object
        Dim ws_Id As Integer = 0

        Dim i, j As Short

        ' Starts at row 1 to skip the grid's header row. Duplicates are found by a linear scan of
        ' the entries collected so far. For example, column-2 values 5, 7, 5 leave ws_Id = 2 with
        ' entries 5 and 7.
        For i = 1 To flexS.Rows.Count - 1

            If ws_Id <> 0 Then
                If Not IsNothing(flexS(i, 2)) Then
                    For j = 1 To ws_Id
                        If buyers_id(j, 1) = flexS(i, 2) Then
                            GoTo NextLoop
                        End If
                    Next j

                    ws_Id += 1
                    buyers_id(ws_Id, 1) = flexS(i, 2)
                    buyers_id(ws_Id, 2) = flexS(i, 3)
                End If
            Else
                ws_Id += 1
                buyers_id(1, 1) = flexS(i, 2)
                buyers_id(1, 2) = flexS(i, 3)
            End If
NextLoop:
        Next i

        For i = 1 To ws_Id

            ' Items are added in order, so item i-1 is the one just added, and its sub-item
            ' receives the name.
            ListView1.Items.Add(buyers_id(i, 1))
            ListView1.Items.Item(i - 1).SubItems.Add(buyers_id(i, 2))

        Next i

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Gives early warning of a duplicate name by scanning every row of the group table, and clears
    ''' the box so the user must retype. btnOK_Click repeats the same check, so saving does not rely
    ''' on this focus event having run.
    ''' </summary>
    Private Sub tboxGroup_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tboxGroup.LostFocus

        If tboxGroup.Text = "" Then
            Exit Sub
        End If

        Dim rs As DAO.Recordset
        rs = DB.OpenRecordset("t_グループ一覧")

        Do Until rs.EOF
            If rs.Fields.Item("グループ名").Value = tboxGroup.Text Then
                MsgBox("このグループ名は、既に登録してあります。" & Chr(13) & "名前を変更してください。", , "グループ名の重複")
                tboxGroup.Clear()
                rs.Close()
                Exit Sub
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        rs = Nothing

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim i, j As Short
        Dim rs As DAO.Recordset
        Dim lngGId As Short

        If tboxGroup.Text = "" Then
            MsgBox("新規グループ名が入力されていません。" & Chr(13) & "処理を終了します。", , "新規グループ名の未入力")
            Exit Sub
        End If

        ' Repeats the duplicate-name check. This keeps names unique, and the lookup by name
        ' further down depends on that to find exactly the new row.
        rs = DB.OpenRecordset("t_グループ一覧")
        Do Until rs.EOF
            If rs.Fields.Item("グループ名").Value = tboxGroup.Text Then
                MsgBox("このグループ名は、既に登録してあります。" & Chr(13) & "名前を変更してください。", , "グループ名の重複")
                rs.Close()
                Exit Sub
            End If
            rs.MoveNext()
        Loop
        rs.Close()
        rs = Nothing

        ' The jump to NextLoop skips the "no buyer selected" message as soon as one checked item
        ' is found. Falling out of the loop means nothing is checked.
        For i = 0 To ListView1.Items.Count - 1
            If ListView1.Items.Item(i).Checked Then GoTo NextLoop
        Next i

        MsgBox("購入者が選択されていません。" & Chr(13) & "処理を終了します。", , "購入者の未入力")
        Exit Sub

NextLoop:
        rs = DB.OpenRecordset("t_グループ一覧")
        rs.AddNew()
        rs.Fields.Item("グループ名").Value = tboxGroup.Text
        ' New groups are saved with an old group number of 0. The group number itself is not set
        ' here; it is read back by the query below.
        rs.Fields.Item("旧グループ番号").Value = 0
        rs.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
        rs.Close()
        rs = Nothing

        ' Single quotes are doubled so that a name containing an apostrophe stays inside the SQL
        ' string literal.
        rs = DB.OpenRecordset("SELECT t_グループ一覧.* FROM(t_グループ一覧) WHERE (((t_グループ一覧.グループ名)='" & Replace(tboxGroup.Text, "'", "''") & "'));")
        ' The stored group number must fit in a Short, up to 32767, or this conversion throws an
        ' OverflowException.
        lngGId = CType(rs.Fields.Item("グループ番号").Value, Short)
        rs.Close()
        rs = Nothing

        rs = DB.OpenRecordset("t_グループ登録リスト")
        For j = 0 To ListView1.Items.Count - 1
            If ListView1.Items.Item(j).Checked Then
                rs.AddNew()
                ' SubItems(0) is the item's own text, which is the buyer value taken from grid
                ' column 2 on load.
                rs.Fields.Item("SEQ_購入者").Value = ListView1.Items.Item(j).SubItems.Item(0).Text
                rs.Fields.Item("グループ番号").Value = lngGId
                rs.Update(DAO.UpdateTypeEnum.dbUpdateRegular)
            End If
        Next j
        rs.Close()

        MsgBox("新規グループの登録が完了しました。" & Chr(13) & "総括表に戻ります。", , "新規登録の完了")

        Close()

    End Sub


    ''' <summary>
    ''' Starts at -1 so that the first click on any column always sorts ascending.
    ''' </summary>
    Private intPrevSortColumn As Integer = -1
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        If Me.intPrevSortColumn = e.Column Then
            '直前のソート桁と同じならば（つまり２回目のクリックならば）並び順を反転する
            If Me.ListView1.Sorting = SortOrder.Ascending Then
                Me.ListView1.Sorting = SortOrder.Descending
            Else
                Me.ListView1.Sorting = SortOrder.Ascending
            End If
        Else
            '違う列ならば常に昇順でソートする
            Me.ListView1.Sorting = SortOrder.Ascending
            '現在のソート桁を覚える
            Me.intPrevSortColumn = e.Column
        End If
        '読み替え順に従い再度ソートする
        Me.ListView1.ListViewItemSorter = New SortComparer(e.Column, If(e.Column = 0, SortComparer.DataTypeEnum.Number, SortComparer.DataTypeEnum.String), Me.ListView1.Sorting)
        Me.ListView1.Sort()
    End Sub

    ''' <summary>
    ''' Compares two ListViewItems by the text of one sub-item, interpreted as the chosen data type.
    ''' The result is negated for descending order.
    ''' </summary>
    Private Class SortComparer
        Implements System.Collections.IComparer

        Public Enum DataTypeEnum
            [String]
            Number
            [Date]
            StringIncludedNumber
        End Enum
        '比較する列番号
        Private m_ColumnIndex As Integer
        '比較するデータ型
        Private m_DataType As DataTypeEnum
        '昇順か降順か
        Private m_SortOrder As SortOrder

        Public Sub New(ByVal ColumnIndex As Integer, ByVal DataType As DataTypeEnum, Optional ByVal SortOrder As SortOrder = SortOrder.Ascending)
            Me.m_ColumnIndex = ColumnIndex
            Me.m_DataType = DataType
            Me.m_SortOrder = SortOrder
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim xText As String = CType(x, ListViewItem).SubItems(Me.m_ColumnIndex).Text
            Dim yText As String = CType(y, ListViewItem).SubItems(Me.m_ColumnIndex).Text

            Dim ret As Integer
            Select Case Me.m_DataType
                Case DataTypeEnum.String
                    '文字列
                    ret = String.Compare(xText, yText)
                Case DataTypeEnum.Number
                    '数値
                    Dim xNum As Decimal
                    Dim yNum As Decimal
                    ' Non-numeric text counts as 0, so blank cells sort together with zero values.
                    If IsNumeric(xText) Then
                        xNum = CDec(xText)
                    Else
                        xNum = 0
                    End If
                    If IsNumeric(yText) Then
                        yNum = CDec(yText)
                    Else
                        yNum = 0
                    End If
                    ret = Decimal.Compare(xNum, yNum)
                Case DataTypeEnum.Date
                    '日付
                    Dim xDate As Date
                    Dim yDate As Date
                    If IsDate(xText) Then
                        xDate = CDate(xText)
                    Else
                        ' Unparseable dates fall back to the OLE Automation base date, so they
                        ' sort before any ordinary date.
                        xDate = Date.FromOADate(0)
                    End If
                    If IsDate(yText) Then
                        yDate = CDate(yText)
                    Else
                        yDate = Date.FromOADate(0)
                    End If
                    ret = Date.Compare(xDate, yDate)
                Case DataTypeEnum.StringIncludedNumber
                    '文字列に含まれる数値（これは00目のアイテム→00として比較する）
                    xText = Replace(xText, "これは", "")
                    ' The listed words are removed to leave only the digits. For example, "第3番"
                    ' becomes "3" and compares as 3, and text that is still not numeric counts as
                    ' 0.
                    xText = Replace(xText, "目のアイテム", "")
                    xText = Replace(xText, "番", "")
                    xText = Replace(xText, "行", "")
                    xText = Replace(xText, "第", "")
                    xText = Replace(xText, "つ", "")
                    yText = Replace(yText, "これは", "")
                    yText = Replace(yText, "目のアイテム", "")
                    yText = Replace(yText, "番", "")
                    yText = Replace(yText, "行", "")
                    yText = Replace(yText, "第", "")
                    yText = Replace(yText, "つ", "")
                    Dim xNum As Integer
                    Dim yNum As Integer
                    If IsNumeric(Replace(xText, "番目のアイテム", "")) Then
                        xNum = CInt(Replace(xText, "番目のアイテム", ""))
                    Else
                        xNum = 0
                    End If
                    If IsNumeric(Replace(yText, "番目のアイテム", "")) Then
                        yNum = CInt(Replace(yText, "番目のアイテム", ""))
                    Else
                        yNum = 0
                    End If
                    If xNum < yNum Then
                        ret = -1
                    ElseIf xNum > yNum Then
                        ret = 1
                    Else
                        ret = 0
                    End If
            End Select

            '昇順の時は結果を返し、降順の時は結果を反転して返す
            If Me.m_SortOrder = SortOrder.Ascending Then
                Return ret
            ElseIf Me.m_SortOrder = SortOrder.Descending Then
                Return (ret * -1)
            Else
                ' With SortOrder.None, every pair compares as equal.
                Return 0
            End If
        End Function

    End Class

End Class
