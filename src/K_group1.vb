''' <summary>
''' Shows every group from the t_グループ一覧 table as a checkable list and ticks the groups already
''' listed in the calling form's ListView1. On back, it rewrites that form's ListView1 with only the
''' ticked rows. The caller must set Opener, and must show this form with an Owner, because
''' Owner.Name decides whether Opener is cast to K_syusei or K_shinki. Clicking a column header
''' re-sorts the list through the nested SortComparer, and btn_group opens K_group0 as a modal child
''' with this form as its opener.
''' </summary>
Public Class k_group1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The form whose ListView1 is read on load and overwritten on back. It must be a K_syusei when
    ''' the owner's Name is "K_syusei" and a K_shinki otherwise, or the CType casts fail.
    ''' </summary>
    Public Opener As System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

#End Region


    Private Sub k_group1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SQL As String
        Dim rs As DAO.Recordset
        Dim ks As K_syusei
        Dim kk As K_shinki
        ' Int16 counters overflow once a list passes 32767 rows.
        Dim c1, c2, c3 As Int16

        SQL = ""
        SQL = SQL & "SELECT t_グループ一覧.* FROM t_グループ一覧;"
        rs = DB.OpenRecordset(SQL)

        ' c1 is used as the index of the item just added, which holds only while ListView1 starts
        ' the load empty. Each row gets the group number as its text and the group name as subitem
        ' 1.
        c1 = 0
        Do Until rs.EOF = True
            ListView1.Items.Add(rs.Fields("グループ番号").Value)
            ListView1.Items(c1).SubItems.Add(rs.Fields("グループ名").Value)
            c1 = c1 + 1
            rs.MoveNext()
        Loop

        rs.Close()
        rs = Nothing

        '呼び出し元判定用
        '新規の場合は初期のリストを作製する
        If Me.Owner.Name = "K_syusei" Then
            ' Rows are matched on the group-number text alone, and Exit For stops at the first
            ' match. For example, opener items "2" and "5" tick this form's rows "2" and "5", and
            ' an opener number with no row here is ignored.
            ks = CType(Opener, K_syusei)
            For c2 = 0 To ks.ListView1.Items.Count - 1
                For c3 = 0 To ListView1.Items.Count - 1
                    If ks.ListView1.Items(c2).Text = ListView1.Items(c3).Text Then
                        ListView1.Items(c3).Checked = True
                        Exit For
                    End If
                Next
            Next
        Else
            ' Same matching as the K_syusei branch. With an empty opener list nothing is ticked.
            kk = CType(Opener, K_shinki)
            If kk.ListView1.Items.Count <> 0 Then
                For c2 = 0 To kk.ListView1.Items.Count - 1
                    For c3 = 0 To ListView1.Items.Count - 1
                        If kk.ListView1.Items(c2).Text = ListView1.Items(c3).Text Then
                            ListView1.Items(c3).Checked = True
                            Exit For
                        End If
                    Next
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the opener's list wholesale with the ticked rows, taken in this list's current
    ''' display order, so any sort applied here carries over.
    ''' </summary>
    Private Sub btn_back_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_back.Click
        Dim kc As K_shinki
        Dim ks As K_syusei
        Dim c1, c2 As Int16

        If Me.Owner.Name = "K_syusei" Then
            ks = CType(Opener, K_syusei)
            ks.ListView1.Items.Clear()

            ' After Clear the opener list is empty, so c1 (0, 1, 2 for three ticked rows) is the
            ' index of the item just added. SubItems(1) copies the group name. With nothing
            ' ticked, the opener's list is left empty.
            c1 = 0
            For c2 = 0 To ListView1.Items.Count - 1
                If ListView1.Items(c2).Checked = True Then
                    ks.ListView1.Items.Add(ListView1.Items(c2).Text)
                    ks.ListView1.Items(c1).SubItems.Add(ListView1.Items(c2).SubItems(1).Text)
                    c1 = c1 + 1
                End If
            Next
        Else
            kc = CType(Opener, K_shinki)
            kc.ListView1.Items.Clear()

            c1 = 0
            For c2 = 0 To ListView1.Items.Count - 1
                If ListView1.Items(c2).Checked = True Then
                    kc.ListView1.Items.Add(ListView1.Items(c2).Text)
                    kc.ListView1.Items(c1).SubItems.Add(ListView1.Items(c2).SubItems(1).Text)
                    c1 = c1 + 1
                End If
            Next
        End If
        ' The form closes on both branches, so back is the only way the choices are saved.
        Me.Close()
    End Sub

    Private Sub btn_group_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_group.Click
        ' This form is passed as both Opener and owner. Nothing here reloads ListView1 after
        ' K_group0 closes.
        Dim mdlg_Input As New K_group0
        mdlg_Input.Opener = Me
        mdlg_Input.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' -1 means no column has been sorted yet, so the first click on any column sorts ascending.
    ''' </summary>
    Private intPrevSortColumn As Integer = -1

    ''' <summary>
    ''' Clicking the same column again toggles the direction, while a new column restarts at
    ''' ascending. For example, clicking column 1, column 1, then column 0 gives ascending,
    ''' descending, then ascending.
    ''' </summary>
    Private Sub ListView1_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        If intPrevSortColumn = e.Column Then
            If ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending Then
                ListView1.Sorting = System.Windows.Forms.SortOrder.Descending
            Else
                ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
            End If
        Else
            ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
            intPrevSortColumn = e.Column
        End If
        ' Group numbers (column 0) are compared as numbers, the names as text.
        ListView1.ListViewItemSorter = New SortComparer(e.Column, If(e.Column = 0, SortComparer.DataTypeEnum.Number, SortComparer.DataTypeEnum.String), ListView1.Sorting)
        ListView1.Sort()
    End Sub
    ''' <summary>
    ''' Orders two ListViewItems by the text of one subitem, read as the chosen data type, and
    ''' negates the result for descending order. Every item must have a subitem at m_ColumnIndex.
    ''' </summary>
    Private Class SortComparer
        Implements IComparer
        Enum DataTypeEnum
            [String]
            Number
            [Date]
            StringIncludedNumber
        End Enum
        Private m_ColumnIndex As Integer
        Private m_DataType As DataTypeEnum
        Private m_SortOrder As SortOrder
        Public Sub New(ByVal ColumnIndex As Integer, _
            ByVal DataType As DataTypeEnum, Optional ByVal SortOrder As SortOrder = SortOrder.Ascending)
            m_ColumnIndex = ColumnIndex
            m_DataType = DataType
            m_SortOrder = SortOrder
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim sx As String
            Dim sy As String
            sx = CType(x, ListViewItem).SubItems(m_ColumnIndex).Text
            sy = CType(y, ListViewItem).SubItems(m_ColumnIndex).Text
            Dim iresult As Integer
            Select Case m_DataType
                Case DataTypeEnum.String
                    iresult = String.Compare(sx, sy)
                ' Text that is not numeric counts as 0, so "abc" sorts level with "0" and below
                ' "5".
                Case DataTypeEnum.Number
                    Dim dx, dy As Decimal
                    If IsNumeric(sx) Then
                        dx = CDec(sx)
                    Else
                        dx = 0
                    End If
                    If IsNumeric(sy) Then
                        dy = CDec(sy)
                    Else
                        dy = 0
                    End If
                    iresult = Decimal.Compare(dx, dy)
                Case DataTypeEnum.Date
                    Dim dtx, dty As Date
                    If IsDate(sx) Then
                        dtx = CDate(sx)
                    Else
                        ' Text that is not a valid date becomes the OLE base date, 30 December
                        ' 1899, and sorts first in ascending order.
                        dtx = Date.FromOADate(0)
                    End If
                    If IsDate(sy) Then
                        dty = CDate(sy)
                    Else
                        dty = Date.FromOADate(0)
                    End If
                    iresult = Date.Compare(dtx, dty)
                Case DataTypeEnum.StringIncludedNumber
                    ' Each fixed word is removed, and the remainder is read as an Int32. For
                    ' example, "第3行" becomes "3", which reads as 3, while anything left that is
                    ' not numeric counts as 0.
                    sx = Replace(sx, "これは", "")
                    sx = Replace(sx, "目のアイテム", "")
                    sx = Replace(sx, "番", "")
                    sx = Replace(sx, "行", "")
                    sx = Replace(sx, "第", "")
                    sx = Replace(sx, "つ", "")

                    sy = Replace(sy, "これは", "")
                    sy = Replace(sy, "目のアイテム", "")
                    sy = Replace(sy, "番", "")
                    sy = Replace(sy, "行", "")
                    sy = Replace(sy, "第", "")
                    sy = Replace(sy, "つ", "")

                    Dim dx, dy As Int32
                    If IsNumeric(Replace(sx, "番目のアイテム", "")) Then
                        dx = CInt(Replace(sx, "番目のアイテム", ""))
                    Else
                        dx = 0
                    End If
                    If IsNumeric(Replace(sy, "番目のアイテム", "")) Then
                        dy = CInt(Replace(sy, "番目のアイテム", ""))
                    Else
                        dy = 0
                    End If
                    If dx < dy Then
                        iresult = -1
                    ElseIf dx > dy Then
                        iresult = 1
                    Else
                        iresult = 0
                    End If
            End Select

            ' Any order other than ascending or descending (SortOrder.None) makes every pair
            ' compare equal.
            If m_SortOrder = SortOrder.Ascending Then
                Return iresult
            ElseIf m_SortOrder = SortOrder.Descending Then
                Return -iresult
            Else
                Return 0
            End If
        End Function

    End Class
End Class
