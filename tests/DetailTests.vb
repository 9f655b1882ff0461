Imports KokuA3System
Imports DataDynamics.ActiveReports

''' <summary>Detail sheets (明細) and their groups, from a summary row in S_hyou.</summary>
Public Class DetailTests

    ''' <summary>
    ''' Detail table that the first save of summary row 1 creates; its name holds the registration
    ''' number inserted in OpenSheet, and its hyphens are why every query wraps it in brackets.
    ''' </summary>
    Private Const Detail1 = "ts_0304_13-1234-01-A_001"
    ''' <summary>
    ''' Compared exactly against the texts that Dialogs records, so a change of wording in the
    ''' program breaks these tests.
    ''' </summary>
    Private Const Saved = "データを保存しました。"
    Private Const Printed = "印刷が完了しました。"

    ''' <summary>A dealer and two purchasers (1 甲野一郎, 2 乙川二郎); an April summary made as the user does
    ''' (総括表 → 新 規 作 成 → S_shinki 作　成) with one row typed in S_hyou: the 5th, Ｎｏ 1, 300 ㍑.</summary>
    Private Shared Function OpenSheet() As S_hyou
        ' Start deletes the database file before MainMenu shows, so these inserts must come after
        ' it and land in a freshly made database.
        UI.Start()
        UI.Exec("INSERT INTO t_登録番号一覧 (登録番号, 名称, 所在地, 電話番号, 系列名, 二者三者の別, 新旧フラグ) VALUES ('13-1234-01-A', '山田石油', '東京都港区', '03-1', '出光興産（株）', '二者', 0)")
        ' Inserted in this order, so picking "1" or "2" in an Ｎｏ column gives 甲野一郎 or 乙川二郎, and
        ' the stored SEQ_購入者 values are 1 and 2.
        UI.Exec("INSERT INTO t_購入者一覧 (氏名, 所在地, 電話番号, 所属農林漁協等組合名, フリガナ) VALUES ('甲野一郎', 'Ａ町１', '0001', '漁協', 'ｺｳﾉ'), ('乙川二郎', 'Ｂ町２', '0002', '農協', 'ｵﾂｶﾜ')")
        UI.Click(MainMenu.DefInstance.CmdSoukatsu)
        UI.Click(S_Menu.DefInstance.btnNew)
        Dim f = UI.OpenForm(Of S_shinki)()
        ' The dealer inserted above is the only one, so item 0 is 山田石油.
        f.ListView1.Items(0).Selected = True
        ' Year 3 and month 04 show up later as the header date 平成０３年０４月, with the day typed in the
        ' summary row.
        f.TxtYear.Text = "3"
        f.CmbMonth.Text = "04"
        f.TxtInputer.Text = "担当"
        Click(f.CmdOK, "Yes")
        Dim hyou = UI.OpenForm(Of S_hyou)()
        ' Summary grid columns used here: 1 day, 2 purchaser number through its drop-down, 7
        ' quantity. Column 8 holds the "..." button that Meisai clicks.
        UI.Edit(hyou.grdList, 1, 1, "5")
        UI.Pick(hyou.grdList, 1, 2, "1")
        UI.Edit(hyou.grdList, 1, 7, "300")
        Return hyou
    End Function

    ''' <summary>Clicks a button as a mouse does, with its message boxes answered; returns their texts.</summary>
    Private Shared Function Click(ByVal b As Button, ParamArray answers() As String) As List(Of String)
        Return UI.Answer(Sub()
                             ' PerformClick alone does not move focus, so without this line an
                             ' edit still open in another control would meet the click handler
                             ' uncommitted.
                             b.Focus()   ' the control left first gets its Leave / LostFocus
                             UI.Click(b)
                         End Sub, answers)
    End Function

    ''' <summary>The "..." of summary row r (save question Yes, note OK) → S_Meisai, given to act, then closed.</summary>
    Private Shared Function Meisai(ByVal hyou As S_hyou, ByVal r As Integer, ByVal act As Action(Of S_Meisai)) As List(Of String)
        ' Dialogs queues "Yes" and "OK" before the form step, so the save question and the note
        ' shown before S_Meisai opens use up both answers, and only then does act run on the form.
        Return UI.Modal(Of S_Meisai)(Sub() UI.ClickCellButton(hyou.grdList, r, 8),
                                     Sub(m)
                                         act(m)
                                         ' Ends the ShowDialog that the cell-button click is
                                         ' blocked in, so Modal can return. Modal then asserts
                                         ' that no queued answer was left unused.
                                         m.Close()
                                     End Sub, "Yes", "OK")
    End Function

    ''' <summary>Types detail rows "MM/dd,Ｎｏ,数量" from grid row 1 on.</summary>
    Private Shared Sub Enter(ByVal g As C1.Win.C1FlexGrid.C1FlexGrid, ParamArray rows() As String)
        ' Entry i goes to grid row i + 1, because row 0 is the heading row.
        For i = 0 To rows.Length - 1
            ' Split on bare commas with no trimming, so entries must read exactly "MM/dd,Ｎｏ,数量",
            ' for example "04/05,1,200".
            Dim p = rows(i).Split(","c)
            UI.Edit(g, i + 1, 1, p(0))
            UI.Pick(g, i + 1, 2, p(1))
            ' The detail grid keeps its quantity in column 6 (S_hyou uses 7). Columns 3 to 5 are
            ' left for the program to fill from the chosen purchaser.
            UI.Edit(g, i + 1, 6, p(2))
        Next
    End Sub

    ''' <summary>総括表 印　　　　刷 → S_print, first sheet 印　刷 → S_view2 明細を表示 → S_print2, given to act (which closes
    ''' it); then S_view2 is closed.</summary>
    Private Shared Sub Print2(ByVal act As Action(Of S_print2))
        UI.Click(S_Menu.DefInstance.BtnPrint)
        ' S_print opens modeless, so it is read from the open forms rather than through Modal.
        Dim list = UI.OpenForm(Of S_print)()
        list.ListView1.Items(0).Selected = True
        ' The two Modal calls nest. The innermost live Dialogs answers, and Dialogs starts an
        ' extra timer inside a step, so S_print2's boxes are still answered while S_view2's step
        ' is running.
        UI.Modal(Of S_view2)(Sub() UI.Click(list.CmdPrint),
                             Sub(v2)
                                 ' act must close S_print2; otherwise the toolbar click never
                                 ' returns and Run gives up after three minutes.
                                 UI.Modal(Of S_print2)(Sub() UI.Tool(v2.Viewer1, "明細を表示"), act)
                                 v2.Close()
                             End Sub)
    End Sub

    ''' <summary>
    ''' Names of the summary table and the detail tables, sorted so that the shorter summary name
    ''' comes first; for example {"ts_0304_13-1234-01-A", Detail1} after one detail save.
    ''' </summary>
    Private Shared Function Tables() As String()
        Return UI.Rows("SELECT name FROM sqlite_master WHERE name LIKE 'ts%' ORDER BY name")
    End Function

    ''' <summary>Clicks 印刷【４枚複写】 and checks what it does: one print job per copy, the completion
    ''' message, and the documents the viewer goes through, labelled on every page: the four copies,
    ''' then an unlabelled one.</summary>
    Private Shared Sub CheckFourCopies(ByVal v As Viewer.Viewer)
        ' Job ids are snapshotted first, so that only the jobs this print adds are counted below.
        Dim before = UI.Jobs()
        Dim docs As List(Of Document.Document) = Nothing
        ' No answers are given, so the completion box is closed with its first button, and exactly
        ' that one message is expected.
        Assert.Equal({Printed}, UI.Answer(Sub() docs = UI.FourCopies(v)))
        ' Except removes the old ids; four new ones means one job per copy. This relies on lpstat
        ' listing finished jobs as well.
        Assert.Equal(4, UI.Jobs().Except(before).Count())
        ' For each document the viewer showed, the tboxType text must be the same on every page,
        ' which is why Single is used twice. The four labels come in order, then a document whose
        ' label is empty.
        Assert.Equal({"（全石協控）", "（県石協控）", "（元売会社控）", "（販売業者控）", ""},
                     docs.Select(Function(x) Enumerable.Range(0, x.Pages.Count).Select(Function(p) UI.Txt(x, p, "tboxType").Single()).Distinct().Single()))
    End Sub

    ' ---- S_Meisai: entering a detail sheet ----

    <Fact>
    Public Sub SavingTheDetailSheetWritesItsTableAndMarksTheSummaryRow()
        ' Run executes the body on the shared STA thread, closes every form afterwards, and
        ' rethrows any failure on the test thread.
        UI.Run(Sub()
                   Dim hyou = OpenSheet()
                   ' seen gets the messages answered while the sheet opens, because Meisai returns
                   ' what Modal recorded.
                   Dim seen = Meisai(hyou, 1, Sub(m)
                                                  ' Before any entry: the date comes from the summary
                                                  ' day and the year/month, 300 is the summary
                                                  ' quantity, lblTable is empty because no table
                                                  ' exists yet, and the dealer boxes start from
                                                  ' purchaser 1 of the summary row.
                                                  Assert.Equal({"総括表日付　平成０３年０４月０５日", "300", "", "甲野一郎", "Ａ町１"},
                                                               {m.lblDate.Text, m.lblSoukatukei.Text, m.lblTable.Text, m.tboxGyousya.Text, m.tboxAddr.Text})
                                                  Enter(m.grdList, "04/05,1,200")
                                                  UI.Edit(m.grdList, 2, 1, "04/07")
                                                  ' Row 2 is chosen by name in column 3 instead of by
                                                  ' number, and column 2 is expected to follow.
                                                  UI.Pick(m.grdList, 2, 3, "乙川二郎")
                                                  UI.Edit(m.grdList, 2, 6, "100")
                                                  ' Column 0 is the row number; columns 3 to 5 come
                                                  ' from t_購入者一覧 for the chosen purchaser.
                                                  Assert.Equal({"1", "04/05", "1", "甲野一郎", "Ａ町１", "0001", "200"}, UI.Cells(m.grdList, 1, 0, 6))
                                                  Assert.Equal({"2", "04/07", "2", "乙川二郎", "Ｂ町２", "0002", "100"}, UI.Cells(m.grdList, 2, 0, 6))
                                                  ' The total 200 + 100 = 300 equals the summary
                                                  ' quantity, so the save below raises no quantity
                                                  ' question.
                                                  Assert.Equal({"300", "2"}, {m.LblKei.Text, m.lblTourokuKensuu.Text})
                                                  Assert.Equal({"明細を保存してもよろしいですか？", Saved}, Click(m.CmdSave, "Yes", "OK"))
                                                  Assert.Equal(Detail1, m.lblTable.Text)
                                                  Click(m.CmdReturn, "Yes")
                                                  Assert.False(m.Visible)
                                              End Sub)
                   Assert.True(hyou.Visible)      ' 戻　　る leaves the user in the summary, with no list opened
                   Assert.Empty(Application.OpenForms.OfType(Of S_List)())
                   ' The save question answered "Yes" and the note answered "OK", in the order
                   ' they appeared before S_Meisai opened.
                   Assert.Equal({"明細の作成を行なう前に現在の内容を保存します。" & vbCr & "よろしいですか",
                                 "販売業者氏名、及び住所は、明細用に修正が可能になっています。" & vbCr & "必要に応じて修正をしてご利用ください。"}, seen)
                   ' Stored dates carry the current year, not year 3, so the prefix is built at
                   ' run time; appending the day digit 5 or 7 completes "/04/05" or "/04/07".
                   Dim y = Date.Today.Year & "/04/0"
                   ' SELECT * yields date|SEQ_購入者|name|address|phone|quantity, with fields joined
                   ' by "|".
                   Assert.Equal({y & "5|1|甲野一郎|Ａ町１|0001|200", y & "7|2|乙川二郎|Ｂ町２|0002|100"}, UI.Rows("SELECT * FROM [" & Detail1 & "]"))
                   ' Summary columns 7 to 11 after the save: quantity, the あり flag, the detail
                   ' table name, and the dealer name and address taken from the detail header.
                   Assert.Equal({"300", "あり", Detail1, "甲野一郎", "Ａ町１"}, UI.Cells(hyou.grdList, 1, 7, 11))
                   Assert.Equal({"1"}, UI.Rows("SELECT 明細 FROM t_総括表一覧"))
                   ' The stored summary row still has its last four fields empty; nothing here
                   ' saves S_hyou again after the detail was written.
                   Assert.Equal("5|1|甲野一郎|Ａ町１|0001|漁協|300||||", UI.Rows("SELECT * FROM [ts_0304_13-1234-01-A]").Single())
               End Sub)
    End Sub

    <Fact>
    Public Sub DetailSaveChecksDayQuantityAndTheSummaryTotal()
        UI.Run(Sub()
                   Dim hyou = OpenSheet()
                   Const Ask = "明細を保存してもよろしいですか？"
                   Meisai(hyou, 1, Sub(m)
                                       Dim g = m.grdList
                                       ' With nothing entered, the save asks first and then
                                       ' refuses; the refusal gets its first button because only
                                       ' one answer is queued.
                                       Assert.Equal({Ask, "データが入力されていません。" & vbCr & "処理を中止します。"}, Click(m.CmdSave, "Yes"))
                                       UI.Pick(g, 1, 2, "1")
                                       UI.Edit(g, 1, 6, "250")
                                       Assert.Empty(UI.Answer(Sub() UI.Edit(g, 1, 1, "12")))     ' not a date: the cell stays empty
                                       ' A rejected value leaves the cell Nothing rather than an
                                       ' empty string.
                                       Assert.Null(g(1, 1))
                                       ' This message breaks its line with vbLf while others use
                                       ' vbCr; the comparison is exact, so the two must not be
                                       ' mixed up.
                                       Assert.Equal({Ask, "日付が未入力です。" & vbLf & "入力をしてください。"}, Click(m.CmdSave, "Yes"))
                                       UI.Edit(g, 1, 1, "04/05")
                                       ' A quantity of 0 counts as an unfilled cell, not as a
                                       ' value.
                                       UI.Edit(g, 1, 6, "0")
                                       Assert.Equal({Ask, "未入力の個所があります。" & vbLf & "入力をしてください。"}, Click(m.CmdSave, "Yes"))
                                       UI.Edit(g, 1, 6, "250")
                                       Const Differ = "総括表の購入数量と明細の購入数量が違います。" & vbCr & "総括表の購入数量を更新しますか？"
                                       ' 250 against the summary's 300 raises the update question;
                                       ' "No" stops the save, so no table is made and the summary
                                       ' quantity stays 300.
                                       Assert.Equal({Ask, Differ, "処理を中止します。"}, Click(m.CmdSave, "Yes", "No"))
                                       Assert.Equal({"", "300"}, {m.lblTable.Text, m.lblSoukatukei.Text})
                                       ' Only the summary table exists, which confirms that the
                                       ' refused save created nothing.
                                       Assert.Single(Tables())
                                       ' "Yes" both saves the detail and sets the summary quantity
                                       ' to the detail total of 250.
                                       Assert.Equal({Ask, Differ, Saved}, Click(m.CmdSave, "Yes", "Yes"))
                                       Assert.Equal({Detail1, "250"}, {m.lblTable.Text, m.lblSoukatukei.Text})
                                   End Sub)
                   ' The summary grid shows the new quantity and the detail flag, and the sheet
                   ' total follows it.
                   Assert.Equal({"250", "あり"}, UI.Cells(hyou.grdList, 1, 7, 8))
                   Assert.Equal("250", hyou.LblKei.Text)
               End Sub)
    End Sub

    ' ---- S_Meisai2: bulk entry ----

    <Fact>
    Public Sub BulkEntryAddsAPurchasersRowsToTheDetailTable()
        UI.Run(Sub()
                   Dim hyou = OpenSheet()
                   Meisai(hyou, 1, Sub(m)
                                       ' Purchaser 1's row is on the sheet before bulk entry, so
                                       ' CmdAll's save has something to store.
                                       Enter(m.grdList, "04/05,1,200")
                                       ' CmdAll first asks to save ("Yes") and then reports the
                                       ' move ("OK"); the S_Meisai2 step is queued after both, so
                                       ' it runs only once the detail is saved.
                                       Dim seen = UI.Modal(Of S_Meisai2)(Sub() UI.Click(m.CmdAll),
                                           Sub(b)
                                               b.CmbKounyu.SelectedItem = "乙川二郎"
                                               ' Lets the combo's change handler run and fill the
                                               ' purchaser boxes before they are read.
                                               Application.DoEvents()
                                               ' Txtdetail 0, 2, 3 and 4 hold number, address,
                                               ' phone and union; index 1 is not checked.
                                               Assert.Equal({"2", "Ｂ町２", "0002", "農協"}, {0, 2, 3, 4}.Select(Function(i) b.Txtdetail(i).Text))
                                               ' Heading row plus one empty row, since 乙川二郎 has no
                                               ' detail rows yet.
                                               Assert.Equal(2, b.grdList.Rows.Count)
                                               UI.Edit(b.grdList, 1, 1, "04/10")
                                               ' The bulk grid keeps date in column 1 and quantity
                                               ' in column 2; typing into the last row adds the row
                                               ' 2 used next.
                                               UI.Edit(b.grdList, 1, 2, "30")
                                               UI.Edit(b.grdList, 2, 1, "04/12")
                                               UI.Edit(b.grdList, 2, 2, "70")
                                               ' 30 + 70.
                                               Assert.Equal("100", b.LblKei.Text)
                                               Assert.Equal({"データを保存しますか", Saved}, Click(b.CmdSave, "Yes", "OK"))
                                               Click(b.cmdReturn, "Yes")
                                               Assert.False(b.Visible)
                                           End Sub, "Yes", "OK")
                                       ' Last is used because the list also holds the save
                                       ' question answered earlier.
                                       Assert.Equal("データの保存が完了しました。" & vbLf & "一括入力画面へと移動します。", seen.Last())
                                       ' Heading, three detail rows and one more row.
                                       Assert.Equal(5, m.grdList.Rows.Count)
                                       ' 乙川二郎's 04/10 row lands as row 2, after the 04/05 row,
                                       ' with the number column renumbered to match.
                                       Assert.Equal({"2", "04/10", "2", "乙川二郎", "Ｂ町２", "0002", "30"}, UI.Cells(m.grdList, 2, 0, 6))
                                       ' 200 + 30 + 70 = 300 over three rows; the table name shows
                                       ' because CmdAll had saved.
                                       Assert.Equal({"300", "3", Detail1}, {m.LblKei.Text, m.lblTourokuKensuu.Text, m.lblTable.Text})
                                   End Sub)
                   Dim y = Date.Today.Year & "/04/"
                   Assert.Equal({y & "05|1|甲野一郎|200", y & "10|2|乙川二郎|30", y & "12|2|乙川二郎|70"},
                                UI.Rows("SELECT 日付, SEQ_購入者, 氏名, 購入数量 FROM [" & Detail1 & "]"))
                   Assert.Equal({"あり", Detail1}, UI.Cells(hyou.grdList, 1, 8, 9))
               End Sub)
    End Sub

    <Fact>
    Public Sub BulkEntryChecksItsRowsAndRenumbersItsOwnGrid()
        UI.Run(Sub()
                   Dim hyou = OpenSheet()
                   Meisai(hyou, 1, Sub(m)
                                       ' This row belongs to 乙川二郎, so the bulk grid for that
                                       ' purchaser starts with it.
                                       Enter(m.grdList, "04/05,2,300")
                                       UI.Modal(Of S_Meisai2)(Sub() UI.Click(m.CmdAll),
                                           Sub(b)
                                               Dim g = b.grdList
                                               b.CmbKounyu.SelectedItem = "乙川二郎"
                                               Application.DoEvents()
                                               ' The saved 04/05 row appears as bulk row 1.
                                               Assert.Equal({"1", "04/05", "300"}, UI.Cells(g, 1, 0, 2))
                                               UI.Edit(g, 2, 1, "04/09")
                                               ' A row with a date but no quantity is rejected;
                                               ' Last skips the save question.
                                               Assert.Equal("購入数量が未入力です。" & vbLf & "必ず入力をしてください。", Click(b.CmdSave, "Yes").Last())
                                               UI.Edit(g, 2, 2, "50")
                                               ' Row 3 gets a quantity and no date, to reach the
                                               ' date check.
                                               UI.Edit(g, 3, 2, "20")
                                               Assert.Equal("日付が未入力です。" & vbLf & "必ず入力をしてください。", Click(b.CmdSave, "Yes").Last())
                                               UI.Edit(g, 3, 1, "04/01")
                                               ' Sorting by the date column moves 04/01 to the top,
                                               ' but the number column keeps its old values 3, 1,
                                               ' 2.
                                               UI.ClickHeader(g, 1)
                                               Assert.Equal({"3", "1", "2"}, {g(1, 0), g(2, 0), g(3, 0)}.Select(Function(v) CStr(v)))
                                               ' Editing after the sort renumbers column 0, so row
                                               ' 1 reads 1 again.
                                               UI.Edit(g, 1, 2, "25")
                                               Assert.Equal({"1", "04/01", "25"}, UI.Cells(g, 1, 0, 2))
                                               ' 25 + 300 + 50.
                                               Assert.Equal("375", b.LblKei.Text)
                                               Click(b.CmdSave, "Yes", "OK")
                                               b.Close()
                                           End Sub, "Yes", "OK")
                                   End Sub)
                   ' substr from the sixth character drops the four-digit year and its slash,
                   ' leaving "MM/dd".
                   Assert.Equal({"04/01|25", "04/05|300", "04/09|50"}, UI.Rows("SELECT substr(日付, 6), 購入数量 FROM [" & Detail1 & "] ORDER BY 日付"))
               End Sub)
    End Sub

    <Fact>
    Public Sub BulkEntryTakesAPurchaserWithoutAUnionAndDeletesAnUpwardSelection()
        UI.Run(Sub()
                   Dim hyou = OpenSheet()
                   ' No union is given, so that field stays NULL, and this purchaser becomes
                   ' number 3 by insertion order.
                   UI.Exec("INSERT INTO t_購入者一覧 (氏名, 所在地, 電話番号, フリガナ) VALUES ('丙山三郎', 'Ｃ町３', '0003', 'ﾍｲﾔﾏ')")
                   Meisai(hyou, 1, Sub(m)
                                       Enter(m.grdList, "04/05,1,300")
                                       UI.Modal(Of S_Meisai2)(Sub() UI.Click(m.CmdAll),
                                           Sub(b)
                                               Dim g = b.grdList
                                               ' With no purchaser chosen, the save shows no box at
                                               ' all; Answer does not require its "Yes" to be used.
                                               Assert.Empty(Click(b.CmdSave, "Yes"))     ' no purchaser chosen: nothing to save
                                               b.CmbKounyu.SelectedItem = "丙山三郎"
                                               Application.DoEvents()
                                               ' The NULL union shows as an empty box.
                                               Assert.Equal({"3", "Ｃ町３", "0003", ""}, {0, 2, 3, 4}.Select(Function(i) b.Txtdetail(i).Text))
                                               For r = 1 To 3
                                                   ' Fills rows 1 to 3 with 04/11 to 04/13 and
                                                   ' quantities 10, 20 and 30.
                                                   UI.Edit(g, r, 1, "04/1" & r)
                                                   UI.Edit(g, r, 2, CStr(r * 10))
                                               Next
                                               ' Puts the cursor on row 3; ShiftClick then extends
                                               ' the selection up to row 2, so the deletion works
                                               ' on an upward range.
                                               g.Select(3, 1)
                                               UI.ShiftClick(g, 2)
                                               Click(b.CmdDelete, "Yes")
                                               ' Rows 2 and 3 went, and row 1 is unchanged.
                                               Assert.Equal({"1", "04/11", "10"}, UI.Cells(g, 1, 0, 2))
                                               ' CObj makes the array Object(), so an integer and a
                                               ' string can be compared together; 3 means heading,
                                               ' the remaining row and one more.
                                               Assert.Equal({3, "10"}, {CObj(g.Rows.Count), b.LblKei.Text})
                                               b.Close()
                                           End Sub, "Yes", "OK")
                                   End Sub)
               End Sub)
    End Sub

    ' ---- deleting a detail sheet ----

    <Fact>
    Public Sub DeletingTheDetailSheetDropsItsTableAndClearsTheSummaryRow()
        UI.Run(Sub()
                   Dim hyou = OpenSheet()
                   Meisai(hyou, 1, Sub(m)
                                       Enter(m.grdList, "04/05,1,300")
                                       ' Meisai closes the form after the save, so the second
                                       ' Meisai reopens the stored sheet.
                                       Click(m.CmdSave, "Yes", "OK")
                                   End Sub)
                   Meisai(hyou, 1, Sub(m)
                                       ' The reopened sheet reloads the table name, row number,
                                       ' date and quantity from Detail1.
                                       Assert.Equal({Detail1, "1", "04/05", "300"}, {m.lblTable.Text}.Concat(UI.Cells(m.grdList, 1, 0, 1)).Concat({CStr(m.grdList(1, 6))}))
                                       ' "No" keeps both the form and the table.
                                       Click(m.CmdMeisaiDelete, "No")
                                       Assert.True(m.Visible)
                                       ' "Yes" and then the note's "OK" drop the table and close
                                       ' the form.
                                       Assert.Equal({"明細表を削除します。よろしいですか？", "削除を続けます。" & vbCr & "削除後、必ず保存をしてください。"},
                                                    Click(m.CmdMeisaiDelete, "Yes", "OK"))
                                       Assert.False(m.Visible)
                                   End Sub)
                   Assert.Equal({"ts_0304_13-1234-01-A"}, Tables())
                   ' The summary quantity stays 300, while the flag, table name, name and address
                   ' are cleared.
                   Assert.Equal({"300", "", "", "", ""}, UI.Cells(hyou.grdList, 1, 7, 11))
               End Sub)
    End Sub

    <Fact>
    Public Sub RowDeleteInS_hyouAsksBeforeDroppingTheDetail()
        UI.Run(Sub()
                   Dim hyou = OpenSheet()
                   Meisai(hyou, 1, Sub(m)
                                       Enter(m.grdList, "04/05,1,300")
                                       Click(m.CmdSave, "Yes", "OK")
                                   End Sub)
                   ' Puts the cursor on the summary row that owns the detail.
                   hyou.grdList.Select(1, 1)
                   Const Ask = "削除される行のデータには明細が含まれています。" & vbCr & "このまま削除を続けますと元に戻すことはできません。" & vbCr & "処理を続けますか？"
                   ' The first question is answered "Yes"; the detail warning is answered "No",
                   ' which cancels the whole delete.
                   Assert.Equal({"選択されたデータを削除してもよろしいですか？", Ask, "削除を中止します。"}, Click(hyou.CmdDelete, "Yes", "No"))
                   Assert.Equal({"あり", Detail1}, UI.Cells(hyou.grdList, 1, 8, 9))
                   Assert.Equal(2, Tables().Length)
                   ' Answered Yes, Yes and then OK; the row goes and its detail table is dropped.
                   Assert.Equal(Ask, Click(hyou.CmdDelete, "Yes", "Yes", "OK")(1))
                   Assert.Equal(2, hyou.grdList.Rows.Count)
                   ' The row now at index 1 has no detail table name.
                   Assert.Null(hyou.grdList(1, 9))
                   Assert.Equal({"ts_0304_13-1234-01-A"}, Tables())
               End Sub)
    End Sub

    ' ---- printing the sheet being edited ----

    <Fact>
    Public Sub PrintPreviewsTheSheetInS_MeisaiViewAndPrintsFourLabelledCopies()
        UI.Run(Sub()
                   Dim hyou = OpenSheet()
                   Meisai(hyou, 1, Sub(m)
                                       ' Twelve rows, where odd days pick purchaser 2 and even
                                       ' days purchaser 1, each with quantity day × 10; for
                                       ' example i = 1 gives "04/01,2,10", and the total is 780.
                                       Enter(m.grdList, Enumerable.Range(1, 12).Select(Function(i) String.Format("04/{0:00},{1},{2}", i, (i Mod 2) + 1, i * 10)).ToArray())
                                       Dim doc As Document.Document = Nothing
                                       UI.Modal(Of S_MeisaiView)(Sub() UI.Click(m.CmdPrint),
                                           Sub(v)
                                               ' Taken before CheckFourCopies, because printing
                                               ' puts other documents through the viewer.
                                               doc = v.Viewer1.Document
                                               CheckFourCopies(v.Viewer1)
                                               UI.Tool(v.Viewer1, "一覧表に戻る")
                                               Assert.False(v.Visible)
                                           End Sub)
                                       ' Eleven rows fit on the first page, so the twelfth starts
                                       ' page 2.
                                       Assert.Equal(2, doc.Pages.Count)
                                       ' The header date here keeps full-width zero-padded numbers
                                       ' and a leading full-width space.
                                       Assert.Equal({"　平成０３年０４月０５日", "Ａ町１", "甲野一郎"}, {"tboxMonth", "tboxHAddress", "tboxHName"}.Select(Function(n) UI.Txt(doc, 0, n).Single()))
                                       Assert.Equal(Enumerable.Range(1, 11).Select(Function(i) "04/" & i.ToString("00")), UI.Txt(doc, 0, "tboxDay"))
                                       ' 04/01 belongs to 乙川二郎 (odd day) and 04/02 to 甲野一郎.
                                       Assert.Equal({"乙川二郎", "甲野一郎"}, UI.Txt(doc, 0, "tboxName").Take(2))
                                       ' Page 2 carries the 04/12 row (120) and then blank lines.
                                       Assert.Equal({"120", ""}, UI.Txt(doc, 1, "tboxSuu").Take(2))
                                       Assert.Equal({"1", "2", "2", "2"}, {UI.Txt(doc, 0, "tboxPage")(0), UI.Txt(doc, 0, "tboxSouPage")(0), UI.Txt(doc, 1, "tboxPage")(0), UI.Txt(doc, 1, "tboxSouPage")(0)})
                                       ' The grand total box is hidden on every page except the
                                       ' last.
                                       Assert.False(UI.Texts(doc, 0, "tboxSoukei").Single().Visible)
                                       Assert.True(UI.Texts(doc, 1, "tboxSoukei").Single().Visible)
                                       Assert.Equal("780", UI.Txt(doc, 1, "tboxSoukei").Single())
                                   End Sub)
                   Dim p = UI.Rows("SELECT * FROM p_明細 ORDER BY [Print SEQ]")
                   ' 22 rows = two pages of 11 each; rows after the twelfth entry are blank.
                   Assert.Equal(22, p.Length)
                   ' Print SEQ numbers the rows; row 13 is the first blank one.
                   Assert.Equal({"1|04/01|乙川二郎|Ｂ町２|0002|10", "12|04/12|甲野一郎|Ａ町１|0001|120", "13|||||"}, {p(0), p(11), p(12)})
                   Assert.Equal({"　平成０３年０４月０５日|Ａ町１|甲野一郎"}, UI.Rows("SELECT * FROM p_明細ヘッダ"))
               End Sub)
    End Sub

    ' ---- printing a stored detail sheet ----

    <Fact>
    Public Sub S_print2PreviewsAStoredDetailSheetInS_view3()
        UI.Run(Sub()
                   Dim hyou = OpenSheet()
                   Meisai(hyou, 1, Sub(m)
                                       ' Entered out of date order; the total 100 + 200 = 300
                                       ' matches the summary, so the save asks no quantity
                                       ' question.
                                       Enter(m.grdList, "04/05,1,100", "04/03,2,200")
                                       ' Only the detail header name changes; the list and the
                                       ' printed header show it, while the purchaser stays 甲野一郎.
                                       m.tboxGyousya.Text = "甲野商店"
                                       Click(m.CmdSave, "Yes", "OK")
                                   End Sub)
                   ' Saves S_hyou before the sheet is printed through the menu.
                   Click(hyou.CmdSave, "Yes", "OK")
                   Dim doc As Document.Document = Nothing
                   Print2(Sub(p2)
                              ' Sub-item texts in order: day, purchaser, quantity, detail table,
                              ' address, header name.
                              Assert.Equal({"5", "甲野一郎", "300", Detail1, "Ａ町１", "甲野商店"},
                                           p2.ListView1.Items.Cast(Of ListViewItem).Single().SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
                              ' Preview with nothing selected only shows this message and opens no
                              ' view.
                              Assert.Equal({"印刷する明細を選択してください。"}, Click(p2.btnPreview))
                              p2.ListView1.Items(0).Selected = True
                              UI.Modal(Of S_view3)(Sub() UI.Click(p2.btnPreview),
                                  Sub(v3)
                                      doc = v3.Viewer1.Document
                                      CheckFourCopies(v3.Viewer1)
                                      UI.Tool(v3.Viewer1, "閉じる")
                                  End Sub)
                              UI.Click(p2.btnReturn)
                          End Sub)
                   Assert.Equal(1, doc.Pages.Count)
                   ' This view writes the date without zero padding or a leading space, unlike
                   ' S_MeisaiView.
                   Assert.Equal({"平成３年４月５日", "Ａ町１", "甲野商店"}, {"tboxMonth", "tboxHAddress", "tboxHName"}.Select(Function(n) UI.Txt(doc, 0, n).Single()))
                   ' The printed rows are in date order, not in entry order.
                   Assert.Equal({"04/03", "04/05", ""}, UI.Txt(doc, 0, "tboxDay").Take(3))
                   Assert.Equal({"200", "100", ""}, UI.Txt(doc, 0, "tboxSuu").Take(3))
                   Assert.Equal("300", UI.Txt(doc, 0, "tboxSoukei").Single())
                   Assert.True(UI.Texts(doc, 0, "tboxSoukei").Single().Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub S_print2CopiesDetailRowsWithoutNameOrAddressFromTheButtonAndADoubleClick()
        UI.Run(Sub()
                   Dim hyou = OpenSheet()
                   Meisai(hyou, 1, Sub(m)
                                       Enter(m.grdList, "04/05,1,100", "04/03,2,200")
                                       Click(m.CmdSave, "Yes", "OK")
                                   End Sub)
                   Click(hyou.CmdSave, "Yes", "OK")
                   UI.Exec("UPDATE [" & Detail1 & "] SET 氏名 = NULL WHERE SEQ_購入者 = 1")     ' as rows from an older version's table may be
                   ' Purchaser 2's row loses its address, so both NULL columns are covered.
                   UI.Exec("UPDATE [" & Detail1 & "] SET 所在地 = NULL WHERE SEQ_購入者 = 2")
                   Print2(Sub(p2)
                              p2.ListView1.Items(0).Selected = True
                              ' Both ways of opening must fill p_明細 the same way; the double click
                              ' is raised through Control.OnDoubleClick, since no mouse is used.
                              For Each open In New Action() {Sub() UI.Click(p2.btnPreview),
                                                             Sub() GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(p2.ListView1, {EventArgs.Empty})}
                                  ' Emptied before each opening, so the check sees only the rows
                                  ' that this opening wrote.
                                  UI.Exec("DELETE FROM p_明細")
                                  UI.Modal(Of S_view3)(open, Sub(v3) UI.Tool(v3.Viewer1, "閉じる"))
                                  ' NULL name and address print as empty fields, while phone and
                                  ' quantity stay; Print SEQ < 3 keeps just the two data rows.
                                  Assert.Equal({"1|04/03|乙川二郎||0002|200", "2|04/05||Ａ町１|0001|100"}, UI.Rows("SELECT * FROM p_明細 WHERE [Print SEQ] < 3 ORDER BY [Print SEQ]"))
                              Next
                              UI.Click(p2.btnReturn)
                          End Sub)
               End Sub)
    End Sub

    ' ---- S_Group1: a group of the sheet's purchasers ----

    <Fact>
    Public Sub S_Group1MakesAGroupOfTheDetailSheetsPurchasers()
        UI.Run(Sub()
                   Dim hyou = OpenSheet()
                   Meisai(hyou, 1, Sub(m)
                                       ' 乙川二郎 has two rows, yet the group list below holds each
                                       ' purchaser once, with 乙川二郎 first.
                                       Enter(m.grdList, "04/05,2,100", "04/06,1,100", "04/07,2,100")
                                       ' "Yes" answers the question btnGroup asks before S_Group1
                                       ' opens; that question is all that seen holds.
                                       Dim seen = UI.Modal(Of S_Group1)(Sub() UI.Click(m.btnGroup),
                                           Sub(g)
                                               Assert.Equal({"2:乙川二郎", "1:甲野一郎"}, g.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & ":" & i.SubItems(1).Text))
                                               g.tboxGroup.Text = "春組"
                                               ' btnCheck checks the listed purchasers; both of
                                               ' them later appear in t_グループ登録リスト.
                                               UI.Click(g.btnCheck)
                                               Assert.Equal({"新規グループの登録が完了しました。" & vbCr & "総括表に戻ります。"}, Click(g.btnOK))
                                               Assert.False(g.Visible)
                                           End Sub, "Yes")
                                       Assert.Equal({"明細表に記載されている購入者を新規のグループとして登録しますか？"}, seen)
                                       ' The detail sheet's group combo then offers the new group
                                       ' after an empty entry.
                                       Assert.Equal({"", "春組"}, m.CmbGroup.Items.Cast(Of String))
                                   End Sub)
                   Assert.Equal({"1|春組|0"}, UI.Rows("SELECT * FROM t_グループ一覧"))
                   ' One registration row per purchaser, giving the purchaser number and group 1.
                   Assert.Equal({"2|1", "1|1"}, UI.Rows("SELECT * FROM t_グループ登録リスト"))
               End Sub)
    End Sub

    <Fact>
    Public Sub S_Group1NeedsPurchasersANewNameAndACheckedPurchaser()
        UI.Run(Sub()
                   Dim hyou = OpenSheet()
                   ' An existing 春組 for the duplicate-name check below.
                   UI.Exec("INSERT INTO t_グループ一覧 (グループ名, 旧グループ番号) VALUES ('春組', 0)")
                   Meisai(hyou, 1, Sub(m)
                                       ' With an empty grid, btnGroup only shows this message and
                                       ' opens no form.
                                       Assert.Equal({"明細表に購入者が入力されていないため、グループ一括登録は使用できません"}, Click(m.btnGroup))
                                       Enter(m.grdList, "04/05,1,300")
                                       ' Answering "No" to the question leaves S_Group1 unopened.
                                       Click(m.btnGroup, "No")
                                       UI.Modal(Of S_Group1)(Sub() UI.Click(m.btnGroup),
                                           Sub(g)
                                               ' The name is checked first, before any purchaser is
                                               ' looked at.
                                               Assert.Equal({"新規グループ名が入力されていません。" & vbCr & "処理を終了します。"}, Click(g.btnOK))
                                               g.tboxGroup.Text = "秋組"
                                               ' With a new name but nothing checked, the purchaser
                                               ' check fails.
                                               Assert.Equal({"購入者が選択されていません。" & vbCr & "処理を終了します。"}, Click(g.btnOK))
                                               g.tboxGroup.Text = "春組"
                                               g.ListView1.Items(0).Checked = True
                                               ' With a purchaser checked, the existing name is
                                               ' refused.
                                               Assert.Equal({"このグループ名は、既に登録してあります。" & vbCr & "名前を変更してください。"}, Click(g.btnOK))
                                               UI.Click(g.btnCancel)
                                           End Sub, "Yes")
                                   End Sub)
                   Assert.Equal({"春組"}, UI.Rows("SELECT グループ名 FROM t_グループ一覧"))
                   ' The refused and cancelled attempts leave the group tables as seeded.
                   Assert.Empty(UI.Rows("SELECT * FROM t_グループ登録リスト"))
               End Sub)
    End Sub

End Class
