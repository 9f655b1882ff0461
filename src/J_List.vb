' Shows the active entries of t_登録番号一覧 (those whose 新旧フラグ is False) in an eight-column grid, and
' sends the user on to other forms from there. Load builds the grid with a header row as row 0.
' The detail button and a double-click store the selected row's column 0 in the shared SSNo and
' open J_syusei. Print copies the grid into p_登録番号一覧 and opens J_view. DefInstance keeps one
' shared form instance and rebuilds it once the old one is disposed.
Option Strict Off
Option Explicit On
Friend Class J_List
	Inherits System.Windows.Forms.Form

#Region "アップグレード ウィザードのサポート コード"
	Private Shared m_vb6FormDefInstance As J_List
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As J_List
		Get
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				' The flag is True only while the constructor runs.
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New J_List()
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set(ByVal Value As J_List)
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region

    Private Sub CmdDetail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDetail.Click

        ' Row 0 is the header row added in Load, so a value of zero or less means no data row is
        ' selected.
        If grdList.Row <= 0 Then Exit Sub

        With DefInstance.grdList
            ' Column 0 holds SEQ_登録番号, which was the first field selected in Load.
            SSNo = CStr(DefInstance.grdList.Item(.Row, 0))
        End With

        J_syusei.DefInstance.Show()
        Me.Close()

    End Sub

    Private Sub CmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdNew.Click


        J_shinki.DefInstance.Show()
        Me.Close()

    End Sub

    Private Sub CmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdPrint.Click

        Dim Dia As New J_view

        ' Rows.Count includes the header, so a count of 1 passes this check but copies no rows.
        If grdList.Rows.Count <= 0 Then Exit Sub


        ' The table is emptied first so the report holds only the current grid contents.
        Call DB.Execute("DELETE * FROM p_登録番号一覧;")

		Dim wTab As DAO.Recordset
		Dim r, c As Short

		wTab = DB.OpenRecordset("p_登録番号一覧")
		'印刷用オートナンバーをふる
		For r = 1 To (grdList.Rows.Count - 1)
			wTab.AddNew()
			' Field 0 takes the row number, so grid column c goes to field c+1; for example,
			' column 2 (名称) is trimmed, cut to 30 characters and written to field 3.
			wTab.Fields(0).Value = r
			For c = 0 To grdList.Cols.Count - 1
				Select Case c
					Case 2
						wTab.Fields(c + 1).Value = Mid(Trim(grdList.Item(r, c)), 1, 30)
					Case 4
						wTab.Fields(c + 1).Value = Mid(Trim(grdList.Item(r, c)), 1, 44)
					Case 7
						wTab.Fields(c + 1).Value = Mid(Trim(grdList.Item(r, c)), 1, 22)
					Case Else
						wTab.Fields(c + 1).Value = grdList.Item(r, c)
				End Select
			Next 
			wTab.Update(DAO.UpdateTypeEnum.dbUpdateRegular, False)
		Next 
		wTab.Close()

        Dia.ShowDialog()

    End Sub

    Private Sub CmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReturn.Click


        MainMenu.DefInstance.Show()
        Me.Close()

    End Sub

    Private Sub J_List_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        Dim T As DAO.Recordset
		Dim Sql As String
		Dim strBuf As String
		Dim C, iCol As Short

		'登録番号一覧のグリッドの見出しを表示する。

		With grdList

			' The eight columns match the eight fields in the SELECT below.
			.Cols.Count = 8

			' The header row is added after the grid is cleared, and it becomes fixed only once
			' all rows are loaded.
			.Rows.Count = 0

			.Cols.Fixed = 0

			.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns
			.AutoResize = True
			.AutoSearch = C1.Win.C1FlexGrid.AutoSearchEnum.None
			.AllowEditing = True
			.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.SingleColumn
			.ExtendLastCol = True

			For iCol = 0 To .Cols.Count - 1
				.Cols(iCol).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
			Next

			.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
			' Redraw stays off while rows are added and is turned back on before columns are
			' auto-sized.
			.Redraw = False
			.ScrollOptions = C1.Win.C1FlexGrid.ScrollFlags.ScrollByRowColumn Or C1.Win.C1FlexGrid.ScrollFlags.ShowScrollTips
			.AddItem("No" & vbTab & "登録番号" & vbTab & "名称" & vbTab & "所在地" & vbTab & "電話番号" & vbTab & "系列元売名" & vbTab & "二者三者四者の別" & vbTab & "直近供給先")

			Sql = ""
			Sql = Sql & "SELECT "
			Sql = Sql & "t_登録番号一覧.SEQ_登録番号, t_登録番号一覧.登録番号, t_登録番号一覧.名称, t_登録番号一覧.所在地, t_登録番号一覧.電話番号, "
			Sql = Sql & "t_登録番号一覧.系列名, t_登録番号一覧.二者三者の別, t_登録番号一覧.直近供給先 "
			Sql = Sql & "FROM t_登録番号一覧 WHERE (((t_登録番号一覧.新旧フラグ)=False)) ORDER BY SEQ_登録番号;"
			T = DB.OpenRecordset(Sql)

			While Not T.EOF
				strBuf = ""
				For C = 0 To T.Fields.Count - 1
					' Concatenating with "" turns a Null field into an empty string, and each
					' field is followed by a tab.
					strBuf = strBuf & "" & T.Fields(C).Value & vbTab
				Next C
				.AddItem(strBuf)
				T.MoveNext()
			End While
			T.Close()
			T = Nothing

			.Rows.Fixed = 1

			.Redraw = True

			For C = 0 To 7
				.AutoSizeCol(C)
			Next C
		End With

	End Sub

    Private Sub grdList_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles grdList.DoubleClick


        ' A double-click reuses the detail handler, including its header-row check.
        CmdDetail_Click(cmdDetail, New System.EventArgs())

    End Sub

    Private Sub grdList_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles grdList.KeyPress
        If eventArgs.KeyChar = vbCr Then
            ' Pressing Enter is turned into a Tab keystroke.
            System.Windows.Forms.SendKeys.Send("{TAB}") 'Enterが押されたらTABが押されたのと同じ動作

        End If
    End Sub

End Class
