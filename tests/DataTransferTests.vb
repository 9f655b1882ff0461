Imports System.IO
Imports System.Text
Imports KokuA3System

''' <summary>F_Main's export and imports, run from MainMenu with the dialogs answered.</summary>
Public Class DataTransferTests
    Implements IDisposable

    ''' <summary>
    ''' Temp folders made by NewFolder during one test. xUnit makes a fresh instance for each test
    ''' and calls Dispose after it, which deletes these folders with their contents.
    ''' </summary>
    Private ReadOnly folders As New List(Of String)
    ''' <summary>
    ''' The closing message the tests expect after a successful export or import; failed runs assert
    ''' other messages instead.
    ''' </summary>
    Private Const Done = "処理が終了しました。"

    Private Function NewFolder() As String
        ' A GUID name gives every CSV or database its own directory, even when two share a file
        ' name such as KOKU-A-DB2.
        folders.Add(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "kokua-" & Guid.NewGuid().ToString("N"))).FullName)
        Return folders.Last()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        folders.ForEach(Sub(d) Directory.Delete(d, True))
    End Sub

    ''' <summary>A CSV in the encoding the import reads (Encoding.Default).</summary>
    Private Function Csv(name As String, ParamArray lines() As String) As String
        Dim file = Path.Combine(NewFolder(), name)
        ' Lines are joined with CRLF and the last one ends with CRLF too, so the file has exactly
        ' as many lines as arguments; the import's error messages count these lines from 1.
        IO.File.WriteAllText(file, String.Join(vbCrLf, lines) & vbCrLf, Encoding.Default)
        Return file
    End Function

    ''' <summary>An old version's database: the DAO stand-in's file, made from the script beside it.</summary>
    Private Function OldDb(name As String, sql As String) As String
        Dim mdb = Path.Combine(NewFolder(), name & ".mdb")
        IO.File.WriteAllText(Path.ChangeExtension(mdb, ".sql"), sql)
        DAODBEngine_definst.OpenDatabase(mdb)   ' made now: the file dialog wants an existing file
        Return mdb
    End Function

    ''' <summary>Clicks a button of F_Main (opened from MainMenu as the user does) with its dialogs answered.</summary>
    Private Shared Sub Run(button As Func(Of F_Main, Button), dialogs As Dialogs)
        ' F_Main is opened through MainMenu's CmdData only when no instance is open, so a test
        ' that calls Run twice clicks on the form from its first Run.
        If UI.OpenForm(Of F_Main)() Is Nothing Then UI.Click(MainMenu.DefInstance.CmdData)
        Using dialogs
            UI.Click(button(UI.OpenForm(Of F_Main)()))
            ' Checked inside the Using, before the Dialogs is disposed: the test fails unless
            ' Dialogs reports nothing Pending once the click returns.
            Assert.Equal(0, dialogs.Pending)
        End Using
    End Sub

    ' ---- export and imports, each on data made here ----

    <Fact>
    Public Sub ExportWritesEveryTsTableAndBothListsInShiftJis()
        UI.Run(Sub()
                   Dim dir = NewFolder()
                   UI.Start()
                   ' This purchaser's values hold a comma, double quotes and a leading space. The
                   ' expected file below shows each such value wrapped in quotes with inner quotes
                   ' doubled, while 03-1 stays bare.
                   UI.Exec("INSERT INTO t_購入者一覧 (氏名, 所在地, 電話番号, フリガナ) VALUES ('山田,太郎', '港区 ""南""', '03-1', ' ﾔﾏﾀﾞ')")
                   UI.Exec("INSERT INTO t_登録番号一覧 (登録番号, 名称, 系列名) VALUES ('13-1234-01-A', '甲商店', '出光興産（株）')")
                   ' A ts_ table with one row and an empty table ending in _001. Both are written
                   ' as CSVs named after the table, the empty one as its header line only.
                   UI.Exec("CREATE TABLE [ts_2104_13-1234-01-A] (日付 SMALLINT, SEQ_購入者 SMALLINT, 氏名 TEXT, 購入数量 INTEGER)")
                   UI.Exec("INSERT INTO [ts_2104_13-1234-01-A] VALUES (3, 1, '山田,太郎', 120)")
                   UI.Exec("CREATE TABLE [ts_2104_13-1234-01-A_001] (日付 TEXT, 購入数量 INTEGER)")
                   Dim msg As New Dialogs(dir)
                   Run(Function(f) f.btnDownload, msg)
                   Assert.Equal({Done}, msg.Messages)
                   ' The files are read back as Shift_JIS, so the Japanese headers and values only
                   ' match if the export wrote that encoding.
                   Dim sjis = Encoding.GetEncoding("Shift_JIS")
                   Assert.Equal("日付,SEQ_購入者,氏名,購入数量" & vbCrLf & "3,1,""山田,太郎"",120" & vbCrLf,
                                File.ReadAllText(Path.Combine(dir, "ts_2104_13-1234-01-A.csv"), sjis))
                   ' The purchaser gets SEQ 1 though the insert gave none. Columns without a value
                   ' come out as nothing between two commas.
                   Assert.Equal("SEQ_購入者,氏名,所在地,電話番号,所属農林漁協等組合名,フリガナ" & vbCrLf &
                                "1,""山田,太郎"",""港区 """"南"""""",03-1,,"" ﾔﾏﾀﾞ""" & vbCrLf,
                                File.ReadAllText(Path.Combine(dir, "Kounyusya-Jouhou.csv"), sjis))
                   ' 新旧フラグ is written as the text False, and the columns the insert left out are
                   ' empty.
                   Assert.Equal("SEQ_登録番号,登録番号,名称,所在地,電話番号,系列名,直近供給先,二者三者の別,新旧フラグ" & vbCrLf &
                                "1,13-1234-01-A,甲商店,,,出光興産（株）,,,False" & vbCrLf,
                                File.ReadAllText(Path.Combine(dir, "Jigyousya-Jouhou.csv"), sjis))
                   Assert.Equal("日付,購入数量" & vbCrLf, File.ReadAllText(Path.Combine(dir, "ts_2104_13-1234-01-A_001.csv"), sjis))
                   ' The four files are the two ts tables plus Kounyusya-Jouhou.csv and
                   ' Jigyousya-Jouhou.csv.
                   Assert.Equal(4, Directory.GetFiles(dir).Length)   ' MONO_IOMAP=all puts the code's "\" files inside dir
               End Sub)
    End Sub

    ''' <summary>
    ''' A first-version database with these traits: dealer numbers lack the -A suffix, t_総括表一覧 has
    ''' no 明細 column, and the ts table has no detail columns. The ts table's second row also names
    ''' purchaser 5, 丙, who is missing from t_購入者一覧.
    ''' </summary>
    Private Const Ver1 = "CREATE TABLE t_登録番号一覧 (登録番号 TEXT, 名称 TEXT, 所在地 TEXT, 電話番号 TEXT, 系列名 TEXT, 直近供給先 TEXT, 二者三者の別 TEXT);
INSERT INTO t_登録番号一覧 VALUES ('13-1234-06', '旧商店', '東京都', '03-1', 'ジャパンエナジー（株）', NULL, '二者'),
  ('13-1111-01', '出光販売', '大阪府', '06-2', '出光興産（株）', '供給所', '三者');
CREATE TABLE t_購入者一覧 (SEQ_購入者 INTEGER PRIMARY KEY, 氏名 TEXT, 所在地 TEXT, 電話番号 TEXT, 所属農林漁協等組合名 TEXT, フリガナ TEXT);
INSERT INTO t_購入者一覧 VALUES (7, '甲', 'A町', '0001', '漁協', 'ｺｳ'), (9, '乙', 'B町', '0002', NULL, 'ｵﾂ');
CREATE TABLE t_総括表一覧 (作成年 SMALLINT, 作成月 SMALLINT, 登録番号 TEXT, 入力担当者 TEXT, テーブル名 TEXT);
INSERT INTO t_総括表一覧 VALUES (21, 4, '13-1111-01', '担当', 'ts_2104_13-1111-01');
CREATE TABLE ""ts_2104_13-1111-01"" (日付 SMALLINT, SEQ_購入者 SMALLINT, 氏名 TEXT, 所在地 TEXT, 電話番号 TEXT, 所属農林漁協等組合名 TEXT, 購入数量 INTEGER);
INSERT INTO ""ts_2104_13-1111-01"" VALUES (3, 9, '乙', 'B町', '0002', NULL, 100), (5, 5, '丙', 'C町', '0003', '組合', 50);"

    <Fact>
    Public Sub Ver1ImportAddsDealersWithADashAPurchasersAndSummariesWithSeqRemapped()
        UI.Run(Sub()
                   UI.Start()
                   Dim mdb = OldDb("KOKU-A-DB", Ver1)
                   Dim msg As New Dialogs(mdb)
                   Run(Function(f) f.btnUpload0, msg)
                   Assert.Equal({Done}, msg.Messages)
                   ' The last two rows come from Ver1, each number gaining -A, and only
                   ' 13-1234-06-A is flagged True. 13-1234-02-A is added by the import itself,
                   ' since the failed-import tests show a fresh start leaves this table empty.
                   Assert.Equal({"13-1234-02-A|ＪＸ日鉱日石エネルギー（株）|False", "13-1234-06-A|ジャパンエナジー（株）|True",
                                 "13-1111-01-A|出光興産（株）|False"},
                                UI.Rows("SELECT 登録番号, 系列名, 新旧フラグ FROM t_登録番号一覧 ORDER BY SEQ_登録番号"))
                   ' Old SEQ 7 and 9 become 1 and 2 in order. 丙, known only from the ts table as
                   ' SEQ 5, is added as 3 with its union 組合 and the marker ★削除データのため一時復活 as フリガナ.
                   Assert.Equal({"1|甲|漁協|ｺｳ", "2|乙||ｵﾂ", "3|丙|組合|★削除データのため一時復活"},
                                UI.Rows("SELECT SEQ_購入者, 氏名, 所属農林漁協等組合名, フリガナ FROM t_購入者一覧 ORDER BY SEQ_購入者"))
                   ' The summary row carries the -A number in both 登録番号 and テーブル名, with 明細 0 and
                   ' 新旧フラグ False.
                   Assert.Equal({"21|4|13-1111-01-A|ts_2104_13-1111-01-A|0|False"},
                                UI.Rows("SELECT 作成年, 作成月, 登録番号, テーブル名, 明細, 新旧フラグ FROM t_総括表一覧"))
                   ' The ts table is renamed with -A, and its SEQ_購入者 values 9 and 5 become 2 and
                   ' 3. Four empty values follow 購入数量, matching the four columns after 購入数量 in the
                   ' Ver2 table layout.
                   Assert.Equal({"3|2|乙|B町|0002||100||||", "5|3|丙|C町|0003|組合|50||||"},
                                UI.Rows("SELECT * FROM [ts_2104_13-1111-01-A] ORDER BY 日付"))
               End Sub)
    End Sub

    ''' <summary>
    ''' A second-version database with these traits: numbers already end in -B, and purchasers 4 and
    ''' 6 both sit in group 5. The membership (6, 5) appears twice, and the 2105 ts table's first
    ''' row points at the detail table _001.
    ''' </summary>
    Private Const Ver2 = "CREATE TABLE t_登録番号一覧 (登録番号 TEXT, 名称 TEXT, 所在地 TEXT, 電話番号 TEXT, 系列名 TEXT, 直近供給先 TEXT, 二者三者の別 TEXT);
INSERT INTO t_登録番号一覧 VALUES ('13-1234-06-B', '旧商店', '東京都', '03-1', 'ジャパンエナジー（株）', NULL, '二者');
CREATE TABLE t_購入者一覧 (SEQ_購入者 INTEGER PRIMARY KEY, 氏名 TEXT, 所在地 TEXT, 電話番号 TEXT, 所属農林漁協等組合名 TEXT, フリガナ TEXT);
INSERT INTO t_購入者一覧 VALUES (4, '甲', 'A町', '0001', '漁協', 'ｺｳ'), (6, '乙', 'B町', '0002', NULL, 'ｵﾂ');
CREATE TABLE t_グループ一覧 (グループ番号 INTEGER PRIMARY KEY, グループ名 TEXT);
INSERT INTO t_グループ一覧 VALUES (5, '漁協班');
CREATE TABLE t_グループ登録リスト (SEQ_購入者 INTEGER, グループ番号 INTEGER);
INSERT INTO t_グループ登録リスト VALUES (6, 5), (6, 5), (4, 5);
CREATE TABLE t_総括表一覧 (作成年 SMALLINT, 作成月 SMALLINT, 登録番号 TEXT, 入力担当者 TEXT, テーブル名 TEXT, 明細 SMALLINT);
INSERT INTO t_総括表一覧 VALUES (21, 5, '13-1234-06-B', '担当', 'ts_2105_13-1234-06-B', 1);
CREATE TABLE ""ts_2105_13-1234-06-B"" (日付 SMALLINT, SEQ_購入者 SMALLINT, 氏名 TEXT, 所在地 TEXT, 電話番号 TEXT, 所属農林漁協等組合名 TEXT,
  購入数量 INTEGER, 明細の有無 TEXT, 明細テーブル名 TEXT, 明細氏名 TEXT, 明細住所 TEXT);
INSERT INTO ""ts_2105_13-1234-06-B"" VALUES (2, 6, '乙', 'B町', '0002', NULL, 30, 'あり', 'ts_2105_13-1234-06-B_001', '乙', 'B町'),
  (9, 4, '甲', 'A町', '0001', '漁協', 40, NULL, NULL, NULL, NULL);
CREATE TABLE ""ts_2105_13-1234-06-B_001"" (日付 TEXT, SEQ_購入者 SMALLINT, 氏名 TEXT, 所在地 TEXT, 電話番号 TEXT, 購入数量 INTEGER);
INSERT INTO ""ts_2105_13-1234-06-B_001"" VALUES ('05/02', 6, '乙', 'B町', '0002', 30);"

    <Fact>
    Public Sub Ver2ImportAddsGroupsMembershipsSummariesAndDetailTables()
        UI.Run(Sub()
                   UI.Start()
                   Dim mdb = OldDb("KOKU-A-DB2", Ver2)
                   Dim msg As New Dialogs(mdb)
                   Run(Function(f) f.btnUpload3, msg)
                   Assert.Equal({Done}, msg.Messages)
                   ' 13-1234-06-B keeps its suffix and its True flag. 13-1234-02-B is missing from
                   ' Ver2, so the import adds it, as it adds 13-1234-02-A in the Ver1 case.
                   Assert.Equal({"13-1234-02-B|ＪＸ日鉱日石エネルギー（株）|False", "13-1234-06-B|ジャパンエナジー（株）|True"},
                                UI.Rows("SELECT 登録番号, 系列名, 新旧フラグ FROM t_登録番号一覧 ORDER BY SEQ_登録番号"))
                   ' Old SEQ 4 and 6 become 1 and 2, in order of the old numbers.
                   Assert.Equal({"1|甲", "2|乙"}, UI.Rows("SELECT SEQ_購入者, 氏名 FROM t_購入者一覧 ORDER BY SEQ_購入者"))
                   ' Group 5 becomes group 1, and the old number 5 stays in the row's last column.
                   Assert.Equal({"1|漁協班|5"}, UI.Rows("SELECT * FROM t_グループ一覧"))
                   ' The three old rows (6, 5), (6, 5) and (4, 5) become two: purchasers 4 and 6
                   ' map to 1 and 2, group 5 maps to 1, and the repeated pair is stored once.
                   Assert.Equal({"1|1", "2|1"}, UI.Rows("SELECT * FROM t_グループ登録リスト ORDER BY SEQ_購入者"))
                   ' The summary row shows the same 系列名 and 新旧フラグ as its dealer 13-1234-06-B,
                   ' although the Ver2 summary table has no such columns.
                   Assert.Equal({"13-1234-06-B|ts_2105_13-1234-06-B|1|True|ジャパンエナジー（株）"},
                                UI.Rows("SELECT 登録番号, テーブル名, 明細, 新旧フラグ, 系列名 FROM t_総括表一覧"))
                   ' SEQ 6 and 4 in the ts rows become 2 and 1. The detail columns, including the
                   ' detail table's name, pass through unchanged.
                   Assert.Equal({"2|2|乙|B町|0002||30|あり|ts_2105_13-1234-06-B_001|乙|B町", "9|1|甲|A町|0001|漁協|40||||"},
                                UI.Rows("SELECT * FROM [ts_2105_13-1234-06-B] ORDER BY 日付"))
                   ' The detail table keeps its name, and its SEQ 6 becomes 2 like the purchaser
                   ' it points to.
                   Assert.Equal({"05/02|2|乙|B町|0002|30"}, UI.Rows("SELECT * FROM [ts_2105_13-1234-06-B_001]"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Ver2ImportTakesOverMoreThanAThousandMembershipsAndDetailTables()
        UI.Run(Sub()
                   UI.Start()
                   ' These are the thousand quoted names _0001 to _1000. The script's rows build
                   ' the same names with substr('000' || x, -4): x = 7 gives 0007, and x = 1000
                   ' gives 0001000, cut to 1000.
                   Dim details = Enumerable.Range(1, 1000).Select(Function(d) """ts_2106_13-1234-06-B_" & d.ToString("0000") & """")
                   ' The script adds purchasers and groups 10 to 40 (31 of each) and puts every
                   ' purchaser in every group. It also adds a 2106 summary whose ts table has 1000
                   ' rows, each pointing at its own empty detail table.
                   Dim mdb = OldDb("KOKU-A-DB2", Ver2 & "
WITH RECURSIVE n(x) AS (SELECT 10 UNION ALL SELECT x + 1 FROM n WHERE x < 40) INSERT INTO t_購入者一覧 SELECT x, '丙' || x, 'C町', '0' || x, NULL, 'ﾍｲ' FROM n;
WITH RECURSIVE n(x) AS (SELECT 10 UNION ALL SELECT x + 1 FROM n WHERE x < 40) INSERT INTO t_グループ一覧 SELECT x, '班' || x FROM n;
INSERT INTO t_グループ登録リスト SELECT SEQ_購入者, グループ番号 FROM t_購入者一覧, t_グループ一覧;
INSERT INTO t_総括表一覧 VALUES (21, 6, '13-1234-06-B', '担当', 'ts_2106_13-1234-06-B', 1000);
CREATE TABLE ""ts_2106_13-1234-06-B"" AS SELECT * FROM ""ts_2105_13-1234-06-B"" WHERE 0;
WITH RECURSIVE n(x) AS (SELECT 1 UNION ALL SELECT x + 1 FROM n WHERE x < 1000) INSERT INTO ""ts_2106_13-1234-06-B""
  SELECT 6, 4, '甲', 'A町', '0001', NULL, 1, 'あり', 'ts_2106_13-1234-06-B_' || substr('000' || x, -4), '甲', 'A町' FROM n;
" & String.Join(";" & vbLf, details.Select(Function(t) "CREATE TABLE " & t & " (日付 TEXT, SEQ_購入者 SMALLINT, 氏名 TEXT, 所在地 TEXT, 電話番号 TEXT, 購入数量 INTEGER)")))
                   UI.Exec("PRAGMA synchronous = OFF")   ' a thousand tables are written: no disk sync after each
                   Dim msg As New Dialogs(mdb)
                   Run(Function(f) f.btnUpload3, msg)
                   Assert.Equal({Done}, msg.Messages)
                   ' The old table holds 1059 rows: the 1056 pairs of the cross join plus Ver2's
                   ' three rows, all of which repeat a pair. The count of 1056 therefore also
                   ' shows that repeats are dropped.
                   Assert.Equal({"1056"}, UI.Rows("SELECT count(*) FROM t_グループ登録リスト"))   ' 33 purchasers in each of 32 groups
                   ' 1001 tables in all: _001 of 2105 and the thousand of 2106.
                   Assert.Equal(1001, DB.TableDefs.Cast(Of DAO.TableDef)().Count(Function(t) t.Name Like "ts_210[56]_13-1234-06-B_*"))
               End Sub)
    End Sub

    <Fact>
    Public Sub DealerCsvIsConvertedCheckedAndInsertedAsGiven()
        UI.Run(Sub()
                   UI.Start()
                   ' Each line has six fields and no 系列名: number, name, address, phone, 直近供給先 and
                   ' 二者三者の別. The first line mixes full-width digits into the number, half-width
                   ' kana into the name, ASCII into the address and full-width characters into the
                   ' phone.
                   Dim file = Csv("Jigyousya-Jouhou.csv", "１３-1234-01-A,ｺｳ商店,大阪市1-2,０６－１１,供給所,三者",
                                  "13-1234-02-B,乙石油,京都市,075-22,供給所,二者")
                   Dim msg As New Dialogs(file)
                   Run(Function(f) f.btnUpload1, msg)
                   Assert.Equal({Done}, msg.Messages)
                   ' Number and phone are narrowed, while name and address are widened (ｺｳ to コウ,
                   ' 1-2 to １－２). 系列名 is filled in with a different value for the -01- number than
                   ' for the -02- one. The 二者 row's 直近供給先 is stored empty though the file gives
                   ' 供給所.
                   Assert.Equal({"13-1234-01-A|コウ商店|大阪市１－２|06-11|出光興産（株）|供給所|三者|False",
                                 "13-1234-02-B|乙石油|京都市|075-22|ＪＸ日鉱日石エネルギー（株）||二者|False"},
                                UI.Rows("SELECT 登録番号, 名称, 所在地, 電話番号, 系列名, 直近供給先, 二者三者の別, 新旧フラグ FROM t_登録番号一覧 ORDER BY SEQ_登録番号"))
               End Sub)
    End Sub

    <Fact>
    Public Sub PurchaserCsvIsConvertedAndInserted()
        UI.Run(Sub()
                   UI.Start()
                   ' The fields are name, furigana, address, phone and union. The second line
                   ' leaves the union empty.
                   Dim file = Csv("Kounyusya-Jouhou.csv", "山田 太郎,ヤマダ タロウ,港区1-2,０３－１,ABC漁協", "鈴木,ｽｽﾞｷ,北区,03-2,")
                   Dim msg As New Dialogs(file)
                   Run(Function(f) f.btnUpload2, msg)
                   Assert.Equal({Done}, msg.Messages)
                   ' Name, address and union are widened: the name's ASCII space becomes a
                   ' full-width one, and ABC becomes ＡＢＣ. The phone is narrowed, and フリガナ is
                   ' narrowed to half-width kana and stored last. SEQ runs 1, 2 in file order.
                   Assert.Equal({"1|山田　太郎|港区１－２|03-1|ＡＢＣ漁協|ﾔﾏﾀﾞ ﾀﾛｳ", "2|鈴木|北区|03-2||ｽｽﾞｷ"},
                                UI.Rows("SELECT * FROM t_購入者一覧 ORDER BY SEQ_購入者"))
               End Sub)
    End Sub

    ' ---- the rules and error paths of the imports ----

    <Fact>
    Public Sub DealerCsvBadLineStopsTheImportWithItsLineNumberAndInsertsNothing()
        UI.Run(Sub()
                   UI.Start()
                   ' Only the second line is wrong: its prefecture code 48 fails the check, where
                   ' 13 passes.
                   Dim file = Csv("Jigyousya-Jouhou.csv", "13-1234-01-A,甲,大阪市,06-1,供給所,三者", "48-1234-01-A,乙,京都市,075-2,供給所,三者")
                   Dim msg As New Dialogs(file)
                   Run(Function(f) f.btnUpload1, msg)
                   ' The message names the line counted from 1. The run stops before anything is
                   ' stored, so the valid first line is not inserted either.
                   Assert.Equal("このデータは事業所情報ですか？" & vbCr & "登録番号（県コード）の数値が違います。" & vbCr & "ご確認ください。" & vbCr & vbCr &
                                "エラー行：2行目" & vbCr & vbCr & "作業を中止します。", msg.Messages.Single())
                   Assert.Empty(UI.Rows("SELECT * FROM t_登録番号一覧"))
               End Sub)
    End Sub

    <Fact>
    Public Sub PurchaserCsvLengthLimitsCountCharactersAfterWideningAndStopTheImport()
        UI.Run(Sub()
                   UI.Start()
                   Dim file = Csv("Kounyusya-Jouhou.csv", StrDup(21, "ﾀﾞ") & ",ﾀﾞ,港区,03-1,", StrDup(43, "あ") & ",ｱ,港区,03-2,")
                   Dim msg As New Dialogs(file)
                   Run(Function(f) f.btnUpload2, msg)
                   Assert.Contains("購入者の氏名が４２文字を越えています。", msg.Messages.Single())
                   Assert.Contains("エラー行：2行目", msg.Messages.Single())
                   Assert.Empty(UI.Rows("SELECT * FROM t_購入者一覧"))
               End Sub)
    End Sub

    <Fact>
    Public Sub DealerCsvNumbersRepeatedInTheFileOrAlreadyImportedStopTheImport()
        UI.Run(Sub()
                   UI.Start()
                   ' 01-A and 02-A each appear twice; the message lists each repeated number once,
                   ' in file order.
                   Dim repeated = Csv("Jigyousya-Jouhou.csv", "13-1234-01-A,甲,大阪市,06-1,供給所,三者",
                                      "13-1234-02-A,乙,京都市,075-2,供給所,三者", "13-1234-01-A,丙,神戸市,078-3,供給所,三者", "13-1234-02-A,丁,堺市,072-4,供給所,三者")
                   Dim msg As New Dialogs(repeated)
                   Run(Function(f) f.btnUpload1, msg)
                   Assert.Equal("新規データ内でダブりがあります。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラーとなった登録番号：" & vbCr &
                                "　13-1234-01-A" & vbCr & "　13-1234-02-A" & vbCr & vbCr & "作業を中止します。", msg.Messages.Single())
                   Assert.Empty(UI.Rows("SELECT * FROM t_登録番号一覧"))

                   ' The same two numbers, once each, import fine. Importing that file a second
                   ' time clashes with the stored rows, which stay as they were.
                   Dim good = Csv("Jigyousya-Jouhou.csv", "13-1234-01-A,甲,大阪市,06-1,供給所,三者", "13-1234-02-A,乙,京都市,075-2,供給所,三者")
                   Run(Function(f) f.btnUpload1, New Dialogs(good))
                   msg = New Dialogs(good)
                   Run(Function(f) f.btnUpload1, msg)
                   Assert.Equal("新規と既存のデータとの間に登録番号のダブりがあります。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラーとなった登録番号：" & vbCr &
                                "　13-1234-01-A" & vbCr & "　13-1234-02-A" & vbCr & vbCr & "作業を中止します。", msg.Messages.Single())
                   Assert.Equal({"13-1234-01-A", "13-1234-02-A"}, UI.Rows("SELECT 登録番号 FROM t_登録番号一覧"))
               End Sub)
    End Sub

    <Fact>
    Public Sub PurchaserCsvRowsMatchingOnNameAddressAndPhoneStopTheImport()
        UI.Run(Sub()
                   UI.Start()
                   Dim repeated = Csv("Kounyusya-Jouhou.csv", "山田,ﾔﾏﾀﾞ,港区,03-1,", "山田,ﾔﾏﾀﾞ,北区,03-1,", "山田,ﾔﾏﾀﾞ,港区,03-1,")
                   Dim msg As New Dialogs(repeated)
                   Run(Function(f) f.btnUpload2, msg)
                   Assert.Equal("新規データ内でダブりがあります。" & vbCr & "ご確認ください。" & vbCr & vbCr & "エラーとなった購入者：" & vbCr &
                                "　山田" & vbCr & vbCr & "作業を中止します。", msg.Messages.Single())
                   Assert.Empty(UI.Rows("SELECT * FROM t_購入者一覧"))

                   ' Two rows with the same name and phone but different addresses are accepted. A
                   ' second import of the same file then clashes with the stored pair and leaves
                   ' it unchanged.
                   Dim good = Csv("Kounyusya-Jouhou.csv", "山田,ﾔﾏﾀﾞ,港区,03-1,", "山田,ﾔﾏﾀﾞ,北区,03-1,")
                   Run(Function(f) f.btnUpload2, New Dialogs(good))
                   msg = New Dialogs(good)
                   Run(Function(f) f.btnUpload2, msg)
                   Assert.StartsWith("新規と既存のデータとの間にダブりがあります。", msg.Messages.Single())
                   Assert.Equal({"港区", "北区"}, UI.Rows("SELECT 所在地 FROM t_購入者一覧 ORDER BY SEQ_購入者"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Ver1DuplicateDealerAnsweredNoWritesNothing()
        UI.Run(Sub()
                   UI.Start()
                   ' The stored number equals Ver1's 13-1111-01 once -A is added. The question,
                   ' though, shows the old number without the suffix.
                   UI.Exec("INSERT INTO t_登録番号一覧 (登録番号, 名称) VALUES ('13-1111-01-A', '出光販売')")
                   Dim msg As New Dialogs(OldDb("KOKU-A-DB", Ver1), "No")
                   Run(Function(f) f.btnUpload0, msg)
                   ' After No, nothing from Ver1 is written: not the dealer that did not clash,
                   ' and no purchasers, summaries or ts_ tables.
                   Assert.Equal({"登録番号【13-1111-01】は重複しています。" & vbCr & "このまま続けますか？", "処理を中止します。"}, msg.Messages)
                   Assert.Equal({"13-1111-01-A"}, UI.Rows("SELECT 登録番号 FROM t_登録番号一覧"))
                   Assert.Empty(UI.Rows("SELECT * FROM t_購入者一覧"))
                   Assert.Empty(UI.Rows("SELECT * FROM t_総括表一覧"))
                   Assert.DoesNotContain(DB.TableDefs.Cast(Of DAO.TableDef)(), Function(t) t.Name.StartsWith("ts_"))
               End Sub)
    End Sub

    <Fact>
    Public Sub Ver2DuplicatePurchaserAnsweredYesIsNotAddedAndItsOldSeqMapsToTheStoredOne()
        UI.Run(Sub()
                   UI.Start()
                   ' 丁 takes SEQ 1 and 甲 takes SEQ 2; this 甲 matches Ver2's purchaser 4 on name,
                   ' address and phone.
                   UI.Exec("INSERT INTO t_購入者一覧 (氏名, 所在地, 電話番号) VALUES ('丁', 'D町', '0004'), ('甲', 'A町', '0001')")
                   Dim msg As New Dialogs(OldDb("KOKU-A-DB2", Ver2), "Yes")
                   Run(Function(f) f.btnUpload3, msg)
                   Assert.Equal({"購入者【甲】は重複しています。" & vbCr & "このまま続けますか？",
                                 "処理を続行します。" & vbCr & "ただし購入者【甲】は追加されません。", Done}, msg.Messages)
                   ' After Yes, Ver2's 甲 is skipped and its old SEQ 4 maps to the stored 2, while
                   ' 乙 (old 6) is added as 3. The ts rows, the detail table and the memberships
                   ' below use these numbers.
                   Assert.Equal({"1|丁", "2|甲", "3|乙"}, UI.Rows("SELECT SEQ_購入者, 氏名 FROM t_購入者一覧 ORDER BY SEQ_購入者"))
                   Assert.Equal({"2|3", "9|2"}, UI.Rows("SELECT 日付, SEQ_購入者 FROM [ts_2105_13-1234-06-B] ORDER BY 日付"))
                   Assert.Equal({"3"}, UI.Rows("SELECT SEQ_購入者 FROM [ts_2105_13-1234-06-B_001]"))
                   Assert.Equal({"2|1", "3|1"}, UI.Rows("SELECT * FROM t_グループ登録リスト ORDER BY SEQ_購入者"))
               End Sub)
    End Sub

End Class
