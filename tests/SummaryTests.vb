Imports System.Reflection
Imports C1.Win.C1FlexGrid
Imports KokuA3System
Imports Doc = DataDynamics.ActiveReports.Document.Document

''' <summary>Summary sheets (総括表) and their groups, from MainMenu through S_Menu.</summary>
Public Class SummaryTests

    ''' <summary>
    ''' Table follows the "ts_{year:00}{month:00}_{number}" pattern that StoredSheet builds, so it
    ''' names the sheet of year 5, month 4 for Dealer. For example, 5 and 4 give
    ''' ts_0504_13-1234-01-A.
    ''' </summary>
    Private Const Dealer = "13-1234-01-A"
    Private Const Table = "ts_0504_13-1234-01-A"

    ' ---- helpers ----

    ''' <summary>A dealer and purchasers SEQ 1 甲野, 2 乙山, 3 丙川 (フリガナ order 乙山, 甲野, 丙川).</summary>
    Private Shared Sub Seed()
        ' Start must run first so the database exists before the inserts. Later assertions rely on
        ' the three purchasers receiving SEQ_購入者 1, 2 and 3 in the order of this insert.
        UI.Start()
        UI.Exec("INSERT INTO t_登録番号一覧 (登録番号, 名称, 所在地, 電話番号, 系列名, 直近供給先, 二者三者の別) VALUES " &
                "('" & Dealer & "', '山田石油', '東京都港区', '03-1', '出光興産（株）', '港油槽所', '二者')")
        UI.Exec("INSERT INTO t_購入者一覧 (氏名, 所在地, 電話番号, 所属農林漁協等組合名, フリガナ) VALUES " &
                "('甲野', 'A町', '0001', '漁協', 'ｺｳﾉ'), ('乙山', 'B町', '0002', '', 'ｵﾂﾔﾏ'), ('丙川', 'C町', '0003', '農協', 'ﾍｲｶﾜ')")
    End Sub

    ''' <summary>A stored sheet: its t_総括表一覧 row and table; rows "日付,SEQ,数量[,明細テーブル名]".</summary>
    Private Shared Sub StoredSheet(year As Integer, month As Integer, meisai As Integer, ParamArray rows() As String)
        ' The year and month are zero-padded to two digits, so the 5 and 4 passed by the tests
        ' produce the same name as Table.
        Dim name = String.Format("ts_{0:00}{1:00}_{2}", year, month, Dealer)
        UI.Exec(String.Format("INSERT INTO t_総括表一覧 (作成年, 作成月, 登録番号, 入力担当者, テーブル名, 明細) VALUES ({0}, {1}, '{2}', '鈴木', '{3}', {4})", year, month, Dealer, name, meisai))
        ' Every stored sheet table gets these eleven columns, the same count that the S_shinki
        ' test expects from a sheet created by the program.
        UI.Exec("CREATE TABLE [" & name & "] (日付 SMALLINT, SEQ_購入者 SMALLINT, 氏名 TEXT, 所在地 TEXT, 電話番号 TEXT, 所属農林漁協等組合名 TEXT, " &
                "購入数量 INTEGER, 明細の有無 TEXT, 明細テーブル名 TEXT, 明細氏名 TEXT, 明細住所 TEXT)")
        For Each r In rows
            Dim p = r.Split(","c)
            ' A fourth field marks the row as having details ('あり') and names its detail table.
            ' Without one, both columns stay NULL.
            Dim detail = If(p.Length > 3, "'あり', '" & p(3) & "'", "NULL, NULL")
            ' Purchaser columns are copied from t_購入者一覧 by SEQ, so Seed must have run. Placeholder
            ' {2} only filters the purchaser; {1} is the day and {3} the quantity. The two
            ' trailing NULLs fill 明細氏名 and 明細住所.
            UI.Exec(String.Format("INSERT INTO [{0}] SELECT {1}, SEQ_購入者, 氏名, 所在地, 電話番号, 所属農林漁協等組合名, {3}, {4}, NULL, NULL " &
                                  "FROM t_購入者一覧 WHERE SEQ_購入者 = {2}", name, p(0), p(1), p(2), detail))
            ' Each named detail table is created empty with a day and a quantity column, so
            ' deleting a sheet or row has a real table to drop.
            If p.Length > 3 Then UI.Exec("CREATE TABLE [" & p(3) & "] (日付 TEXT, 購入数量 INTEGER)")
        Next
    End Sub

    Private Shared Function Menu() As S_Menu
        ' An S_menu that is already open is reused. Otherwise it is opened from MainMenu's
        ' CmdSoukatsu. Either way the caller gets S_Menu.DefInstance.
        If UI.OpenForm(Of S_Menu)() Is Nothing Then UI.Click(MainMenu.DefInstance.CmdSoukatsu)
        Return S_Menu.DefInstance
    End Function

    ''' <summary>S_Menu 新規作成 → S_shinki with the dealer of that number chosen and the fields typed.</summary>
    Private Shared Function Shinki(year As String, month As String, inputer As String, Optional number As String = Dealer) As S_shinki
        UI.Click(Menu().btnNew)
        Dim f = UI.OpenForm(Of S_shinki)()
        ' A number that matches no item leaves nothing selected; the validation test relies on
        ' this by passing "none".
        Choose(f.ListView1, number)
        f.TxtYear.Text = year
        f.CmbMonth.Text = month
        f.TxtInputer.Text = inputer
        Return f
    End Function

    ''' <summary>Creates a sheet through S_shinki; the S_hyou it opens.</summary>
    Private Shared Function NewSheet(Optional year As String = "5", Optional month As String = "04") As S_hyou
        Dim f = Shinki(year, month, "佐藤")
        ' "Yes" answers the confirmation raised by CmdOK, after which the created sheet is
        ' expected open in S_hyou.
        UI.Answer(Sub() UI.Click(f.CmdOK), "Yes")
        Return UI.OpenForm(Of S_hyou)()
    End Function

    ''' <summary>S_Menu 登録履歴／変更・削除 → S_List 表示 of the sheet listed as text.</summary>
    Private Shared Function Open(text As String) As S_hyou
        ' The text is the list item's first column, for example "０５年０４月" for year 5, month 4.
        UI.Click(Menu().btnChange)
        Dim l = UI.OpenForm(Of S_List)()
        Choose(l.ListView1, text)
        UI.Click(l.CmdOpen)
        Return UI.OpenForm(Of S_hyou)()
    End Function

    Private Shared Sub Choose(list As ListView, text As String)
        ' Each item is assigned, so a match is selected and every other item is deselected. An
        ' earlier choice therefore never lingers, and several items with the same text would all
        ' be selected.
        For Each i As ListViewItem In list.Items
            i.Selected = i.Text = text
        Next
    End Sub

    ''' <summary>Types into the grid editor the program reopened after a message and presses Enter
    ''' (no text: presses Esc).</summary>
    Private Shared Sub Retype(g As C1FlexGrid, Optional text As String = Nothing)
        ' The grid's editor is taken to be the first visible TextBox among its child controls.
        ' OnKeyDown is protected, so it is reached through reflection on Control. DoEvents then
        ' lets the grid handle the key before the caller checks it.
        Dim box = g.Controls.OfType(Of TextBox)().First(Function(b) b.Visible)
        If text IsNot Nothing Then box.Text = text
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {New KeyEventArgs(If(text Is Nothing, Keys.Escape, Keys.Enter))})
        Application.DoEvents()
    End Sub

    Private Shared Function FirstLines(msgs As IEnumerable(Of String)) As String()
        ' Each message is cut at its first CR or LF, so assertions compare only the first line. A
        ' message without a line break is kept whole.
        Return msgs.Select(Function(m) m.Split(ControlChars.Lf, ControlChars.Cr)(0)).ToArray()
    End Function

    ' ---- S_shinki: a new sheet ----

    <Fact>
    Public Sub S_shinkiCreatesTheSheetAndItsTableThenOpensS_hyou()
        UI.Run(Sub()
            Seed()
            ' This leftover table has a row but no t_総括表一覧 entry. After CmdOK the table is
            ' expected to be empty and to have the program's eleven columns.
            UI.Exec("CREATE TABLE [" & Table & "] (日付 SMALLINT)")     ' left over, with no listing row
            UI.Exec("INSERT INTO [" & Table & "] VALUES (1)")
            Dim f = Shinki("5", "04", "佐藤")
            Assert.Equal({"登録番号【" & Dealer & "】の"}, FirstLines(UI.Answer(Sub() UI.Click(f.CmdOK), "Yes")))
            Assert.True(f.IsDisposed)
            ' The row's values are joined by "|". Month "04" is stored as 4, and the dealer's 系列名
            ' is copied into the listing row.
            Assert.Equal({"5|4|" & Dealer & "|佐藤|" & Table & "|0|False|出光興産（株）|3"}, UI.Rows("SELECT * FROM t_総括表一覧"))
            Assert.Empty(UI.Rows("SELECT * FROM [" & Table & "]"))
            Assert.Equal(11, DB.OpenRecordset(Table).Fields.Count)
            Dim h = UI.OpenForm(Of S_hyou)()
            Assert.Equal({Dealer, "5", "4", "佐藤", "山田石油", "出光興産（株）", "港油槽所", "東京都港区"},
                         {h.LblTouroku.Text, h.LblYear.Text, h.LblMonth.Text, h.LblInputer.Text, h.LblJigyousyo.Text,
                          h.LblMotouri.Text, h.lblCyokukin.Text, h.lblAdr.Text})
            ' The new sheet's grid holds a fixed row plus one blank entry row. Later tests see the
            ' count grow by one per filled row, so a blank row always stays at the end.
            Assert.Equal(2, h.grdList.Rows.Count)
        End Sub)
    End Sub

    <Fact>
    Public Sub S_shinkiChecksEachFieldAndRefusesADuplicateSheet()
        UI.Run(Sub()
            Seed()
            UI.Exec("INSERT INTO t_登録番号一覧 (登録番号, 名称, 系列名, 二者三者の別) VALUES ('13-1234-02-A', '二号店', 'ＪＸ', '二者')")
            ' This listing row has no matching t_登録番号一覧 row, yet choosing 13-1234-02-A for 5/4 is
            ' refused because of it.
            UI.Exec("INSERT INTO t_総括表一覧 (作成年, 作成月, 登録番号, テーブル名) VALUES (5, 4, '13-1234-06-A', 'ts_0504_13-1234-06-A')")
            Dim f = Shinki("", "", "", "none")
            ' The lambda clicks CmdOK, answers with the given button and returns the first line.
            ' Single fails if the click raises anything other than exactly one message.
            Dim ok = Function(a As String) FirstLines(UI.Answer(Sub() UI.Click(f.CmdOK), a)).Single()
            ' The checks run in a fixed order (number, empty year, non-digit year, a four-digit
            ' year, month, inputer), so fixing one field exposes the next message.
            Assert.Equal("登録番号を選択してください。", ok("OK"))
            Choose(f.ListView1, Dealer)
            Assert.Equal("作成年が未入力です。", ok("OK"))
            f.TxtYear.Text = "R5"
            Assert.Equal("作成年の欄に文字が含まれています。", ok("OK"))
            f.TxtYear.Text = "2023"
            Assert.Equal("作成年が和暦以外（西暦？）で書かれていませんか？", ok("OK"))
            f.TxtYear.Text = "5"
            Assert.Equal("作成月が未選択です。", ok("OK"))
            f.CmbMonth.Text = "04"
            Assert.Equal("担当者が入力されていません。", ok("OK"))
            f.TxtInputer.Text = "佐藤"
            Choose(f.ListView1, "13-1234-02-A")      ' the sheet of 13-1234-06-A counts as its own
            Assert.Equal("登録番号、作成年月ともに同じデータが存在します。", ok("OK"))
            Choose(f.ListView1, Dealer)
            ' Answering "No" to the final confirmation keeps S_shinki open and writes no listing
            ' row, so only the pre-inserted row exists.
            Assert.Equal("登録番号【" & Dealer & "】の", ok("No"))
            Assert.False(f.IsDisposed)
            Assert.Single(UI.Rows("SELECT * FROM t_総括表一覧"))
            Assert.Equal("登録番号【" & Dealer & "】の", ok("Yes"))
            ' A second sheet for the same dealer, year and month is refused even with another
            ' inputer, and the listing keeps two rows.
            Dim again = Shinki("5", "04", "田中")
            Assert.Equal({"登録番号、作成年月ともに同じデータが存在します。"}, FirstLines(UI.Answer(Sub() UI.Click(again.CmdOK))))
            Assert.Equal(2, UI.Rows("SELECT * FROM t_総括表一覧").Length)
        End Sub)
    End Sub

    ' ---- S_List: opening and deleting a stored sheet ----

    <Fact>
    Public Sub S_ListOpensAStoredSheetInS_hyou()
        UI.Run(Sub()
            Seed()
            ' The second row carries a detail table, and the listing's 明細 is 1.
            StoredSheet(5, 4, 1, "9,1,40", "2,2,30," & Table & "_001")
            UI.Click(Menu().btnChange)
            Dim l = UI.OpenForm(Of S_List)()
            Assert.Equal({"０５年０４月", Dealer, "山田石油", "二者", "港油槽所"}, l.ListView1.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))
            ' Without a selection, CmdOpen only shows the prompt and keeps S_List open.
            Assert.Equal({"表示する総括表を選択してください。"}, FirstLines(UI.Answer(Sub() UI.Click(l.CmdOpen))))
            l.ListView1.Items(0).Selected = True
            UI.Click(l.CmdOpen)
            Assert.True(l.IsDisposed)
            Dim h = UI.OpenForm(Of S_hyou)()
            Assert.Equal({"5", "4", "鈴木"}, {h.LblYear.Text, h.LblMonth.Text, h.LblInputer.Text})
            ' The count is the fixed row, two data rows and the blank row. The grid keeps the
            ' stored order here, day 9 before day 2.
            Assert.Equal(4, h.grdList.Rows.Count)
            Assert.Equal({"1", "9", "1", "甲野", "A町", "0001", "漁協", "40", "", "", "", ""}, UI.Cells(h.grdList, 1, 0, 11))
            Assert.Equal({"2", "2", "2", "乙山", "B町", "0002", "", "30", "あり", Table & "_001", "", ""}, UI.Cells(h.grdList, 2, 0, 11))
            ' 40 + 30 gives a total of 70 over 2 rows.
            Assert.Equal({"70", "2"}, {h.LblKei.Text, h.lblTourokuKensuu.Text})
        End Sub)
    End Sub

    <Fact>
    Public Sub S_ListDeletesASheetWithItsTableAndDetailTables()
        UI.Run(Sub()
            Seed()
            ' The 5/4 sheet owns two detail tables, and the 5/5 sheet has none; only the first
            ' should disappear.
            StoredSheet(5, 4, 2, "2,2,30," & Table & "_001", "3,3,5," & Table & "_002", "4,1,6")
            StoredSheet(5, 5, 0, "1,1,7")
            UI.Click(Menu().btnChange)
            Dim l = UI.OpenForm(Of S_List)()
            Assert.Equal({"削除する総括表を選択してください。"}, FirstLines(UI.Answer(Sub() UI.Click(l.CmdDelete))))
            l.ListView1.Items(0).Selected = True
            ' Answering "No" keeps both list items.
            Assert.Equal({"選択された総括表を削除してもよろしいですか？"}, FirstLines(UI.Answer(Sub() UI.Click(l.CmdDelete), "No")))
            Assert.Equal(2, l.ListView1.Items.Count)
            Assert.Equal({"選択された総括表を削除してもよろしいですか？", "総括表の削除が完了しました。"}, FirstLines(UI.Answer(Sub() UI.Click(l.CmdDelete), "Yes")))
            Assert.Equal({"０５年０５月"}, l.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
            Assert.Equal({"ts_0505_13-1234-01-A"}, UI.Rows("SELECT テーブル名 FROM t_総括表一覧"))
            ' The LIKE 'ts%' pattern also matches the detail tables Table_001 and Table_002, so
            ' this check proves that those tables were dropped with the sheet table.
            Assert.Equal({"ts_0505_13-1234-01-A"}, UI.Rows("SELECT name FROM sqlite_master WHERE type = 'table' AND name LIKE 'ts%'"))
        End Sub)
    End Sub

    ' ---- S_hyou: entering rows ----

    <Fact>
    Public Sub S_hyouFillsRowsFromTheNumberOrNameInsertsDeletesSavesAndReturns()
        UI.Run(Sub()
            Seed()
            Dim h = NewSheet()
            Dim g = h.grdList
            ' Picking a SEQ in column 2 fills the name, address, phone and union columns from
            ' t_購入者一覧. The second row is filled the other way, by picking the name in column 3. A
            ' negative quantity is accepted.
            UI.Edit(g, 1, 1, "3")
            UI.Pick(g, 1, 2, "2")
            UI.Edit(g, 1, 7, "100")
            UI.Edit(g, 2, 1, "5")
            UI.Pick(g, 2, 3, "甲野")
            UI.Edit(g, 2, 7, "-20")
            Assert.Equal(4, g.Rows.Count)
            Assert.Equal({"1", "3", "2", "乙山", "B町", "0002", "", "100"}, UI.Cells(g, 1, 0, 7))
            Assert.Equal({"2", "5", "1", "甲野", "A町", "0001", "漁協", "-20"}, UI.Cells(g, 2, 0, 7))
            ' 100 + (-20) gives 80 over 2 rows.
            Assert.Equal({"80", "2"}, {h.LblKei.Text, h.lblTourokuKensuu.Text})

            g.Select(1, 1)
            UI.Click(h.CmdInsert)
            ' Inserting with row 1 selected places the blank row below it, at row 2, and renumbers
            ' the serial column 1, 2, 3.
            Assert.Equal({"1", "2", "3"}, {CStr(g(1, 0)), CStr(g(2, 0)), CStr(g(3, 0))})
            Assert.Null(g(2, 1))
            UI.Edit(g, 2, 1, "4")
            UI.Pick(g, 2, 2, "3")
            UI.Edit(g, 2, 7, "30")
            ' 100 - 20 + 30 gives 110 over 3 rows.
            Assert.Equal({"110", "3"}, {h.LblKei.Text, h.lblTourokuKensuu.Text})
            g.Select(1, 1)
            ' Deleting row 1 (day 3, quantity 100) leaves 10 over 2 rows, and the row with day 4
            ' moves up to row 1.
            Assert.Equal({"選択されたデータを削除してもよろしいですか？"}, FirstLines(UI.Answer(Sub() UI.Click(h.CmdDelete), "Yes")))
            Assert.Equal({"10", "2"}, {h.LblKei.Text, h.lblTourokuKensuu.Text})
            Assert.Equal({"1", "4", "3", "丙川"}, UI.Cells(g, 1, 0, 3))
            g.Select(1, 1)
            UI.Click(h.CmdInsert)    ' left blank: not saved

            Assert.Equal({"総括表を保存してもよろしいですか？", "データを保存しました。"}, FirstLines(UI.Answer(Sub() UI.Click(h.CmdSave), "Yes")))
            ' The blank inserted row is skipped. Each saved row holds the day, SEQ, the copied
            ' purchaser fields and the quantity, followed by four empty detail columns.
            Assert.Equal({"4|3|丙川|C町|0003|農協|30||||", "5|1|甲野|A町|0001|漁協|-20||||"}, UI.Rows("SELECT * FROM [" & Table & "]"))
            ' Returning from a sheet created through S_shinki still lands on a visible S_List.
            Assert.Equal({"保存はされましたか？"}, FirstLines(UI.Answer(Sub() UI.Click(h.CmdReturn), "Yes")))
            Assert.True(h.IsDisposed)
            Assert.True(UI.OpenForm(Of S_List)().Visible)
        End Sub)
    End Sub

    <Fact>
    Public Sub S_hyouChecksTheDayForTheMonthAndTheQuantityAndKeepsUnsavedRows()
        UI.Run(Sub()
            Seed()
            Dim h As S_hyou = Nothing
            ' Each case gives a year, a month, a rejected day and the last accepted day. February
            ' accepts 29 in year 20 but only 28 in year 21, and April stops at 30.
            For Each c In {({"21", "02", "29", "28"}), ({"20", "02", "30", "29"}), ({"5", "04", "31", "30"})}
                ' The previous S_hyou is closed before the next sheet is created.
                If h IsNot Nothing Then UI.Answer(Sub() UI.Click(h.CmdReturn), "Yes")
                h = NewSheet(c(0), c(1))
                ' The rejected day raises the message, leaves the cell empty and reopens the
                ' editor. Retype then enters the valid day without a message, and the day is
                ' stored as an Integer.
                Assert.Equal({"日付が間違っています。ご確認ください。"}, FirstLines(UI.Answer(Sub() UI.Edit(h.grdList, 1, 1, c(2)))))
                Assert.Null(h.grdList(1, 1))
                Assert.Empty(FirstLines(UI.Answer(Sub() Retype(h.grdList, c(3)))))
                Assert.Equal(CInt(c(3)), h.grdList(1, 1))
            Next
            Dim g = h.grdList
            UI.Pick(g, 1, 2, "1")
            Dim save = Function() FirstLines(UI.Answer(Sub() UI.Click(h.CmdSave), "Yes"))
            ' Non-numeric text raises no message and leaves the cell empty, so saving reports a
            ' missing entry.
            Assert.Empty(UI.Answer(Sub() UI.Edit(g, 1, 7, "abc")))     ' not a number: the cell stays empty
            Assert.Null(g(1, 7))
            Assert.Equal({"総括表を保存してもよろしいですか？", "未入力の個所があります。"}, save())
            ' Without text, Retype presses Esc to close the editor reopened after the message.
            Retype(g)
            Assert.Equal({"０（ゼロ）のみが入力されています。ご確認ください。"}, FirstLines(UI.Answer(Sub() UI.Edit(g, 1, 7, "0"))))
            Retype(g)
            ' Although entering 0 showed a warning, the 0 stayed in the cell, so saving reports it
            ' again.
            Assert.Equal({"総括表を保存してもよろしいですか？", "０（ゼロ）と入力されています。ご確認ください。"}, save())
            Retype(g)
            ' Neither refused save wrote any row.
            Assert.Empty(UI.Rows("SELECT * FROM [" & Table & "]"))
            ' Answering "No" keeps S_hyou open, while "Yes" closes it and discards the unsaved
            ' row.
            Assert.Equal({"保存はされましたか？"}, FirstLines(UI.Answer(Sub() UI.Click(h.CmdReturn), "No")))
            Assert.True(h.Visible)
            UI.Answer(Sub() UI.Click(h.CmdReturn), "Yes")        ' leaves without the unsaved row
            Assert.True(h.IsDisposed)
            Assert.Empty(UI.Rows("SELECT * FROM [" & Table & "]"))
        End Sub)
    End Sub

    <Fact>
    Public Sub DeletingARowWithDetailsDropsItsTableAndReturnWaitsForASave()
        UI.Run(Sub()
            Seed()
            StoredSheet(5, 4, 1, "4,1,10", "3,2,30," & Table & "_001")
            Dim h = Open("０５年０４月")
            ' The lambda answers "Yes" to the first confirmation and then the given button to the
            ' detail warning. Skip(1) drops the first confirmation from the result.
            Dim del = Function(a As String) FirstLines(UI.Answer(Sub() UI.Click(h.CmdDelete), "Yes", a)).Skip(1)
            ' Row 2 holds details. Whether the selection is extended downward or upward, the range
            ' covers it, and "No" cancels the whole delete.
            For Each sel In {New Integer() {1, 2}, New Integer() {2, 1}}          ' the row with details below the cursor, then above it
                h.grdList.Select(sel(0), 1)
                UI.ShiftClick(h.grdList, sel(1))
                Assert.Equal({"削除される行のデータには明細が含まれています。", "削除を中止します。"}, del("No"))
            Next
            Assert.Equal(4, h.grdList.Rows.Count)
            h.grdList.Select(2, 1)
            Assert.Equal({"削除される行のデータには明細が含まれています。", "削除を続けます。"}, del("Yes"))
            Assert.Equal({"1", "4", "1", "甲野"}, UI.Cells(h.grdList, 1, 0, 3))
            ' The detail table is dropped as soon as the row is deleted, before any save.
            Assert.Empty(UI.Rows("SELECT name FROM sqlite_master WHERE name = '" & Table & "_001'"))
            ' After a row with details is removed, Return insists on a save and S_hyou stays open.
            Assert.Equal({"保存はされましたか？", "明細が追加されているようですので、保存ボタンをクリックしてください。"},
                         FirstLines(UI.Answer(Sub() UI.Click(h.CmdReturn), "Yes")))
            Assert.True(h.Visible)
            UI.Answer(Sub() UI.Click(h.CmdSave), "Yes")
            Assert.Equal({"4|1|10"}, UI.Rows("SELECT 日付, SEQ_購入者, 購入数量 FROM [" & Table & "]"))
            ' Saving keeps the listing's 明細 at 1 even though no detail table remains.
            Assert.Equal({"1"}, UI.Rows("SELECT 明細 FROM t_総括表一覧"))       ' the last detail table's serial stays
            UI.Answer(Sub() UI.Click(h.CmdReturn), "Yes")
            Assert.True(h.IsDisposed)
            ' A fresh sheet has no detail change, so Return closes it straight away.
            h = NewSheet("5", "05")          ' a new sheet has no details to save
            Assert.Equal({"保存はされましたか？"}, FirstLines(UI.Answer(Sub() UI.Click(h.CmdReturn), "Yes")))
            Assert.True(h.IsDisposed)
        End Sub)
    End Sub

    ' ---- S_hyou2: bulk entry ----

    <Fact>
    Public Sub S_hyou2EntersAPurchasersRowsIntoTheSameTable()
        UI.Run(Sub()
            Seed()
            ' With a NULL union, the purchaser's union box is expected to show an empty string.
            UI.Exec("UPDATE t_購入者一覧 SET 所属農林漁協等組合名 = NULL WHERE SEQ_購入者 = 2")   ' as an old version's data may leave it
            UI.Exec("INSERT INTO t_グループ一覧 (グループ名, 旧グループ番号) VALUES ('A班', 0)")
            ' The row links purchaser SEQ 1 to group number 1, in the same column order that the
            ' group test reads back.
            UI.Exec("INSERT INTO t_グループ登録リスト VALUES (1, 1)")
            Dim h = NewSheet()
            UI.Edit(h.grdList, 1, 1, "1")
            UI.Pick(h.grdList, 1, 2, "1")
            UI.Edit(h.grdList, 1, 7, "10")
            ' CmdAll saves the open sheet first, then closes S_hyou and opens S_hyou2 on the same
            ' year and month.
            Assert.Equal({"一括入力の画面へ移る前に現在の内容を保存します。", "データの保存が完了しました。"}, FirstLines(UI.Answer(Sub() UI.Click(h.CmdAll), "Yes")))
            Assert.True(h.IsDisposed)
            Dim s = UI.OpenForm(Of S_hyou2)()
            Assert.Equal({"5", "4"}, {s.LblYear.Text, s.LblMonth.Text})
            s.CmbKounyu.SelectedItem = "乙山"
            Assert.Equal({"2", "B町", "0002", ""}, {s.Txtdetail(0).Text, s.Txtdetail(2).Text, s.Txtdetail(3).Text, s.Txtdetail(4).Text})
            Dim g = s.grdList
            ' The bulk grid starts with a fixed row and one blank row.
            Assert.Equal(2, g.Rows.Count)
            UI.Edit(g, 1, 1, "7")
            UI.Edit(g, 1, 2, "50")
            UI.Edit(g, 2, 1, "8")
            Dim save = Function() FirstLines(UI.Answer(Sub() UI.Click(s.CmdSave), "Yes"))
            ' The second row has no quantity, so nothing is saved.
            Assert.Equal({"データを保存しますか", "未入力の個所があります。"}, save())
            UI.Edit(g, 2, 2, "-5")
            ' 50 + (-5) gives 45, and the label carries a trailing space.
            Assert.Equal("45 ", s.LblKei.Text)
            Assert.Equal({"データを保存しますか", "データを保存しました。"}, save())
            ' The bulk rows go into the same sheet table as the row entered in S_hyou, copying the
            ' purchaser's name and address.
            Dim saved = {"1|1|甲野|A町|10", "7|2|乙山|B町|50", "8|2|乙山|B町|-5"}
            Assert.Equal(saved, UI.Rows("SELECT 日付, SEQ_購入者, 氏名, 所在地, 購入数量 FROM [" & Table & "] ORDER BY 日付"))
            g.Select(2, 1)
            ' Deleting the two rows only clears them from the grid; the stored rows stay, as the
            ' query below confirms.
            UI.ShiftClick(g, 1)                          ' both rows, selected upward
            UI.Answer(Sub() UI.Click(s.CmdDelete), "Yes")
            Assert.Equal(2, g.Rows.Count)
            ' Choosing a group clears the purchaser, so CmdSave then raises no message.
            s.CmbGroup.SelectedItem = "A班"               ' no purchaser chosen now: saving has nothing to write
            Assert.Empty(UI.Answer(Sub() UI.Click(s.CmdSave), "Yes"))
            Assert.Equal(saved, UI.Rows("SELECT 日付, SEQ_購入者, 氏名, 所在地, 購入数量 FROM [" & Table & "] ORDER BY 日付"))
            s.CmbKounyu.SelectedItem = "甲野"
            ' Selecting a purchaser loads that purchaser's stored rows, here day 1 with quantity
            ' 10.
            Assert.Equal({"1", "1", "10"}, UI.Cells(g, 1, 0, 2))
            Assert.Equal({"作成ボタンを押して保存した後、"}, FirstLines(UI.Answer(Sub() UI.Click(s.cmdReturn), "Yes")))
            Assert.True(s.IsDisposed)
            h = UI.OpenForm(Of S_hyou)()
            ' S_hyou reopens with three data rows plus the fixed and blank rows, giving 5 rows and
            ' a total of 10 + 50 - 5 = 55.
            Assert.Equal({5, "55"}, {h.grdList.Rows.Count, h.LblKei.Text})
        End Sub)
    End Sub

    ' ---- printing ----

    <Fact>
    Public Sub S_hyouPrintPreviewsTheGridInS_view1AndPrintsFourLabelledCopies()
        UI.Run(Sub()
            Seed()
            ' Row i has day i, SEQ (i Mod 3) + 1 and quantity i * 10, so the quantities sum to 780
            ' over 12 rows.
            StoredSheet(5, 4, 0, Enumerable.Range(1, 12).Select(Function(i) String.Format("{0},{1},{2}", i, (i Mod 3) + 1, i * 10)).ToArray())
            Dim h = Open("０５年０４月")
            Dim doc As Doc = Nothing, copies As List(Of Doc) = Nothing
            Dim before = UI.Jobs()
            Dim msgs = UI.Modal(Of S_view1)(Sub() UI.Click(h.CmdPrint),
                Sub(f)
                    doc = f.Viewer1.Document
                    ' UI.Modal runs this handler while the preview is open. The four copies are
                    ' collected first, then the check print is made and the viewer is closed.
                    copies = UI.FourCopies(f.Viewer1)
                    UI.Tool(f.Viewer1, "印刷【確認用】")
                    UI.Tool(f.Viewer1, "一覧表に戻る")
                End Sub)
            Assert.Equal({"印刷が完了しました。"}, FirstLines(msgs))
            Assert.Equal(5, UI.Jobs().Except(before).Count())   ' four copies, then the check print
            ' The first page lists days 1 to 11, so the twelfth row starts page 2, followed by ten
            ' blank lines.
            Assert.Equal(2, doc.Pages.Count)
            ' The registration number is printed split at its hyphens into three boxes.
            Assert.Equal({"13", "1234", "01", "（ 平成５年４月分 ）", "出光興産（株）", "港油槽所", "東京都港区", "山田石油　　印"},
                         {"tboxKenCode", "tboxGyouCode", "tboxMotoCode", "tboxMonth", "tboxMotouri", "tboxCOffice", "tboxHAddress", "tboxHName"}.Select(Function(n) UI.Txt(doc, 0, n).Single()))
            Assert.Equal(Enumerable.Range(1, 11).Select(Function(i) CStr(i)), UI.Txt(doc, 0, "tboxDay"))
            Assert.Equal({"12", "", "", "", "", "", "", "", "", "", ""}, UI.Txt(doc, 1, "tboxDay"))
            ' Days 1 and 2 map to SEQ (1 Mod 3) + 1 = 2 and (2 Mod 3) + 1 = 3.
            Assert.Equal({"乙山", "丙川"}, UI.Txt(doc, 0, "tboxName").Take(2))
            ' The grand total is shown only on the last page.
            Assert.False(UI.Texts(doc, 0, "tboxSoukei").Single().Visible)
            Assert.True(UI.Texts(doc, 1, "tboxSoukei").Single().Visible)
            Assert.Equal({"780", "2", "2"}, {"tboxSoukei", "tboxPage", "tboxSouPage"}.Select(Function(n) UI.Txt(doc, 1, n).Single()))
            ' The first four documents carry their copy labels, and the fifth carries an empty
            ' label.
            Assert.Equal({"（全石協控）", "（県石協控）", "（元売会社控）", "（販売業者控）", ""}, copies.Select(Function(x) UI.Txt(x, 0, "tboxType").Single()))
            Assert.Equal("（販売業者控）", UI.Txt(copies(3), 1, "tboxType").Single())
            Assert.True(copies.All(Function(x) x.Pages.Count = 2))
        End Sub)
    End Sub

    <Fact>
    Public Sub S_printPreviewsAStoredSheetInS_view2WithItsDetailButtonOnlyWhenItHasDetails()
        UI.Run(Sub()
            Seed()
            ' The total is 40 + 30 + 5 = 75. The preview lists the rows by day: 2, 2, 9.
            StoredSheet(5, 4, 0, "9,1,40", "2,2,30", "2,1,5")
            StoredSheet(5, 5, 1, "3,3,7,ts_0505_13-1234-01-A_001")
            UI.Click(Menu().BtnPrint)
            Dim p = UI.OpenForm(Of S_print)()
            Assert.Equal({"印刷する総括表を選択してください。"}, FirstLines(UI.Answer(Sub() UI.Click(p.CmdPrint))))
            Dim captions As String() = Nothing
            Dim doc As Doc = Nothing, copies As List(Of Doc) = Nothing
            Dim before = UI.Jobs()
            Choose(p.ListView1, "０５年０４月")
            Dim msgs = UI.Modal(Of S_view2)(Sub() UI.Click(p.CmdPrint),
                Sub(f)
                    captions = f.Viewer1.Toolbar.Items.OfType(Of ToolStripButton)().Select(Function(b) b.Text).ToArray()
                    doc = f.Viewer1.Document
                    copies = UI.FourCopies(f.Viewer1)
                    UI.Tool(f.Viewer1, "一覧表に戻る")
                End Sub)
            Assert.Equal({"印刷が完了しました。"}, FirstLines(msgs))
            ' Only the four copies are printed here; no check print is made.
            Assert.Equal(4, UI.Jobs().Except(before).Count())
            ' The detail button is missing for a sheet whose 明細 is 0 and appears for the 5/5
            ' sheet, whose 明細 is 1.
            Assert.DoesNotContain("明細を表示", captions)
            Assert.Equal({"印刷【４枚複写】", "印刷【確認用】", "一覧表に戻る"}, captions.Skip(captions.Length - 3))
            Assert.Equal(1, doc.Pages.Count)
            Assert.Equal({"2", "2", "9", ""}, UI.Txt(doc, 0, "tboxDay").Take(4))
            Assert.Equal({"甲野", "乙山", "甲野"}, UI.Txt(doc, 0, "tboxName").Take(3))
            Assert.Equal({"（ 平成５年４月分 ）", "75"}, {UI.Txt(doc, 0, "tboxMonth").Single(), UI.Txt(doc, 0, "tboxSoukei").Single()})
            Assert.Equal({"（全石協控）", "（県石協控）", "（元売会社控）", "（販売業者控）", ""}, copies.Select(Function(x) UI.Txt(x, 0, "tboxType").Single()))

            Choose(p.ListView1, "０５年０５月")
            UI.Modal(Of S_view2)(Sub() UI.Click(p.CmdPrint),
                Sub(f)
                    captions = f.Viewer1.Toolbar.Items.OfType(Of ToolStripButton)().Select(Function(b) b.Text).ToArray()
                    UI.Tool(f.Viewer1, "一覧表に戻る")
                End Sub)
            Assert.Equal({"印刷【４枚複写】", "印刷【確認用】", "明細を表示", "一覧表に戻る"}, captions.Skip(captions.Length - 4))
        End Sub)
    End Sub

    ' ---- groups ----

    <Fact>
    Public Sub S_GroupMakesAGroupOfTheSheetsPurchasers()
        UI.Run(Sub()
            Seed()
            ' The existing group takes number 1, so the new group is expected as number 2.
            UI.Exec("INSERT INTO t_グループ一覧 (グループ名, 旧グループ番号) VALUES ('既存班', 0)")
            Dim h = NewSheet()
            ' A sheet without purchasers refuses group registration.
            Assert.Equal({"総括表に購入者が入力されていないため、グループ一括登録は使用できません"}, FirstLines(UI.Answer(Sub() UI.Click(h.btnGroup))))
            ' Purchaser 1 is entered twice, but the dialog lists each purchaser once.
            For Each r In {"1", "2", "1"}
                Dim n = h.grdList.Rows.Count - 1
                UI.Edit(h.grdList, n, 1, "1")
                UI.Pick(h.grdList, n, 2, r)
                UI.Edit(h.grdList, n, 7, "10")
            Next
            Dim listed As String() = Nothing
            ' In order, the OK clicks meet an empty name, an existing name and no chosen
            ' purchaser. After btnCheck the group is created. "Yes" answers the opening
            ' confirmation.
            Dim msgs = UI.Modal(Of S_Group)(Sub() UI.Click(h.btnGroup),
                Sub(f)
                    listed = f.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.SubItems(1).Text).ToArray()
                    UI.Click(f.btnOK)
                    f.tboxGroup.Text = "既存班"
                    UI.Click(f.btnOK)
                    f.tboxGroup.Text = "新班"
                    UI.Click(f.btnOK)
                    UI.Click(f.btnCheck)
                    UI.Click(f.btnOK)
                End Sub, "Yes")
            Assert.Equal({"総括表に記載されている購入者を新規のグループとして登録しますか？", "新規グループ名が入力されていません。",
                          "このグループ名は、既に登録してあります。", "購入者が選択されていません。", "新規グループの登録が完了しました。"}, FirstLines(msgs))
            Assert.Equal({"1|甲野", "2|乙山"}, listed)
            ' Both listed purchasers are linked to group 2.
            Assert.Equal({"1|2", "2|2"}, UI.Rows("SELECT * FROM t_グループ登録リスト ORDER BY SEQ_購入者"))
            Assert.Equal({"2|新班"}, UI.Rows("SELECT グループ番号, グループ名 FROM t_グループ一覧 WHERE グループ番号 = 2"))
            ' CmbGroup is refreshed with an empty first entry followed by both groups.
            Assert.Equal({"", "既存班", "新班"}, h.CmbGroup.Items.Cast(Of String)())
        End Sub)
    End Sub

    <Fact>
    Public Sub CmbGroupNarrowsThePurchaserListsOfS_hyouAndS_hyou2()
        UI.Run(Sub()
            Seed()
            UI.Exec("INSERT INTO t_グループ一覧 (グループ名, 旧グループ番号) VALUES ('A班', 0), ('B班', 0)")
            UI.Exec("INSERT INTO t_グループ登録リスト VALUES (3, 1), (1, 1)")
            Dim h = NewSheet()
            Dim g = h.grdList
            Dim lists = Function() {g.Cols(2).ComboList, g.Cols(3).ComboList}
            ' The SEQ list follows SEQ order, while the name list follows フリガナ order (乙山, 甲野, 丙川).
            ' Each entry ends with "|".
            Assert.Equal({"1|2|3|", "乙山|甲野|丙川|"}, lists())
            ' B班 has no members, so both lists empty, and the typed SEQ and name fill no other
            ' column.
            h.CmbGroup.SelectedItem = "B班"              ' no members: the cells take typed text, which fills nothing
            Assert.Equal({"", ""}, lists())
            UI.Edit(g, 1, 2, "9")
            UI.Edit(g, 1, 3, "丁野")
            Assert.Equal({"9", "丁野", "", "", ""}, UI.Cells(g, 1, 2, 6))
            h.CmbGroup.SelectedItem = "A班"
            ' A班 holds purchasers 1 and 3.
            Assert.Equal({"1|3|", "甲野|丙川|"}, lists())
            UI.Edit(g, 1, 1, "2")
            UI.Pick(g, 1, 3, "丙川")
            UI.Edit(g, 1, 7, "5")
            ' Picking the name fills the SEQ column with 3.
            Assert.Equal({"3", "丙川"}, {CStr(g(1, 2)), g(1, 3)})
            h.CmbGroup.SelectedItem = ""
            Assert.Equal({"1|2|3|", "乙山|甲野|丙川|"}, lists())

            UI.Answer(Sub() UI.Click(h.CmdAll), "Yes")
            Dim s = UI.OpenForm(Of S_hyou2)()
            ' S_hyou2's purchaser list also follows フリガナ order and narrows to the members of the
            ' chosen group.
            Assert.Equal({"乙山", "甲野", "丙川"}, s.CmbKounyu.Items.Cast(Of String)())
            s.CmbGroup.SelectedItem = "A班"
            Assert.Equal({"甲野", "丙川"}, s.CmbKounyu.Items.Cast(Of String)())
        End Sub)
    End Sub

End Class
