Imports KokuA3System
Imports Microsoft.VisualBasic.Compatibility.VB6

''' <summary>Purchasers (購入者) and groups: K_List, K_shinki, K_syusei, k_group1 and K_group0.</summary>
Public Class PurchaserTests

    Private Const Kana = "ﾔﾏﾀﾞ ﾀﾛｳ"
    Private Const Wrong = "電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。"
    Private Const Mobile = "電話番号の桁数があっておりません。" & vbLf & "携帯電話の場合は以下の例のように入力ください。" & vbLf & "例）XXX-YYYY-ZZZZ"

    ''' <summary>Types texts into boxes 1 to 7: 氏名, 所在地, 市外局番, 組合名, 局番, 番号, フリガナ.</summary>
    Private Shared Sub Fill(boxes As TextBoxArray, ParamArray texts() As String)
        ' The box index is i + 1 because box 0 holds the record number, as the edit test reads "1"
        ' from it. Boxes past the texts given keep their contents, so Fill(boxes, "山田花子") changes
        ' only box 1.
        For i = 0 To texts.Length - 1
            boxes(CShort(i + 1)).Text = texts(i)
        Next
    End Sub

    ''' <summary>The items of a group list as "番号:名前", with "*" for a checked one.</summary>
    Private Shared Function Items(list As ListView) As String()
        ' Items with "1"/"A地区" checked and "2"/"B地区" unchecked give {"1:A地区*", "2:B地区"}. Each item
        ' needs a second column, or SubItems(1) fails.
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & ":" & i.SubItems(1).Text & If(i.Checked, "*", "")).ToArray()
    End Function

    ''' <summary>MainMenu → K_List on a fresh database with two groups and, if asked, a purchaser in group 1.</summary>
    Private Shared Function OpenList(Optional withPurchaser As Boolean = False) As K_List
        Dim menu = UI.Start()
        ' The tests expect these groups to be numbered 1 and 2 in insert order, as "1:A地区" and
        ' "2:B地区" show.
        UI.Exec("INSERT INTO t_グループ一覧 (グループ名, 旧グループ番号) VALUES ('A地区', 0), ('B地区', 0)")
        If withPurchaser Then
            ' This purchaser is stored as record 1, as the expected row "1|山田太郎|…" in the edit
            ' tests shows.
            UI.Exec("INSERT INTO t_購入者一覧 (氏名, 所在地, 電話番号, 所属農林漁協等組合名, フリガナ) VALUES ('山田太郎', '東京都港区', '03-1234-5678', '港漁協', '" & Kana & "')")
            ' Rows of t_グループ登録リスト are (purchaser, group): registering purchaser 1 in group 2 later
            ' yields "1|2".
            UI.Exec("INSERT INTO t_グループ登録リスト VALUES (1, 1)")
        End If
        UI.Click(menu.CmdKounyusya)
        Return UI.OpenForm(Of K_List)()
    End Function

    Private Shared Function OpenShinki() As K_shinki
        ' K_shinki is reached from a list with groups but no purchasers, so the registration tests
        ' start from an empty purchaser table.
        UI.Click(OpenList().CmdNew)
        Return UI.OpenForm(Of K_shinki)()
    End Function

    ''' <summary>K_List 修正／削除 on the first row.</summary>
    Private Shared Function OpenSyusei(Optional list As K_List = Nothing) As K_syusei
        If list Is Nothing Then list = OpenList(True)
        ' Row 0 of grdList is the header row, so (1, 1) picks the name cell of the first
        ' purchaser.
        list.grdList.Select(1, 1)
        UI.Click(list.CmdDetail)
        Return UI.OpenForm(Of K_syusei)()
    End Function

    <Fact>
    Public Sub K_ListListsThePurchasersAndSortsOnAHeaderClick()
        UI.Run(Sub()
                   Dim menu = UI.Start()
                   UI.Exec("INSERT INTO t_購入者一覧 (氏名, 所在地, 電話番号, 所属農林漁協等組合名, フリガナ) VALUES " &
                           "('山田太郎', '東京都港区', '03-1234-5678', '港漁協', '" & Kana & "'), " &
                           "('青木花子', '北海道札幌市', '011-234-5678', '', 'ｱｵｷ ﾊﾅｺ'), " &
                           "('旧購入者', '東京都', '03-1111-2222', '', '★削除データのため一時復活')")
                   UI.Click(menu.CmdKounyusya)
                   Dim list = UI.OpenForm(Of K_List)()
                   Assert.False(menu.Visible)
                   Dim grid = list.grdList
                   ' Rows.Count includes the header row, so 3 means two purchasers are listed. The
                   ' row whose フリガナ is '★削除データのため一時復活' is left out.
                   Assert.Equal(3, grid.Rows.Count)
                   Assert.Equal({"No", "氏名", "フリガナ", "所在地", "電話番号", "所属農林漁協等組合名"},
                                Enumerable.Range(0, 6).Select(Function(c) CStr(grid(0, c))).ToArray())
                   Assert.Equal({"山田太郎", "青木花子"}, {grid(1, 1), grid(2, 1)})
                   ' Column 0 shows the stored record number. A purchaser with an empty union name
                   ' shows "" in column 5.
                   Assert.Equal({"1", "011-234-5678", "港漁協"}, {CStr(grid(1, 0)), grid(2, 4), grid(1, 5)})

                   ' Column 2 is フリガナ, so ｱｵｷ ﾊﾅｺ sorts before ﾔﾏﾀﾞ ﾀﾛｳ and the two names swap
                   ' places.
                   UI.ClickHeader(grid, 2)
                   Assert.Equal({"青木花子", "山田太郎"}, {grid(1, 1), grid(2, 1)})

                   UI.Click(list.cmdReturn)
                   Assert.True(list.IsDisposed)
                   ' The menu hidden while K_List is open is checked here through its default
                   ' instance.
                   Assert.True(MainMenu.DefInstance.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub K_shinkiRegistersAPurchaserWithItsGroupAndReturnsToK_List()
        UI.Run(Sub()
                   Dim form = OpenShinki()
                   Assert.True(form.Visible)
                   ' Box 4 is the union name. The phone parts in boxes 3, 5 and 6 are stored
                   ' joined with hyphens, so "090", "1234", "5678" becomes "090-1234-5678".
                   Fill(form.TxtDetail, "山田太郎", "東京都港区", "090", "港漁協", "1234", "5678", Kana)
                   UI.Modal(Of k_group1)(Sub() UI.Click(form.btn_group),
                                         Sub(g)
                                             ' Items(1) is B地区. Only the checked group comes back
                                             ' into K_shinki's own ListView1.
                                             g.ListView1.Items(1).Checked = True
                                             UI.Click(g.btn_back)
                                         End Sub)
                   Assert.Equal({"2:B地区"}, Items(form.ListView1))
                   ' One completion message is shown. The form then closes and K_List is shown
                   ' again with the new row.
                   Assert.Equal({"新規登録が完了しました。登録番号一覧画面へ戻ります"}, UI.Answer(Sub() UI.Click(form.CmdNew), "OK"))
                   Assert.Equal({"1|山田太郎|東京都港区|090-1234-5678|港漁協|" & Kana}, UI.Rows("SELECT * FROM t_購入者一覧"))
                   Assert.Equal({"1|2"}, UI.Rows("SELECT * FROM t_グループ登録リスト"))
                   Assert.True(form.IsDisposed)
                   Dim list = UI.OpenForm(Of K_List)()
                   Assert.True(list.Visible)
                   Assert.Equal("山田太郎", list.grdList(1, 1))
               End Sub)
    End Sub

    <Fact>
    Public Sub K_syuseiEditsAPurchaserAndRewritesItsGroups()
        UI.Run(Sub()
                   Dim form = OpenSyusei()
                   ' Box 0 shows the record number. The stored "03-1234-5678" comes back split
                   ' over boxes 3, 5 and 6.
                   Assert.Equal({"1", "山田太郎", "東京都港区", "03", "港漁協", "1234", "5678", Kana},
                                Enumerable.Range(0, 8).Select(Function(i) form.TxtDetail(CShort(i)).Text).ToArray())
                   Assert.Equal({"1:A地区"}, Items(form.ListView1))
                   ' Six texts leave box 7 untouched, so the stored フリガナ is kept. "0460", "1",
                   ' "2345" is accepted here and saved as "0460-1-2345", while K_shinki rejects
                   ' "0467", "1", "2345".
                   Fill(form.TxtDetail, "山田花子", "東京都港区芝", "0460", "", "1", "2345")
                   UI.Modal(Of k_group1)(Sub() UI.Click(form.btn_group),
                                         Sub(g)
                                             ' Swapping A for B must replace purchaser 1's group
                                             ' rows, so the old (1, 1) is gone and only (1, 2)
                                             ' remains.
                                             g.ListView1.Items(0).Checked = False
                                             g.ListView1.Items(1).Checked = True
                                             UI.Click(g.btn_back)
                                         End Sub)
                   ' The confirmation uses vbLf but the completion text uses vbCr, so the
                   ' separator is part of what is compared.
                   Assert.Equal({"表示されている購入者の内容を修正します。" & vbLf & "よろしいですか？",
                                 "購入者情報の修正が終了しました。" & vbCr & "購入者一覧に戻ります。"}, UI.Answer(Sub() UI.Click(form.CmdUpdate), "Yes", "OK"))
                   Assert.Equal({"1|山田花子|東京都港区芝|0460-1-2345||" & Kana}, UI.Rows("SELECT * FROM t_購入者一覧"))
                   Assert.Equal({"1|2"}, UI.Rows("SELECT * FROM t_グループ登録リスト"))
                   Assert.True(form.IsDisposed)
                   Assert.Equal("山田花子", UI.OpenForm(Of K_List)().grdList(1, 1))
               End Sub)
    End Sub

    <Fact>
    Public Sub K_syuseiDeletesAPurchaserAndItsGroupRows()
        UI.Run(Sub()
                   Dim form = OpenSyusei()
                   ' This purchaser gets record 2 after the form is open. (2, 1) is its group row,
                   ' and (1, 2) is a second row for the purchaser on screen.
                   UI.Exec("INSERT INTO t_購入者一覧 (氏名, 所在地, 電話番号, フリガナ) VALUES ('青木花子', '札幌市', '011-234-5678', 'ｱｵｷ')")
                   UI.Exec("INSERT INTO t_グループ登録リスト VALUES (2, 1), (1, 2)")
                   ' Answering No leaves the form open and both purchasers stored.
                   Assert.Equal({"表示されている購入者を削除してもよろしいですか？"}, UI.Answer(Sub() UI.Click(form.CmdDelete), "No"))
                   Assert.False(form.IsDisposed)
                   Assert.Equal(2, UI.Rows("SELECT 氏名 FROM t_購入者一覧").Length)
                   UI.Answer(Sub() UI.Click(form.CmdDelete), "Yes")
                   Assert.Equal({"青木花子"}, UI.Rows("SELECT 氏名 FROM t_購入者一覧"))
                   ' Deleting purchaser 1 removes every one of its group rows, both (1, 1) and (1,
                   ' 2), and leaves only the other purchaser's (2, 1).
                   Assert.Equal({"2|1"}, UI.Rows("SELECT * FROM t_グループ登録リスト"))
                   Assert.True(form.IsDisposed)
                   Dim grid = UI.OpenForm(Of K_List)().grdList
                   Assert.Equal(2, grid.Rows.Count)
                   Assert.Equal("青木花子", grid(1, 1))
               End Sub)
    End Sub

    <Fact>
    Public Sub K_ListPrintFillsTheListTableAndPreviewsListKounyusya()
        UI.Run(Sub()
                   Dim list = OpenList(True)
                   ' With 山田太郎 already stored as 1, these become records 2 and 3, and the loop
                   ' adds records 4 to 30.
                   UI.Exec("INSERT INTO t_購入者一覧 (氏名, 所在地, 電話番号, 所属農林漁協等組合名, フリガナ) VALUES " &
                           "('旧購入者', '東京都', '03-1111-2222', '', '★削除データのため一時復活'), " &
                           "('青木花子', '札幌市', '011-234-5678', '北海道東部地区農林漁業協同組合連合会本部', 'ｱｵｷ')")
                   For i = 4 To 30   ' the last with no フリガナ, as an old version's data may have
                       UI.Exec("INSERT INTO t_購入者一覧 (氏名, 所在地, 電話番号, フリガナ) VALUES ('購入者" & i & "', '港区', '03-1234-5678', " & If(i = 30, "NULL", "'ｺｳ'") & ")")
                   Next
                   ' This leftover row with record 99 must not survive printing. None of the 29
                   ' printed rows is record 99.
                   UI.Exec("INSERT INTO p_購入者一覧 (SEQ_購入者, 氏名) VALUES (99, '前回の行')")
                   Dim doc As DataDynamics.ActiveReports.Document.Document = Nothing, tools As String() = Nothing
                   UI.Modal(Of K_view)(Sub() UI.Click(list.CmdPrint),
                                       Sub(v)
                                           doc = v.Viewer1.Document
                                           tools = v.Viewer1.Toolbar.Items.OfType(Of ToolStripButton)().Select(Function(b) b.Text).ToArray()
                                           UI.Tool(v.Viewer1, "一覧表に戻る")
                                       End Sub)
                   Assert.Equal({"印刷", "一覧表に戻る"}, {tools.First(), tools.Last()})
                   Dim printed = UI.Rows("SELECT * FROM p_購入者一覧 ORDER BY [Print SEQ]")
                   ' 29 is the 30 stored purchasers minus the ★ row. Record 30, stored with a NULL
                   ' フリガナ, is still printed.
                   Assert.Equal(29, printed.Length)
                   ' Record 2 is skipped, so the second printed row starts "3|3|", with both
                   ' leading fields 3 rather than 2. Its 20-character union name is printed cut to
                   ' its first 18 characters, dropping "本部".
                   Assert.Equal({"1|1|山田太郎|" & Kana & "|東京都港区|03-1234-5678|港漁協",
                                 "3|3|青木花子|ｱｵｷ|札幌市|011-234-5678|北海道東部地区農林漁業協同組合連合会"}, printed.Take(2))
                   ' The 29 rows fill two pages.
                   Assert.Equal(2, doc.Pages.Count)
                   Dim names = UI.Txt(doc, 0, "tboxName").Concat(UI.Txt(doc, 1, "tboxName"))
                   ' The names on page 0 then page 1 must match the table in [Print SEQ] order.
                   Assert.Equal(printed.Select(Function(r) r.Split("|"c)(2)), names)
                   Assert.Equal({"1", "3"}, UI.Txt(doc, 0, "tboxNo").Take(2))
                   For p = 0 To 1
                       ' Every page carries the title, its own page number and the total of 2
                       ' pages.
                       Assert.Equal({"購入者一覧", CStr(p + 1), "2"}, {UI.Txt(doc, p, "TextBox1").Single(),
                                    UI.Txt(doc, p, "tboxPage").Single(), UI.Txt(doc, p, "tboxSouPage").Single()})
                   Next
                   ' K_List is still shown after the viewer is left through its "一覧表に戻る" button.
                   Assert.True(list.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub k_group1ChecksTheOpenersGroupsAndHandsBackTheChecked()
        UI.Run(Sub()
                   Dim form = OpenShinki()
                   Dim shown As String() = Nothing
                   For Each checkIt In {True, False}
                       UI.Modal(Of k_group1)(Sub() UI.Click(form.btn_group),
                                             Sub(g)
                                                 shown = Items(g.ListView1)
                                                 ' The first pass checks A地区 and the second unchecks
                                                 ' it, each time starting from what the form already
                                                 ' holds.
                                                 g.ListView1.Items(0).Checked = checkIt
                                                 UI.Click(g.btn_back)
                                             End Sub)
                       ' The form's list holds exactly the groups left checked, so the second pass
                       ' empties it.
                       Assert.Equal(If(checkIt, {"1:A地区"}, {}), Items(form.ListView1))
                   Next
                   ' shown comes from the second pass, where A地区 is already checked: k_group1
                   ' opens with the opener's current groups checked.
                   Assert.Equal({"1:A地区*", "2:B地区"}, shown)
               End Sub)
    End Sub

    <Fact>
    Public Sub K_group0AddsRenamesAndDeletesGroupNamesAndHandsTheListBack()
        UI.Run(Sub()
                   Dim form = OpenShinki()
                   ' Both rows belong to a record 5 that is not in t_購入者一覧. Deleting group 2 must
                   ' drop (5, 2), and the rename must keep (5, 1).
                   UI.Exec("INSERT INTO t_グループ登録リスト VALUES (5, 1), (5, 2)")
                   Dim shown As List(Of String) = Nothing, edited As String() = Nothing, back As String() = Nothing
                   Dim editNames As Action(Of K_group0) =
                       Sub(e)
                           ' Add, rename and delete each need a Yes then an OK, which is why six
                           ' answers are passed. The completion messages are the ones at indexes
                           ' 1, 3 and 5.
                           shown = UI.Answer(Sub()
                                                 e.tbox_touroku.Text = "C地区"
                                                 ' The new group C地区 is numbered 3, after the two
                                                 ' seeded groups.
                                                 UI.Click(e.btn_touroku)
                                                 ' Item 0 is A地区 and is renamed. It is still listed
                                                 ' after the delete below, although it was checked
                                                 ' for the rename.
                                                 e.ListView1.Items(0).Checked = True
                                                 e.tbox_rename.Text = "A地区東"
                                                 UI.Click(e.btn_rename)
                                                 ' Item 1 is still B地区 here, so the delete removes
                                                 ' group 2.
                                                 e.ListView1.Items(1).Checked = True
                                                 UI.Click(e.btn_delete)
                                             End Sub, "Yes", "OK", "Yes", "OK", "Yes", "OK")
                           edited = Items(e.ListView1)
                           UI.Click(e.btn_back)
                       End Sub
                   UI.Modal(Of k_group1)(Sub() UI.Click(form.btn_group),
                                         Sub(g)
                                             ' A地区 is checked before K_group0 opens. After the
                                             ' edits it comes back as "1:A地区東*", so the check
                                             ' follows the group through its rename.
                                             g.ListView1.Items(0).Checked = True
                                             UI.Modal(Of K_group0)(Sub() UI.Click(g.btn_group), editNames)
                                             back = Items(g.ListView1)
                                             UI.Click(g.btn_back)
                                         End Sub)
                   Assert.Equal({"グループの登録が完了しました。", "グループ名の変更が完了しました。", "グループの削除が完了しました。"},
                                {shown(1), shown(3), shown(5)})
                   Assert.Equal({"1:A地区東", "3:C地区"}, edited)
                   Assert.Equal({"1:A地区東*", "3:C地区"}, back)
                   ' K_shinki receives only the checked group, under its new name.
                   Assert.Equal({"1:A地区東"}, Items(form.ListView1))
                   ' Both the renamed group and the added one keep 旧グループ番号 0.
                   Assert.Equal({"1|A地区東|0", "3|C地区|0"}, UI.Rows("SELECT * FROM t_グループ一覧"))
                   Assert.Equal({"5|1"}, UI.Rows("SELECT * FROM t_グループ登録リスト"))
               End Sub)
    End Sub

    ' ---- rules and error paths ----

    <Fact>
    Public Sub K_shinkiChecksRequiredFieldsAndPhoneRulesAndAsksBeforeReturning()
        UI.Run(Sub()
                   Dim form = OpenShinki()
                   ' The message starts with the missing field's name. This list names 氏名、所在地、電話番号
                   ' only, and no フリガナ case is checked here, unlike K_syusei.
                   Const Required = "が入力されていません。" & vbLf & "購入者情報については氏名、所在地、電話番号は入力してください。"
                   ' Boxes are 氏名, 所在地, 市外局番, 組合名, 局番, 番号. A three-digit exchange gives Wrong with
                   ' "03" but the Mobile text with "090". "045"-"1234"-"5678", "0578"-"12"-"3456"
                   ' and "0467"-"1"-"2345" are all rejected. A six-digit area code adds its own
                   ' example lines.
                   Dim cases = {({"", "港区", "03", "", "1234", "5678"}, "氏名" & Required),
                                ({"山田", "", "03", "", "1234", "5678"}, "所在地" & Required),
                                ({"山田", "港区", "", "", "1234", "5678"}, "電話番号" & Required),
                                ({"山田", "港区", "3", "", "1234", "5678"}, "市外局番が一桁の電話番号はありません。" & vbLf & "正しく入力してください。"),
                                ({"山田", "港区", "03", "", "123", "5678"}, Wrong),
                                ({"山田", "港区", "090", "", "123", "5678"}, Mobile),
                                ({"山田", "港区", "045", "", "1234", "5678"}, Wrong),
                                ({"山田", "港区", "0578", "", "12", "3456"}, Wrong),
                                ({"山田", "港区", "0467", "", "1", "2345"}, Wrong),
                                ({"山田", "港区", "01267", "", "12", "3456"}, Wrong),
                                ({"山田", "港区", "012345", "", "1", "2345"}, Wrong & vbLf & "市外局番６桁の場合は以下の例のように入力ください。" & vbLf & vbLf & "例) XXXXXX-ﾌﾞﾗﾝｸ-YYYY")}
                   For Each c In cases
                       ' Each case overwrites boxes 1 to 6 in full, so no value from a previous
                       ' case leaks in.
                       Fill(form.TxtDetail, c.Item1)
                       Assert.Equal({c.Item2}, UI.Answer(Sub() UI.Click(form.CmdNew), "OK"))
                   Next
                   ' Every case was rejected, so nothing reached the table.
                   Assert.Empty(UI.Rows("SELECT * FROM t_購入者一覧"))
                   ' The same warning appears both times. No keeps K_shinki open, and Yes closes
                   ' it.
                   For Each reply In {"No", "Yes"}
                       Assert.Equal({"新規に入力されたデータもしくは修正されたデータがあった場合" & vbLf & "保存されませんがよろしいですか？" & vbLf & "保存する場合は作成ボタンをクリックしてください。"},
                                    UI.Answer(Sub() UI.Click(form.cmdReturn), reply))
                       Assert.Equal(reply = "Yes", form.IsDisposed)
                   Next
                   ' Returning from K_shinki shows K_List again.
                   Assert.True(UI.OpenForm(Of K_List)().Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub K_shinkiOpenedFromS_hyouRefreshesItsPickLists()
        UI.Run(Sub()
                   UI.Start()
                   ' This registration-number row is what S_shinki's list offers for selection at
                   ' Items(0).
                   UI.Exec("INSERT INTO t_登録番号一覧 (登録番号, 名称, 所在地, 電話番号, 系列名, 直近供給先, 二者三者の別, 新旧フラグ) VALUES " &
                           "('13-1234-01-A', '山田石油', '東京都港区', '03-1234-5678', '出光興産（株）', '港油槽所', '二者', 0)")
                   UI.Exec("INSERT INTO t_購入者一覧 (氏名, 所在地, 電話番号, フリガナ) VALUES ('乙山', '港区', '03-1234-5678', 'ｵﾂﾔﾏ')")
                   UI.Click(MainMenu.DefInstance.CmdSoukatsu)
                   UI.Click(S_Menu.DefInstance.btnNew)
                   Dim sheet = UI.OpenForm(Of S_shinki)()
                   sheet.ListView1.Items(0).Selected = True
                   sheet.TxtYear.Text = "5"
                   sheet.CmbMonth.Text = "04"
                   sheet.TxtInputer.Text = "佐藤"
                   UI.Answer(Sub()
                                 UI.Click(sheet.CmdOK)
                                 ' On this path K_shinki is opened from S_hyou's CmdKounyu button
                                 ' rather than from K_List.
                                 UI.Click(UI.OpenForm(Of S_hyou)().CmdKounyu)
                             End Sub, "Yes", "No")
                   Dim form = UI.OpenForm(Of K_shinki)()
                   Fill(form.TxtDetail, "甲野", "港区", "03", "", "2345", "6789", "ｱ")
                   UI.Answer(Sub() UI.Click(form.CmdNew), "OK")
                   Assert.True(form.IsDisposed)
                   ' Saving here closes K_shinki without opening K_List. S_hyou's grid is
                   ' refreshed instead.
                   Assert.Null(UI.OpenForm(Of K_List)())
                   Dim grid = UI.OpenForm(Of S_hyou)().grdList
                   ' Column 2 lists record numbers in order, "1|2|". Column 3 lists 甲野 (record 2)
                   ' before 乙山 (record 1), following フリガナ order, where ｱ comes before ｵﾂﾔﾏ.
                   Assert.Equal({"1|2|", "甲野|乙山|"}, {grid.Cols(2).ComboList, grid.Cols(3).ComboList})
               End Sub)
    End Sub

    <Fact>
    Public Sub K_syuseiChecksFieldsAndPhoneRulesAndKeepsSixDigitAreaCodes()
        UI.Run(Sub()
                   Dim form = OpenSyusei()
                   Dim before = UI.Rows("SELECT * FROM t_購入者一覧")
                   Fill(form.TxtDetail, "山田花子")
                   UI.Answer(Sub() UI.Click(form.CmdUpdate), "No")
                   ' Unlike K_shinki, this message also names フリガナ as required.
                   Const Required = "が入力されていません。" & vbLf & "購入者情報については氏名、フリガナ、所在地、電話番号は必ず入力してください。"
                   Dim cases = {({"山田", "港区", "03", "", "1234", "5678", ""}, "フリガナ" & Required),
                                ({"山田", "港区", "", "", "1234", "5678", "ﾔ"}, "電話番号" & Required),
                                ({"山田", "港区", "03", "", "123", "5678", "ﾔ"}, Wrong & vbLf & "ex) xx-xxxx-xxxx"),
                                ({"山田", "港区", "080", "", "123", "5678", "ﾔ"}, Mobile)}
                   For Each c In cases
                       Fill(form.TxtDetail, c.Item1)
                       ' Index 0 is the update confirmation answered Yes, and index 1 is the
                       ' rejection message.
                       Assert.Equal(c.Item2, UI.Answer(Sub() UI.Click(form.CmdUpdate), "Yes", "OK")(1))
                   Next
                   Assert.Equal(before, UI.Rows("SELECT * FROM t_購入者一覧"))
                   ' A six-digit area code with an empty exchange is accepted and stored as
                   ' "012345-6789", with a single hyphen.
                   Fill(form.TxtDetail, "山田", "港区", "012345", "", "", "6789", "ﾔ")
                   UI.Answer(Sub() UI.Click(form.CmdUpdate), "Yes", "OK")
                   Assert.Equal({"1|山田|港区|012345-6789||ﾔ"}, UI.Rows("SELECT * FROM t_購入者一覧"))
                   ' The groups were not touched, so purchaser 1 keeps its one group row.
                   Assert.Equal({"1|1"}, UI.Rows("SELECT * FROM t_グループ登録リスト"))
                   ' Reopening from the K_List now shown proves the stored value splits back into
                   ' "012345", an empty box 5, and "6789".
                   form = OpenSyusei(UI.OpenForm(Of K_List)())
                   Assert.Equal({"012345", "", "6789"}, {form.TxtDetail(3).Text, form.TxtDetail(5).Text, form.TxtDetail(6).Text})
               End Sub)
    End Sub

    <Fact>
    Public Sub K_group0DeletingTheLastGroupsLeavesAnEmptyListAndStaysOpen()
        UI.Run(Sub()
                   Dim form = OpenShinki()
                   Dim shown As List(Of String) = Nothing, edited As String() = Nothing, back As String() = Nothing, open As Boolean
                   UI.Modal(Of k_group1)(Sub() UI.Click(form.btn_group),
                                         Sub(g)
                                             UI.Modal(Of K_group0)(Sub() UI.Click(g.btn_group),
                                                                   Sub(e)
                                                                       ' Both seeded groups are checked, so the delete
                                                                       ' empties t_グループ一覧.
                                                                       For Each i As ListViewItem In e.ListView1.Items
                                                                           i.Checked = True
                                                                       Next
                                                                       shown = UI.Answer(Sub() UI.Click(e.btn_delete), "Yes", "OK")
                                                                       edited = Items(e.ListView1)
                                                                       ' K_group0 is still visible after deleting every
                                                                       ' group. It does not close on an empty list.
                                                                       open = e.Visible
                                                                       UI.Click(e.btn_back)
                                                                   End Sub)
                                             back = Items(g.ListView1)
                                             UI.Click(g.btn_back)
                                         End Sub)
                   Assert.Equal("グループの削除が完了しました。", shown.Last())
                   Assert.True(open)
                   Assert.Empty(edited)
                   ' k_group1 also shows no groups after K_group0 hands back the empty list.
                   Assert.Empty(back)
                   Assert.Empty(UI.Rows("SELECT * FROM t_グループ一覧"))
               End Sub)
    End Sub

    <Fact>
    Public Sub K_group0RejectsBlankAndDuplicateNamesAndRenamesOneCheckedGroupOnly()
        UI.Run(Sub()
                   Dim form = OpenShinki()
                   Dim shown As List(Of String) = Nothing
                   Dim editNames As Action(Of K_group0) =
                       Sub(e)
                           shown = UI.Answer(Sub()
                                                 ' A blank name is refused with a single message
                                                 ' before any confirmation. "A地区" is then asked about
                                                 ' twice: No gives Halt, and Yes gives Taken.
                                                 e.tbox_touroku.Text = "  "
                                                 UI.Click(e.btn_touroku)
                                                 e.tbox_touroku.Text = "A地区"
                                                 UI.Click(e.btn_touroku)
                                                 UI.Click(e.btn_touroku)
                                                 ' An empty rename box is refused before the check
                                                 ' for a checked group.
                                                 UI.Click(e.btn_rename)
                                                 e.tbox_rename.Text = "C地区"
                                                 ' Here no group is checked, so the rename is
                                                 ' confirmed and then refused.
                                                 UI.Click(e.btn_rename)
                                                 e.ListView1.Items(0).Checked = True
                                                 e.ListView1.Items(1).Checked = True
                                                 ' Two checked groups are refused after the
                                                 ' confirmation.
                                                 UI.Click(e.btn_rename)
                                                 e.ListView1.Items(1).Checked = False
                                                 e.tbox_rename.Text = "B地区"
                                                 ' Renaming A地区 to the existing B地区 gives Taken.
                                                 UI.Click(e.btn_rename)
                                                 UI.Click(e.btn_delete)
                                             End Sub, "OK", "No", "OK", "Yes", "OK", "OK", "Yes", "OK", "Yes", "OK", "Yes", "OK", "No", "OK")
                           UI.Click(e.btn_back)
                       End Sub
                   UI.Modal(Of k_group1)(Sub() UI.Click(form.btn_group),
                                         Sub(g)
                                             UI.Modal(Of K_group0)(Sub() UI.Click(g.btn_group), editNames)
                                             UI.Click(g.btn_back)
                                         End Sub)
                   Const Halt = "処理を中止します"
                   Const Taken = "このグループ名は、既に登録されています。"
                   Const Add = "新規登録を開始します。" & vbCr & "よろしいですか？"
                   Const Rename = "グループ名の変更を開始します。" & vbCr & "よろしいですか？"
                   Assert.Equal({"空白のみでグループ名は作成できません。", Add, Halt, Add, Taken, "空白のみでグループ名は作成できません。",
                                 Rename, "変更するグループがチェックされていません。" & vbCr & "処理を終了します。",
                                 Rename, "チェックが複数のグループにされています。" & vbCr & "名前の変更は、１つずつ行なってください。",
                                 Rename, Taken, "削除を開始します。" & vbCr & "よろしいですか？", Halt}, shown)
                   ' None of the refused or halted steps changed the table.
                   Assert.Equal({"1|A地区|0", "2|B地区|0"}, UI.Rows("SELECT * FROM t_グループ一覧"))
               End Sub)
    End Sub

End Class
