' Lists the stored summary tables and lets the user open, delete or sort them. Loading joins the
' index table t_総括表一覧 with t_登録番号一覧 and fills ListView1, one row per summary table. Open and
' Delete both rebuild the physical table name from the first selected row and look it up in the
' index. Open copies that index row into variables declared outside this class before showing
' S_hyou. Column clicks re-sort the list through the nested SortComparer.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms 'テキストボックス関連
Friend Class S_List
	Inherits System.Windows.Forms.Form

	Private Sub CmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdDelete.Click

		Dim itm As ListViewItem
		Dim rd, rd2 As DAO.Recordset
		Dim myNumber As String

		'総括表が選択されているかチェックします

		If Me.ListView1.SelectedItems.Count = 0 Then
			MsgBox("削除する総括表を選択してください。")
			Exit Sub
		End If

		'操作確認
		If MsgBox("選択された総括表を削除してもよろしいですか？", MsgBoxStyle.YesNo, "総括表の削除") = MsgBoxResult.No Then Exit Sub

		' Example: text "０５年０３月" with registration number "123": characters 1–2 "０５" narrow to
		' "05", giving 5 and then "05"; characters 4–5 give "03"; so myTable is "ts_0503_123".
		' Character 3 is the "年" that the Load handler writes.
		myTable = "ts_" & Format(CShort(StrConv(Mid(Me.ListView1.SelectedItems(0).Text, 1, 2), VbStrConv.Narrow)), "00") & Format(CShort(StrConv(Mid(Me.ListView1.SelectedItems(0).Text, 4, 2), VbStrConv.Narrow)), "00") & "_" & Me.ListView1.SelectedItems(0).SubItems(1).Text

		'明細テーブル削除
		rd = DB.OpenRecordset("SELECT 作成年, 作成月, 登録番号, 入力担当者, テーブル名, 明細, 新旧フラグ FROM(t_総括表一覧) WHERE (((テーブル名)='" & Replace(myTable, "'", "''") & "'));")

		' A nonzero 明細 means the summary table's 明細テーブル名 column names detail tables. They are
		' dropped while the summary table still exists, because it is the only place their names
		' are read from.
		If rd.Fields("明細").Value <> 0 Then
			rd2 = DB.OpenRecordset("SELECT * FROM [" & myTable & "] WHERE [" & myTable & "].明細テーブル名 Is Not Null;")
			Do Until rd2.EOF
				DB.TableDefs.Delete(rd2.Fields("明細テーブル名").Value)
				rd2.MoveNext()
			Loop
			rd2.Close()
			rd2 = Nothing
		End If

		'テーブルを削除します

		rd.Delete()
		rd.Close()
		rd = Nothing
		DB.TableDefs.Delete(myTable)
		'リストから削除します

		For Each itm In Me.ListView1.SelectedItems
			Me.ListView1.Items.Remove(itm)
		Next itm
		MsgBox("総括表の削除が完了しました。")
	End Sub

	Private Sub CmdOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdOpen.Click
		Dim rd As DAO.Recordset

		'総括表選択されているか調べる

		If Me.ListView1.SelectedItems.Count = 0 Then
			MsgBox("表示する総括表を選択してください。")
			Exit Sub
		End If

		' Same name derivation as in the Delete handler, so both handlers resolve a row to the
		' same index entry.
		myTable = "ts_" & Format(CShort(StrConv(Mid(Me.ListView1.SelectedItems(0).Text, 1, 2), VbStrConv.Narrow)), "00") & Format(CShort(StrConv(Mid(Me.ListView1.SelectedItems(0).Text, 4, 2), VbStrConv.Narrow)), "00") & "_" & Me.ListView1.SelectedItems(0).SubItems(1).Text

		rd = DB.OpenRecordset("SELECT 作成年, 作成月, 登録番号, 入力担当者, テーブル名, 明細, 新旧フラグ FROM(t_総括表一覧) WHERE (((テーブル名)='" & Replace(myTable, "'", "''") & "'));")
		myYear = CShort(rd.Fields("作成年").Value)
		myMonth = CShort(rd.Fields("作成月").Value)
		myTouroku = CStr(rd.Fields("登録番号").Value)
		myInputer = CStr(rd.Fields("入力担当者").Value)
		myMeisai = CShort(rd.Fields("明細").Value)
		' Both variables receive the same 明細 value. The variables are set before S_hyou is shown,
		' so that form sees the chosen summary table.
		myMeisai2 = CShort(rd.Fields("明細").Value)
		myNewOldFlag = CBool(rd.Fields("新旧フラグ").Value)

		rd.Close()
		rd = Nothing

		' Closing this form after showing the other one hands control to S_hyou.
		S_hyou.DefInstance.Show()
		Me.Close()
	End Sub

	Private Sub CmdReturn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdReturn.Click
		Me.Close()
	End Sub

	Private Sub S_List_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim rd As DAO.Recordset

		Dim i As Short

		' Because of the inner join on both 新旧フラグ and 登録番号, index rows with no matching
		' registration entry do not appear.
		rd = DB.OpenRecordset("SELECT t_総括表一覧.*, t_登録番号一覧.名称, t_登録番号一覧.二者三者の別, t_登録番号一覧.直近供給先 FROM t_総括表一覧 INNER JOIN t_登録番号一覧 ON (t_総括表一覧.新旧フラグ = t_登録番号一覧.新旧フラグ) AND (t_総括表一覧.登録番号 = t_登録番号一覧.登録番号);")
		i = 0
		Do Until rd.EOF
			' The year and month are padded to two digits and converted to full-width, for example
			' 5 and 3 become "０５年０３月". The Open and Delete handlers narrow this text back when
			' they parse it.
			Me.ListView1.Items.Add(StrConv(Format(rd.Fields("作成年").Value, "00") & "年" & Format(rd.Fields("作成月").Value, "00") & "月", VbStrConv.Wide))
			' i is the index of the item just added. As a Short, it overflows past 32767 rows.
			Me.ListView1.Items(i).SubItems.Add(rd.Fields("登録番号").Value)
			Me.ListView1.Items(i).SubItems.Add(rd.Fields("名称").Value)
			Me.ListView1.Items(i).SubItems.Add(rd.Fields("二者三者の別").Value)
			' A null most-recent supplier becomes an empty subitem, which keeps the column count
			' the same on every row.
			If IsDBNull(rd.Fields("直近供給先").Value) Then
				Me.ListView1.Items(i).SubItems.Add("")
			Else
				Me.ListView1.Items(i).SubItems.Add(rd.Fields("直近供給先").Value)
			End If

			rd.MoveNext()
			i = i + CShort(1)
		Loop
		rd.Close()
		rd = Nothing
	End Sub

	Private intPrevSortColumn As Integer = -1

	''' <summary>
	''' Clicking the same column again flips between ascending and descending. A new column always
	''' starts ascending.
	''' </summary>
	Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
		If intPrevSortColumn = e.Column Then
			If Me.ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending Then
				Me.ListView1.Sorting = System.Windows.Forms.SortOrder.Descending
			Else
				Me.ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
			End If
		Else
			Me.ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
			intPrevSortColumn = e.Column
		End If

		' The comparer is always built with the String type, so every column, including dates and
		' numbers, sorts by culture-aware text comparison.
		Me.ListView1.ListViewItemSorter = New SortComparer(e.Column, SortComparer.DataTypeEnum.String, Me.ListView1.Sorting)
		Me.ListView1.Sort()
	End Sub

	Private Class SortComparer
		Implements System.Collections.IComparer

		Public Enum DataTypeEnum
			[String]
			Number
			[Date]
			StringIncludedNumber
		End Enum

		''' <summary>
		''' ソートするコントロールの列番号
		''' </summary>
		Private m_ColumnIndex As Integer

		''' <summary>
		''' 比較しようとしている値のデータ型
		''' </summary>
		Private m_DataType As DataTypeEnum

		''' <summary>
		''' ソート順
		''' </summary>
		Private m_SortOrder As System.Windows.Forms.SortOrder

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <param name="ColumnIndex">ソートするコントロールの列番号</param>
		''' <param name="DataType">ソートの基となるデータ型</param>
		''' <param name="SortOrder">ソート順</param>
		Public Sub New(ByVal ColumnIndex As Integer, ByVal DataType As DataTypeEnum, Optional ByVal SortOrder As System.Windows.Forms.SortOrder = System.Windows.Forms.SortOrder.Ascending)
			m_ColumnIndex = ColumnIndex
			m_DataType = DataType
			m_SortOrder = SortOrder
		End Sub

		''' <summary>
		''' Both items are compared on the text of subitem m_ColumnIndex. Index 0 is the item's own
		''' text.
		''' </summary>
		Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
			Dim intResult As Integer
			Dim strX As String
			Dim strY As String

			strX = CType(x, System.Windows.Forms.ListViewItem).SubItems(m_ColumnIndex).Text
			strY = CType(y, System.Windows.Forms.ListViewItem).SubItems(m_ColumnIndex).Text

			Select Case m_DataType
			Case DataTypeEnum.String
				intResult = String.Compare(strX, strY)
			Case DataTypeEnum.Number
				Dim decX, decY As Decimal

				' Text that does not parse as a number counts as zero, so it sorts together with
				' real zeros.
				If IsNumeric(strX) Then
					decX = CDec(strX)
				Else
					decX = Decimal.Zero
				End If
				If IsNumeric(strY) Then
					decY = CDec(strY)
				Else
					decY = Decimal.Zero
				End If

				intResult = Decimal.Compare(decX, decY)
			Case DataTypeEnum.Date
				Dim datX, datY As Date

				' Text that is not a date falls back to the OLE Automation base date, so it sorts
				' before ordinary dates.
				If IsDate(strX) Then
					datX = CDate(strX)
				Else
					datX = Date.FromOADate(0)
				End If
				If IsDate(strY) Then
					datY = CDate(strY)
				Else
					datY = Date.FromOADate(0)
				End If

				intResult = Date.Compare(datX, datY)
			Case DataTypeEnum.StringIncludedNumber
				Dim intX, intY As Integer

				'以下のように 文字列の前後に 数字が含まれる場合が
				'　これは 0 目のアイテム
				'　0 番目のアイテム
				'　第 0 行
				'　0 つ
				'を比較対象として 0 の部分を取得します

				'元の文字列から例外語を消し込み
				strX = Replace(strX, "これは", "")
				' Example: "第 3 行" loses "第" and "行", leaving " 3 ", which IsNumeric accepts, so
				' it becomes 3. Text that is still non-numeric after stripping counts as 0.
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

				'文字列を評価して数値型にします
				If IsNumeric(Replace(strX, "番目のアイテム", "")) Then
					intX = CInt(Replace(strX, "番目のアイテム", ""))
				Else
					intX = 0
				End If
				If IsNumeric(Replace(strY, "番目のアイテム", "")) Then
					intY = CInt(Replace(strY, "番目のアイテム", ""))
				Else
					intY = 0
				End If

				'比較
				If intX < intY Then
					intResult = -1
				ElseIf intX > intY Then
					intResult = 1
				Else
					intResult = 0
				End If
			End Select

			'並び順に応じて結果を返す
			If m_SortOrder = System.Windows.Forms.SortOrder.Ascending Then
				Return intResult
			ElseIf m_SortOrder = SortOrder.Descending Then
				Return intResult * -1
			Else
				Return 0
			End If
		End Function
	End Class

#Region "Upgrade Support "
	Private Shared m_vb6FormDefInstance As S_List
	Private Shared m_InitializingDefInstance As Boolean
	Public Shared Property DefInstance() As S_List
		Get
			' The instance is created lazily and recreated once the previous one has been
			' disposed, so reopening after Close gives a fresh form.
			If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
				m_InitializingDefInstance = True
				m_vb6FormDefInstance = New S_List
				m_InitializingDefInstance = False
			End If
			DefInstance = m_vb6FormDefInstance
		End Get
		Set
			' Assigning replaces the cached instance. Assigning Nothing makes the next read create
			' a new form.
			m_vb6FormDefInstance = Value
		End Set
	End Property
#End Region 
End Class
