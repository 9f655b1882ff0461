Imports KokuA3System

''' <summary>Dealers (事業者): J_List, J_shinki, J_syusei and the dealer list preview.</summary>
Public Class DealerTests

    Private Const Yamada = "('13-1234-01-A', '山田石油', '東京都', '03-1234-5678', '出光興産（株）', '二者', 0)"
    Private Const Fill = "が入力されていません。" & vbLf & "登録番号情報については全て入力してください。"
    Private Const Digits = "電話番号の桁数があっておりません。" & vbLf & "正しく入力してください。"
    Private Const OneDigit = "市外局番が一桁の電話番号はありません。" & vbLf & "正しく入力してください。"
    Private Const Confirm = "表示されている登録番号の内容を修正します。" & vbLf & "よろしいですか？"
    Private Const Edited = "登録番号データの修正が完了しました。" & vbLf & "登録番号一覧表へ戻ります"
    Private Const Added = "新たに登録番号が登録されました。"

    ''' <summary>MainMenu → J_List, with these dealers in t_登録番号一覧 first.</summary>
    Private Shared Function OpenList(ParamArray dealers() As String) As J_List
        Dim menu = UI.Start()
        ' The tuples are joined into one multi-row VALUES list and inserted before the menu button
        ' is clicked, so J_List finds them when it loads; with no dealers the INSERT is skipped,
        ' since an empty VALUES list would not be valid SQL.
        If dealers.Length > 0 Then UI.Exec("INSERT INTO t_登録番号一覧 (登録番号, 名称, 所在地, 電話番号, 系列名, 二者三者の別, 新旧フラグ) VALUES " & String.Join(", ", dealers))
        UI.Click(menu.CmdJigyousyo)
        Return UI.OpenForm(Of J_List)()
    End Function

    ''' <summary>J_List 新規 → J_shinki.</summary>
    Private Shared Function OpenNew() As J_shinki
        UI.Click(UI.OpenForm(Of J_List)().CmdNew)
        Return UI.OpenForm(Of J_shinki)()
    End Function

    ''' <summary>J_List: the row of this number selected, 修正／削除 (or a double-click) → J_syusei.</summary>
    Private Shared Function OpenEdit(ByVal number As String, Optional ByVal doubleClick As Boolean = False) As J_syusei
        Dim list = UI.OpenForm(Of J_List)()
        ' Grid row 0 is the header (the list test reads "登録番号" there), so the search covers rows 1
        ' to Rows.Count - 1 and matches the number in column 1; First throws if the number is not
        ' listed.
        list.grdList.Select(Enumerable.Range(1, list.grdList.Rows.Count - 1).First(Function(r) CStr(list.grdList(r, 1)) = number), 1)
        If doubleClick Then
            ' OnDoubleClick is protected on Control, so it is invoked by reflection to raise the
            ' grid's DoubleClick as a user would; DoEvents then lets the handler open J_syusei
            ' before the lookup below.
            GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list.grdList, {EventArgs.Empty})
            Application.DoEvents()
        Else
            UI.Click(list.cmdDetail)
        End If
        Return UI.OpenForm(Of J_syusei)()
    End Function

    ''' <summary>A user's typing: focus moves to the box (the one left gets LostFocus and Leave).</summary>
    Private Shared Sub Type(ByVal box As Control, ByVal text As String)
        ' Focusing first means the previously focused box gets its Leave and LostFocus checks in
        ' the order a user would cause them; this box's own checks run only when a later Type or
        ' Choose moves focus away.
        box.Focus()
        Application.DoEvents()
        box.Text = text
    End Sub

    Private Shared Sub Choose(ByVal combo As ComboBox, ByVal item As String)
        combo.Focus()
        Application.DoEvents()
        ' FindStringExact returns -1 when the item is absent, which would leave the combo with no
        ' selection rather than fail.
        combo.SelectedIndex = combo.FindStringExact(item)
    End Sub

    Private Shared Function Row(ByVal number As String) As String
        ' SQLite's || yields NULL if any operand is NULL, so ifnull turns a missing 直近供給先 into an
        ' empty field; Single throws unless exactly one row has this number. For example, Yamada
        ' gives "山田石油|東京都|03-1234-5678|出光興産（株）|二者||0".
        Return UI.Rows("SELECT 名称 || '|' || 所在地 || '|' || 電話番号 || '|' || 系列名 || '|' || 二者三者の別 || '|' || ifnull(直近供給先, '') || '|' || 新旧フラグ FROM t_登録番号一覧 WHERE 登録番号 = '" & number & "'").Single()
    End Function

    <Fact>
    Public Sub J_ListListsTheCurrentDealersAndSortsOnAHeaderClick()
        UI.Run(Sub()
                   ' The third dealer has 新旧フラグ 1 and is not listed, so the grid holds the header
                   ' plus two rows, in insertion order.
                   Dim list = OpenList(Yamada, "('01-0002-05-B', '青木商店', '北海道', '011-234-5678', 'コスモ石油（株）', '三者', 0)",
                                       "('13-1234-06-A', '旧データ', '東京都', '03-1234-5678', '', '二者', 1)")
                   Dim grid = list.grdList
                   Assert.Equal(3, grid.Rows.Count)
                   Assert.Equal("登録番号", grid(0, 1))
                   Assert.Equal({"13-1234-01-A", "01-0002-05-B"}, {grid(1, 1), grid(2, 1)})
                   Assert.Equal("青木商店", grid(2, 2))

                   ' Clicking the 登録番号 header sorts ascending, so 01-0002-05-B moves ahead of
                   ' 13-1234-01-A.
                   UI.ClickHeader(grid, 1)
                   Assert.Equal({"01-0002-05-B", "13-1234-01-A"}, {grid(1, 1), grid(2, 1)})

                   UI.Click(list.cmdReturn)
                   Assert.True(list.IsDisposed)
                   Assert.True(MainMenu.DefInstance.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub J_shinkiRegistersADealerAndReturnsToTheList()
        UI.Run(Sub()
                   OpenList()
                   Dim f = OpenNew()
                   ' Choosing item "5" below fills the 系列名 box with コスモ石油（株） and becomes the "05"
                   ' part of the number.
                   Assert.Equal(11, f.CmbMotouri.Items.Count)
                   Type(f._TxtDetail_1, "13")
                   Type(f._TxtDetail_7, "5678")
                   Choose(f.CmbMotouri, "5")
                   Assert.Equal("コスモ石油（株）", f._TxtDetail_5.Text)
                   Type(f._TxtDetail_2, "青木商店")
                   ' No stored row shares 13-5678-05, so all 26 tiers are offered and A is
                   ' preselected; the next test shows that used tiers are left out.
                   Assert.Equal(26, f.cmbNisya.Items.Count)
                   Assert.Equal("A", f.cmbNisya.Text)
                   Type(f._TxtDetail_3, "東京都港区")
                   Type(f._TxtDetail_4, "03")
                   Type(f._TxtDetail_9, "1234")
                   Type(f._TxtDetail_10, "5678")
                   ' RadioButton1, 2 and 3 are stored as 二者, 三者 and 四者 respectively, as the Row
                   ' results in these tests show.
                   f.RadioButton2.Checked = True
                   Type(f._TxtDetail_6, "甲商事")

                   Assert.Equal({Added}, UI.Answer(Sub() UI.Click(f.CmdNew)))
                   Assert.True(f.IsDisposed)
                   ' The key is 県コード-業者番号-元売コード-tier: "13", "5678", "5" padded to "05", and "A";
                   ' the phone "03-1234-5678" joins the three phone boxes with hyphens.
                   Assert.Equal("青木商店|東京都港区|03-1234-5678|コスモ石油（株）|三者|甲商事|0", Row("13-5678-05-A"))
                   Assert.Equal("13-5678-05-A", UI.OpenForm(Of J_List)().grdList(1, 1))
               End Sub)
    End Sub

    <Fact>
    Public Sub J_shinkiChecksEachFieldInTurnAndRefusesADuplicate()
        UI.Run(Sub()
                   OpenList(Yamada)
                   Dim f = OpenNew()
                   Dim shown As New List(Of String)
                   ' Each step fixes the fault the previous click reported, so the next click
                   ' reports the next check; the expected list below therefore records the order
                   ' in which the checks run.
                   Dim steps As New List(Of Action) From {
                       Sub() Type(f._TxtDetail_1, "13"),
                       Sub() Type(f._TxtDetail_2, "青木商店"),
                       Sub() Type(f._TxtDetail_3, "北海道"),
                       Sub() Type(f._TxtDetail_4, "011"),
                       Sub() Choose(f.CmbMotouri, "1"),
                       Sub() f.RadioButton2.Checked = True,
                       Sub() Type(f._TxtDetail_6, "甲商事"),
                       Sub()
                           Type(f._TxtDetail_7, "5678")
                           Type(f._TxtDetail_9, "234")
                           Type(f._TxtDetail_10, "5678")
                           ' Now every field is filled, so only the malformed 県コード "1a" fails;
                           ' "48" in the next step is numeric but is still refused as a code,
                           ' while "13" passes.
                           Type(f._TxtDetail_1, "1a")
                       End Sub,
                       Sub() Type(f._TxtDetail_1, "48"),
                       Sub()
                           Type(f._TxtDetail_1, "13")
                           Type(f._TxtDetail_7, "12x")
                       End Sub,
                       Sub() Type(f._TxtDetail_7, "0"),
                       Sub()
                           Type(f._TxtDetail_7, "5678")
                           ' The phone is 0-1234-5678 here; in the next two steps "03" gives
                           ' 03-234-5678, which has 9 digits, and "012345" gives 14 digits, and
                           ' both are refused with the digit-count message.
                           Type(f._TxtDetail_4, "0")
                       End Sub,
                       Sub() Type(f._TxtDetail_4, "03"),
                       Sub() Type(f._TxtDetail_4, "012345"),
                       Sub()
                           ' 13-5678-01 has no rows, so tier A was offered; 1234 is typed last and
                           ' the button clicked without leaving the box.
                           Type(f._TxtDetail_4, "011")
                           ' The phone becomes 011-234-5678, 10 digits, so every field passes and
                           ' only the duplicate check against Yamada's 13-1234-01-A is left.
                           Type(f._TxtDetail_7, "1234")
                       End Sub}
                   ' The first click, on the empty form, accounts for the first message, so 16
                   ' clicks yield the 16 expected messages.
                   shown.AddRange(UI.Answer(Sub() UI.Click(f.CmdNew)))
                   For Each s In steps
                       s()
                       shown.AddRange(UI.Answer(Sub() UI.Click(f.CmdNew)))
                   Next
                   Assert.Equal({"登録番号（県コード）" & Fill, "名称" & Fill, "所在地" & Fill, "電話番号" & Fill,
                                 "登録番号（元売コード）" & Fill,
                                 "二者三者四者の別が選択されていません。" & vbLf & "二者・三者・四者のいずれかを必ず選択してください。",
                                 "直近供給先会社名" & Fill, "登録番号（業者番号）" & Fill,
                                 "登録番号（県コード）に数値以外の文字が含まれています。" & vbLf & "ご確認ください",
                                 "登録番号（県コード）にコード番号以外の数値が含まれています。" & vbLf & "ご確認ください",
                                 "登録番号（業者番号）に数値以外の文字が含まれています。" & vbLf & "ご確認ください",
                                 "登録番号（業者番号）に番号以外の数値が含まれています。" & vbLf & "ご確認ください",
                                 OneDigit, Digits, Digits & vbLf & "ex) xxxxxxx-ﾌﾞﾗﾝｸ-xxxx",
                                 "登録番号『13-1234-01-A』は既に登録がされています。"}, shown)
                   ' None of the refused clicks inserted a row; Yamada is still the only one.
                   Assert.Equal({"13-1234-01-A"}, UI.Rows("SELECT 登録番号 FROM t_登録番号一覧"))

                   ' Leaving a box over its limit: 30, 44 and 24 full-width characters.
                   Using d As New Dialogs()
                       ' Each over-long value is one character past its limit; moving focus to
                       ' another box triggers the check, and the valid value is then restored so
                       ' each box reports once: 名称 at 30, 所在地 at 44 and 直近供給先 at 24.
                       Type(f._TxtDetail_2, New String("名"c, 31))
                       Type(f._TxtDetail_3, "北海道")
                       Type(f._TxtDetail_2, "青木商店")
                       Type(f._TxtDetail_3, New String("所"c, 45))
                       Type(f._TxtDetail_6, "甲商事")
                       Type(f._TxtDetail_3, "北海道")
                       Type(f._TxtDetail_6, New String("供"c, 25))
                       Type(f._TxtDetail_2, "青木商店")
                       Assert.Equal({"３０", "４４", "２４"}.Select(Function(n) "制限文字数を超えています。" & vbLf & "全角" & n & "文字以内で入力してください。"), d.Messages)
                   End Using
               End Sub)
    End Sub

    <Fact>
    Public Sub J_shinkiOffersTheUnusedTiersAndUpdatesSiblingsOnYesOnly()
        UI.Run(Sub()
                   ' Replacing "-A'" changes only the tier letter, since that text appears only at
                   ' the end of the number, giving siblings 13-1234-01-A and 13-1234-01-C.
                   OpenList(Yamada, Yamada.Replace("-A'", "-C'"))
                   Dim f = OpenNew()
                   Type(f._TxtDetail_1, "13")
                   Type(f._TxtDetail_7, "1234")
                   Choose(f.CmbMotouri, "1")
                   Type(f._TxtDetail_2, "山田石油店")
                   ' Once 県コード, 業者番号 and 元売 match the existing rows, the form fills 所在地, phone and
                   ' 系列名 from them; the typed name "山田石油店" differs from the stored one.
                   Assert.Equal({"東京都", "03", "1234", "5678", "出光興産（株）"}, {f._TxtDetail_3.Text, f._TxtDetail_4.Text, f._TxtDetail_9.Text, f._TxtDetail_10.Text, f._TxtDetail_5.Text})
                   ' With A and C taken, 24 tiers remain, starting B, D, and the first unused one,
                   ' B, is preselected.
                   Assert.Equal(24, f.cmbNisya.Items.Count)
                   Assert.Equal({"B", "D"}, {f.cmbNisya.Items(0), f.cmbNisya.Items(1)})
                   Assert.Equal("B", f.cmbNisya.Text)
                   f.RadioButton1.Checked = True
                   ' "OK" dismisses the Added message and "Yes" agrees to copy the differing name
                   ' to the registered siblings, so all three rows end up with the new name.
                   Assert.Equal({Added, "名称、所在地、電話番号について登録済みのものと異なります。" & vbCr & "登録済みのデータについても更新しますか？",
                                 "その他の登録番号のデータの更新が完了いたしました。"}, UI.Answer(Sub() UI.Click(f.CmdNew), "OK", "Yes"))
                   Assert.Equal({"山田石油店", "山田石油店", "山田石油店"}, UI.Rows("SELECT 名称 FROM t_登録番号一覧"))
                   Assert.Equal("山田石油店|東京都|03-1234-5678|出光興産（株）|二者||0", Row("13-1234-01-B"))

                   f = OpenNew()
                   Type(f._TxtDetail_1, "13")
                   Type(f._TxtDetail_7, "1234")
                   Choose(f.CmbMotouri, "1")
                   Type(f._TxtDetail_3, "東京都港区")
                   ' A, B and C are now taken, so D is preselected.
                   Assert.Equal("D", f.cmbNisya.Text)
                   f.RadioButton1.Checked = True
                   ' Answering "No" means no completion message, only Added and the question, and
                   ' the siblings keep 東京都 while the new D row stores 東京都港区.
                   Assert.Equal(2, UI.Answer(Sub() UI.Click(f.CmdNew), "OK", "No").Count)
                   Assert.Equal({"東京都", "東京都", "東京都", "東京都港区"}, UI.Rows("SELECT 所在地 FROM t_登録番号一覧 ORDER BY 登録番号"))
               End Sub)
    End Sub

    <Fact>
    Public Sub J_syuseiEditsADealerAndReturnsToTheList()
        UI.Run(Sub()
                   OpenList(Yamada)
                   Dim f = OpenEdit("13-1234-01-A")
                   ' J_syusei splits the stored number into four boxes and the phone into three.
                   Assert.Equal({"13", "1234", "01", "A", "山田石油", "03", "1234", "5678"},
                                {f._TxtDetail_1.Text, f._TxtDetail_7.Text, f._TxtDetail_8.Text, f._TxtDetail_11.Text, f._TxtDetail_2.Text, f._TxtDetail_4.Text, f._TxtDetail_9.Text, f._TxtDetail_10.Text})
                   Assert.True(f.RadioButton1.Checked)
                   Type(f._TxtDetail_2, "山田石油店")
                   ' "0312" and "34" give 0312-34-5678, still 10 digits, which is accepted.
                   Type(f._TxtDetail_4, "0312")
                   Type(f._TxtDetail_9, "34")
                   f.RadioButton3.Checked = True
                   Type(f._TxtDetail_6, "乙商事")

                   Assert.Equal({Confirm, Edited}, UI.Answer(Sub() UI.Click(f.CmdUpdate), "Yes"))
                   Assert.True(f.IsDisposed)
                   Assert.Equal("山田石油店|東京都|0312-34-5678|出光興産（株）|四者|乙商事|0", Row("13-1234-01-A"))
                   Assert.Equal("山田石油店", UI.OpenForm(Of J_List)().grdList(1, 2))
               End Sub)
    End Sub

    <Fact>
    Public Sub J_syuseiChecksItsFieldsAndUpdatesSiblingsOnYesOnly()
        UI.Run(Sub()
                   OpenList(Yamada, Yamada.Replace("-A'", "-B'"))
                   Dim f = OpenEdit("13-1234-01-A")
                   Dim shown As New List(Of String)
                   ' Answering "No" to the confirmation stops before any field check; the next
                   ' clicks show that confirmation comes before validation.
                   shown.AddRange(UI.Answer(Sub() UI.Click(f.CmdUpdate), "No"))
                   Type(f._TxtDetail_2, "")
                   shown.AddRange(UI.Answer(Sub() UI.Click(f.CmdUpdate), "Yes"))
                   Type(f._TxtDetail_2, "山田石油")
                   ' Choosing 三者 while 直近供給先 is still empty is refused with the 直近供給先 message.
                   f.RadioButton2.Checked = True
                   shown.AddRange(UI.Answer(Sub() UI.Click(f.CmdUpdate), "Yes"))
                   f.RadioButton1.Checked = True
                   ' With the middle part "1234", "0" gives a one-digit area code, "031" gives 11
                   ' digits and "012345" gives 14, matching the last three messages.
                   For Each area In {"0", "031", "012345"}
                       Type(f._TxtDetail_4, area)
                       shown.AddRange(UI.Answer(Sub() UI.Click(f.CmdUpdate), "Yes"))
                   Next
                   Assert.Equal({Confirm, Confirm, "名称" & Fill, Confirm, "直近供給先会社名" & Fill,
                                 Confirm, OneDigit, Confirm, Digits, Confirm, Digits & vbLf & "ex) xxxxxxx-ﾌﾞﾗﾝｸ-xxxx"}, shown)
                   Assert.Equal("山田石油|東京都|03-1234-5678|出光興産（株）|二者||0", Row("13-1234-01-A"))

                   ' An empty middle box gives 012345-5678, 10 digits, which is accepted; this is
                   ' the shape the "ex)" hint describes.
                   Type(f._TxtDetail_4, "012345")
                   Type(f._TxtDetail_9, "")
                   ' After the edit is saved the form asks about the differing sibling, and "Yes"
                   ' copies the phone to 13-1234-01-B as well.
                   Assert.Equal({Confirm, Edited, "名称、所在地、電話番号についてその他に登録されているデータと異なります。" & vbCr & "その他の登録済みのデータについても更新しますか？"},
                                UI.Answer(Sub() UI.Click(f.CmdUpdate), "Yes", "OK", "Yes"))
                   Assert.Equal({"012345-5678", "012345-5678"}, UI.Rows("SELECT 電話番号 FROM t_登録番号一覧"))

                   f = OpenEdit("13-1234-01-B")
                   ' Reopened, the stored 012345-5678 comes back with the middle box empty.
                   Assert.Equal({"012345", "", "5678"}, {f._TxtDetail_4.Text, f._TxtDetail_9.Text, f._TxtDetail_10.Text})
                   Type(f._TxtDetail_3, "東京都港区")
                   ' Answering "No" to the sibling question ends with the "not updated" message,
                   ' so only the B row gets 東京都港区.
                   Assert.Equal("その他の登録済みデータは更新されませんでした。" & vbLf & "登録番号一覧表へ戻ります", UI.Answer(Sub() UI.Click(f.CmdUpdate), "Yes", "OK", "No", "OK").Last())
                   Assert.Equal({"東京都", "東京都港区"}, UI.Rows("SELECT 所在地 FROM t_登録番号一覧 ORDER BY 登録番号"))
               End Sub)
    End Sub

    <Fact>
    Public Sub J_syuseiDeletesADealerWithItsSummariesAndDetailTables()
        UI.Run(Sub()
                   OpenList(Yamada, "('01-0002-05-B', '青木商店', '北海道', '011-234-5678', 'コスモ石油（株）', '三者', 0)")
                   ' Each summary row names a ts_ table, and each of those rows names a detail
                   ' table or is NULL, so three summaries and three _001 tables make six ts_
                   ' tables.
                   UI.Exec("INSERT INTO t_総括表一覧 (作成年, 作成月, 登録番号, テーブル名) VALUES (21, 4, '13-1234-01-A', 'ts_2104_13-1234-01-A'), " &
                           "(21, 5, '13-1234-01-A', 'ts_2105_13-1234-01-A'), (21, 4, '01-0002-05-B', 'ts_2104_01-0002-05-B')")
                   For Each t In {"ts_2104_13-1234-01-A", "ts_2105_13-1234-01-A", "ts_2104_01-0002-05-B"}
                       UI.Exec("CREATE TABLE [" & t & "] (日付 SMALLINT, 購入数量 INTEGER, 明細テーブル名 TEXT)")
                       UI.Exec("CREATE TABLE [" & t & "_001] (日付 TEXT, 購入数量 INTEGER)")
                       UI.Exec("INSERT INTO [" & t & "] VALUES (1, 10, '" & t & "_001'), (2, 5, NULL)")
                   Next
                   Dim tables = Function() UI.Rows("SELECT name FROM sqlite_master WHERE name LIKE 'ts_%' ORDER BY name")
                   Dim f = OpenEdit("13-1234-01-A", doubleClick:=True)
                   Dim question = "表示されている登録番号を削除すると" & vbLf & "総括表も一緒に削除されます。" & vbLf & "登録番号を削除してもよろしいですか？"
                   ' Declining the question leaves all six tables and both dealers in place.
                   Assert.Equal({question}, UI.Answer(Sub() UI.Click(f.CmdDelete), "No"))
                   Assert.Equal(6, tables().Length)
                   Assert.Equal(2, UI.Rows("SELECT 登録番号 FROM t_登録番号一覧").Length)

                   Assert.Equal({question}, UI.Answer(Sub() UI.Click(f.CmdDelete), "Yes"))
                   Assert.True(f.IsDisposed)
                   Assert.Equal({"01-0002-05-B"}, UI.Rows("SELECT 登録番号 FROM t_登録番号一覧"))
                   Assert.Equal({"01-0002-05-B"}, UI.Rows("SELECT 登録番号 FROM t_総括表一覧"))
                   ' Deleting A removes both of A's summary tables and their _001 detail tables,
                   ' and B's pair survives.
                   Assert.Equal({"ts_2104_01-0002-05-B", "ts_2104_01-0002-05-B_001"}, tables())
                   Assert.Equal(2, UI.OpenForm(Of J_List)().grdList.Rows.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub J_ListPrintsThePreviewInTheGridsOrderFromTheViewer()
        UI.Run(Sub()
                   ' 21 dealers, stored in descending number order; the 20th has a long name.
                   Dim dealers = Enumerable.Range(1, 21).Reverse().Select(Function(i) $"('13-{i:0000}-01-A', '{If(i = 20, New String("長"c, 32), "事業所" & i)}', '東京都', '03-1234-5678', '出光興産（株）', '二者', 0)")
                   Dim list = OpenList(dealers.ToArray())
                   ' The ascending sort means the preview and p_登録番号一覧 must follow the grid's
                   ' order, not the storage order.
                   UI.ClickHeader(list.grdList, 1)
                   Dim pdfs = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
                   ' The file count taken before printing lets the wait below detect a newly
                   ' written PDF.
                   Dim before = If(IO.Directory.Exists(pdfs), IO.Directory.GetFiles(pdfs).Length, 0)
                   Dim pages As New List(Of String)
                   Dim numbers As New List(Of String)
                   UI.Modal(Of J_view)(Sub() UI.Click(list.CmdPrint),
                                       Sub(v)
                                           Dim doc = v.Viewer1.Document
                                           For p = 0 To doc.Pages.Count - 1
                                               ' 21 dealers give pages "1/2" and "2/2"; each page's
                                               ' tboxTouroku boxes are collected in page order.
                                               pages.Add(UI.Txt(doc, p, "tboxPage")(0) & "/" & UI.Txt(doc, p, "tboxSouPage")(0))
                                               numbers.AddRange(UI.Txt(doc, p, "tboxTouroku"))
                                           Next
                                           ' The first name on the second page is expected to be
                                           ' dealer 20's 32-character name, cut to 30 characters,
                                           ' so the second page starts at 13-0020-01-A.
                                           numbers.Add(UI.Txt(doc, 1, "tboxMeisyou")(0))
                                           UI.Tool(v.Viewer1, "印刷")
                                           UI.Tool(v.Viewer1, "一覧表に戻る")
                                       End Sub)
                   Assert.Null(UI.OpenForm(Of J_view)())
                   Assert.True(list.Visible)

                   Dim sorted = Enumerable.Range(1, 21).Select(Function(i) $"13-{i:0000}-01-A").ToList()
                   ' The preview rows are numbered by [No] in the grid's sorted order.
                   Assert.Equal(sorted, UI.Rows("SELECT 登録番号 FROM p_登録番号一覧 ORDER BY [No]"))
                   Assert.Equal({"1/2", "2/2"}, pages)
                   Assert.Equal(sorted.Concat({New String("長"c, 30)}), numbers)
                   ' The print tool sends the document to the default printer (a PDF printer here).
                   Dim waited = Stopwatch.StartNew()
                   ' AndAlso binds tighter than OrElse, so the loop ends when a new file appears
                   ' in an existing folder, or after 30 seconds of polling every 200 ms.
                   Do Until IO.Directory.Exists(pdfs) AndAlso IO.Directory.GetFiles(pdfs).Length > before OrElse waited.Elapsed.TotalSeconds > 30
                       Threading.Thread.Sleep(200)
                   Loop
                   Assert.True(IO.Directory.GetFiles(pdfs).Length > before, "no PDF printed")
               End Sub)
    End Sub

End Class
