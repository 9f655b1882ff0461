' Handles edits in the purchase grid grdList on form S_hyou. After each edit it writes the row's
' own index into column 0 and then branches on the edited column: it checks a day-of-month, fills
' purchaser fields from t_購入者一覧 by number or by name, or checks a quantity and refreshes the total
' and count labels. It then resizes the columns. Moving into column 4 sends the cursor to column
' 7. Two nested comparers order grid rows by one column's text or number and keep empty cells at
' the end.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Partial Friend Class S_hyou
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Validation failures in columns 1 and 7 show a message and reopen the editor before leaving
	''' with Exit Sub, so those paths skip the column resize at the end.
	''' </summary>
	Private Sub grdList_AfterEdit(ByVal sender As Object, ByVal eventArgs As RowColEventArgs) Handles grdList.AfterEdit

		'オートナンバーが保存されていないので

		'何行目か調べる
		If IsNothing(grdList.Item(eventArgs.Row, 0)) Then
			' Column 0 must equal the row index, so an empty cell or one holding a different
			' number is overwritten with the current row.
			grdList.Item(eventArgs.Row, 0) = eventArgs.Row
		Else
			If CDbl(grdList.Item(eventArgs.Row, 0)) <> eventArgs.Row Then
				'何行目か確認する値をいれてやる
				grdList.Item(eventArgs.Row, 0) = eventArgs.Row
			End If
		End If
		'何行目か調べる　終わり


		If eventArgs.Col = 1 Then

			With S_hyou.DefInstance.grdList
				If Not IsNothing(grdList.Item(eventArgs.Row, 1)) Then
					If IsNumeric(grdList.Item(eventArgs.Row, 1)) = False Then
						MsgBox("文字が混在しています。ご確認ください。", MsgBoxStyle.OkOnly, "入力エラー")
						grdList.Item(eventArgs.Row, 1) = ""
						.StartEditing()
						Exit Sub
					End If

					' LblMonth selects the day limit: 31 for months 1, 3, 5, 7, 8, 10 and 12, and
					' 30 for months 4, 6, 9 and 11. For month 2 the limit is 29 only when LblYear
					' holds one of the listed year values, and 28 otherwise. For example, month 2
					' with year 21 rejects an entry of 29.
					Select Case LblMonth.Text

						Case 1, 3, 5, 7, 8, 10, 12
							' Option Strict Off lets the cell object be compared directly with a
							' number, with the conversion done at run time.
							If grdList.Item(eventArgs.Row, 1) > 31 Or grdList.Item(eventArgs.Row, 1) < 1 Then
								MsgBox("日付が間違っています。ご確認ください。", MsgBoxStyle.OkOnly, "入力エラー")
								grdList.Item(eventArgs.Row, 1) = ""
								.StartEditing()
								Exit Sub
							End If
						Case 4, 6, 9, 11
							If grdList.Item(eventArgs.Row, 1) > 30 Or grdList.Item(eventArgs.Row, 1) < 1 Then
								MsgBox("日付が間違っています。ご確認ください。", MsgBoxStyle.OkOnly, "入力エラー")
								grdList.Item(eventArgs.Row, 1) = ""
								.StartEditing()
								Exit Sub
							End If
						Case 2
							Select Case LblYear.Text
								Case 20, 24, 28, 32, 36, 40, 44
									If grdList.Item(eventArgs.Row, 1) > 29 Or grdList.Item(eventArgs.Row, 1) < 1 Then
										MsgBox("日付が間違っています。ご確認ください。", MsgBoxStyle.OkOnly, "入力エラー")
										grdList.Item(eventArgs.Row, 1) = ""
										.StartEditing()
										Exit Sub
									End If
								Case Else
									If grdList.Item(eventArgs.Row, 1) > 28 Or grdList.Item(eventArgs.Row, 1) < 1 Then
										MsgBox("日付が間違っています。ご確認ください。", MsgBoxStyle.OkOnly, "入力エラー")
										grdList.Item(eventArgs.Row, 1) = ""
										.StartEditing()
										Exit Sub
									End If
							End Select
					End Select

				End If
			End With


		ElseIf eventArgs.Col = 2 Then
			If Not IsNothing(S_hyou.DefInstance.grdList.Item(eventArgs.Row, 2)) Then

				Dim SQL As String
				Dim rs As DAO.Recordset

				SQL = ""
				SQL = SQL & "SELECT "
				SQL = SQL & "SEQ_購入者, 氏名, 所在地, "
				SQL = SQL & "電話番号, 所属農林漁協等組合名 "
				SQL = SQL & "FROM t_購入者一覧 "
				SQL = SQL & "WHERE ("
				SQL = SQL & "("


				SQL = SQL & "(SEQ_購入者)="
				' Val reads only the leading number, so "12a" looks up purchaser 12. Rows whose
				' フリガナ equals the marker text are excluded.
				SQL = SQL & "" & Val(CStr(S_hyou.DefInstance.grdList.Item(eventArgs.Row, 2))) & ")" & " and ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活'))"
				SQL = SQL & ";"

				rs = DB.OpenRecordset(SQL)

				With S_hyou.DefInstance.grdList
					' A number that no listed purchaser has fills nothing.
					If Not rs.EOF Then
						grdList.Item(eventArgs.Row, 3) = rs.Fields("氏名").Value
						grdList.Item(eventArgs.Row, 4) = rs.Fields("所在地").Value
						grdList.Item(eventArgs.Row, 5) = rs.Fields("電話番号").Value
						grdList.Item(eventArgs.Row, 6) = rs.Fields("所属農林漁協等組合名").Value
					End If
				End With
				rs.Close()
				rs = Nothing
			End If

		ElseIf eventArgs.Col = 3 Then

			If S_hyou.DefInstance.grdList.Item(eventArgs.Row, 3) <> "" Then
				Dim SQL As String
				Dim rs As DAO.Recordset

				SQL = ""
				SQL = SQL & "SELECT "
				SQL = SQL & "SEQ_購入者, 氏名, 所在地, "
				SQL = SQL & "電話番号, 所属農林漁協等組合名 "
				SQL = SQL & "FROM t_購入者一覧 "
				SQL = SQL & "WHERE ("
				SQL = SQL & "("


				'氏名がデータが前にある場合
				SQL = SQL & "(氏名)="
				' The name goes in as a double-quoted literal with any inner quote doubled, so 山"田
				' becomes "山""田".
				SQL = SQL & """" & Replace(CStr(S_hyou.DefInstance.grdList.Item(eventArgs.Row, 3)), """", """""") & """" & ") and ((t_購入者一覧.フリガナ)<>'★削除データのため一時復活')) "

				' When several purchasers share a name, the first one in フリガナ order supplies the
				' number and details.
				SQL = SQL & "ORDER BY フリガナ"
				SQL = SQL & ";"

				rs = DB.OpenRecordset(SQL)

				With S_hyou.DefInstance.grdList
					' A name that no listed purchaser has fills nothing.
					If Not rs.EOF Then
						grdList.Item(eventArgs.Row, 2) = rs.Fields("SEQ_購入者").Value
						grdList.Item(eventArgs.Row, 4) = rs.Fields("所在地").Value
						grdList.Item(eventArgs.Row, 5) = rs.Fields("電話番号").Value
						grdList.Item(eventArgs.Row, 6) = rs.Fields("所属農林漁協等組合名").Value
					End If
				End With
				rs.Close()
				rs = Nothing

			End If

		ElseIf eventArgs.Col = 7 Then


			With grdList
				If Not IsNothing(grdList.Item(.Row, 7)) Then
					Dim i As Short, sum As Long
					Dim cnt As Short
					Dim rng As CellRange
					Dim myStyleRed, myStyleBlack As CellStyle

					'グリッドに入力について（すでに入っている行）
					If grdList.Item(.Row, 7) = 0 Then
						' A zero quantity exits here, before the styling and totals, so the labels
						' keep their previous values.
						MsgBox("０（ゼロ）のみが入力されています。ご確認ください。", MsgBoxStyle.OkOnly, "入力エラー")
						grdList.StartEditing()
						Exit Sub
					End If

					' A fractional value differs from its CInt rounding, so 2.5 against 2 shows
					' the message. Processing then continues to the styling and totals.
					If (CDbl(grdList.Item(.Row, 7)) <> CInt(grdList.Item(.Row, 7))) Then
						MsgBox("購入数量（㍑）は整数で入力してください", MsgBoxStyle.OkOnly, "入力エラー")
						grdList.StartEditing()
					End If
					myStyleRed = .Styles("Red")
					myStyleBlack = .Styles("Black")
					myStyleRed = .Styles.Add("Red")
					myStyleRed.ForeColor = System.Drawing.Color.Red
					myStyleBlack = .Styles.Add("Black")
					myStyleBlack.ForeColor = System.Drawing.Color.Black
					rng = .GetCellRange(.Row, 7)

					' Negative quantities are drawn in red; zero and positive quantities are drawn
					' in black.
					If grdList.Item(.Row, 7) < 0 Then
						rng.Style = myStyleRed
					Else
						rng.Style = myStyleBlack
					End If

					'実行機能によってここの値に該当する列を変える必要がある
					sum = 0
					cnt = 0
					' The total and count cover rows 1 to Count-1. For example, quantities 5, -2
					' and 0 give a total of 3 and a count of 2, because only nonzero rows are
					' counted.
					For i = 1 To .Rows.Count - 1
						sum = sum + CLng(grdList.Item(CInt(i), 7))
						If CLng(grdList.Item(CInt(i), 7)) <> 0 Then
							cnt = cnt + 1
						End If
					Next
					LblKei.Text = CStr(sum)
					lblTourokuKensuu.Text = CStr(cnt)
				End If

			End With


		End If

		Dim i_col As Short
		' Columns 0 to 6 fit their contents, and columns 2 and 3 get 20 more width on top of that
		' fit.
		For i_col = 0 To 6
			grdList.AutoSizeCol(i_col)
			If i_col = 2 Or i_col = 3 Then
				grdList.Cols(i_col).Width = grdList.Cols(i_col).Width + 20
			End If
		Next

	End Sub

	Private Sub grdList_BeforeRowColChange(ByVal sender As Object, ByVal eventArgs As RangeEventArgs) Handles grdList.BeforeRowColChange

		' NewRange.c1 is the column being entered. Entering column 4 moves the cursor straight to
		' column 7, the quantity column.
		Dim colNew As Integer = eventArgs.NewRange.c1

		Select Case colNew
			Case 4
				'購入量のセルに移るようにさせる
				With grdList
					.Col = 7
				End With
		End Select
	End Sub

	''' <summary>
	''' Orders grid Row objects by the text in one column, placing Nothing cells after every other
	''' value.
	''' </summary>
	Public Class NullStringComparer
		Implements IComparer
		Private _flex As C1FlexGrid
		Private _order As SortFlags
		Private _col As Integer

		' note that we have to pass the SortColEventArgs object because it is the one
		' keeping track of the SortFlags.Order (ascending/descending)
		Public Sub New(ByVal flex As C1FlexGrid, ByVal e As SortColEventArgs)
			_flex = flex
			' Order and column are captured once here, so each sort event needs a new instance.
			_order = e.Order
			_col = e.Col
		End Sub

		Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
		Implements System.Collections.IComparer.Compare
			' get the row objects from our x,y args
			Dim r1 As Row = DirectCast(x, Row)
			Dim r2 As Row = DirectCast(y, Row)

			' pull out the values to compare.
			Dim s1 As String = r1.Item(_col)
			Dim s2 As String = r2.Item(_col)

			' handle equals quickly
			If s1 = s2 Then Return 0

			' empty strings last
			If s1 Is Nothing Then Return 1
			' Both Nothing checks return before the descending negation, so empty cells stay last
			' whichever direction is chosen.
			If s2 Is Nothing Then Return -1

			' perform several comparisons depending on what is passed in
			Dim ret As Integer = [String].Compare(s1, s2)

			' negate sort order if descending was specified
			If (_order And SortFlags.Descending) <> 0 Then
				ret = -ret
			End If

			Return ret
		End Function
	End Class

	''' <summary>
	''' Orders grid Row objects by the numeric value of one column, placing Nothing cells after
	''' every other value.
	''' </summary>
	Public Class NullNumberComparer
		Implements IComparer
		Private _flex As C1FlexGrid
		Private _order As SortFlags
		Private _col As Integer

		' note that we have to pass the SortColEventArgs object because it is the one
		' keeping track of the SortFlags.Order (ascending/descending)
		Public Sub New(ByVal flex As C1FlexGrid, ByVal e As SortColEventArgs)
			_flex = flex
			_order = e.Order
			_col = e.Col
		End Sub

		Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
		Implements System.Collections.IComparer.Compare
			' get the row objects from our x,y args
			Dim r1 As Row = DirectCast(x, Row)
			Dim r2 As Row = DirectCast(y, Row)

			' pull out the values to compare.
			Dim d1 As Single = r1.Item(_col)
			Dim d2 As Single = r2.Item(_col)

			' The string copies serve only the Nothing checks; the ordering itself uses the Single
			' values.
			Dim s1 As String = r1.Item(_col)
			Dim s2 As String = r2.Item(_col)

			' empty strings last
			If s1 Is Nothing Then Return 1
			If s2 Is Nothing Then Return -1

			' handle equals quickly
			If d1 = d2 Then Return 0

			' perform several comparisons depending on what is passed in
			Dim ret As Integer = Math.Sign(d1 - d2)

			' negate sort order if descending was specified
			If (_order And SortFlags.Descending) <> 0 Then
				ret = -ret
			End If

			Return ret
		End Function
	End Class

End Class
