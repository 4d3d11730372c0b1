''' <summary>
''' Drives the 返却 screen (FrmPro06) and the 移動 screen (FrmPro07) from typed input through 更新, then
''' checks what each post leaves in 実績データ, 在庫マスタ, 物品マスタ and the Temp staging tables. Every test
''' first calls Masters for the same item, two shelves and one 10-unit stock row. Lines are staged
''' with BtnFnc01 and posted with BtnFnc08, and a confirmation answer is queued before each click
''' that needs one. Vals flattens a row into one comma string so a whole row compares in a single
''' assertion. History reads the posted rows back through the listing screen.
''' </summary>
Public Class ReturnMoveTests

    ''' <summary>物品 A001 (全数), shelves T01 and T02, destination C01, and 10 of A001 on T01.</summary>
    Private Sub Masters()
        TestEnv.NewRun()
        ' 物品マスタ holds 在庫数 10 to match the single T01 stock row, so item total and shelf rows start
        ' in step. The stock row's 受入単価 150 and 仕入先 S01 differ from the item's 100, so a posted
        ' value shows which source it came from.
        Db.Exec("INSERT INTO 物品マスタ (物品コード, 物品名, 受入単価, 払出単価, 在庫数, 管理区分) VALUES ('A001', 'ボルト', 100, 120, 10, 0)",
                "INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('T01', '第一棚')",
                "INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('T02', '第二棚')",
                "INSERT INTO 出荷先マスタ (出荷先コード, 出荷先名) VALUES ('C01', '東京支店')",
                "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 仕入先コード, 受入単価, 在庫数, 登録日付, 入庫日付, 出庫日付, 返却日付) VALUES ('A001', 'T01', '', 'S01', 150, 10, '2026/01/05', '2026/01/05', '', '')")
    End Sub

    ''' <summary>The row's values joined by commas, numbers without trailing zeros.</summary>
    Private Function Vals(r As DataRow, ParamArray cols() As String) As String
        ' Strings and DBNull go through ToString, so a null column reads as an empty string. Every
        ' other value goes through CDec and "0.##", so 150.0 becomes "150" and 2.5 stays "2.5",
        ' whatever numeric type the column comes back as.
        Return String.Join(",", cols.Select(Function(c) If(TypeOf r(c) Is String OrElse IsDBNull(r(c)), r(c).ToString(), CDec(r(c)).ToString("0.##"))))
    End Function

    ''' <summary>Runs 入出庫実績一覧表 for one 検索対象 and gives its rows as "処理:数量".</summary>
    Private Function History(kind As Integer) As String()
        Dim f As FrmPro23 = Ui.Open(Of FrmPro23)()
        ' Index 3 lists the 返却 rows and index 4 the 移動 rows, as the two callers' expected results
        ' show.
        f.ComboBox2.SelectedIndex = kind
        f.BtnFnc03.PerformClick()
        Ui.Pump(100)
        ' Vals gives "返却,2", and swapping the comma for a colon gives "返却:2".
        Return CType(f.DataGridView1.DataSource, DataTable).Rows.Cast(Of DataRow)().Select(Function(r) Vals(r, "処理", "数量").Replace(",", ":")).ToArray()
    End Function

    <Fact>
    Public Sub ReturnPostsLinesIntoStockAndHistory()
        Ui.Run(Sub()
                   Masters()
                   Dim today As String = Format(Date.Today, "yyyy/MM/dd")
                   Dim f As FrmPro06 = Ui.Open(Of FrmPro06)()
                   ' The screen opens on a new line.
                   Ui.Enter(f.TextBox1, "A001")
                   Ui.Enter(f.TextBox3, "T01")
                   Assert.Equal("第一棚", f.TextBox4.Text)
                   Ui.Enter(f.TextBox6, "2")
                   ' Once the quantity is entered, the price box shows 100, the item's 受入単価, not
                   ' the stock row's 150 or the 払出単価 120.
                   Assert.Equal("100", f.TextBox7.Text)
                   Ui.Enter(f.TextBox8, "C01")
                   ' This reason shows up as 出庫理由 on the first 実績データ row.
                   f.TextBox12.Text = "不良"
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   ' A second line to T02, where A001 has no stock row yet.
                   Ui.Enter(f.TextBox1, "A001")
                   Ui.Enter(f.TextBox3, "T02")
                   f.TextBox7.Text = "90"
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   ' Each 登録 adds its own staged row.
                   Assert.Equal(2L, Db.Scalar("SELECT COUNT(*) FROM Temp返却登録"))
                   Dialogs.Answer("Yes")
                   f.BtnFnc08.PerformClick()
                   Ui.Pump(100)
                   Assert.Equal("更新します。" & vbCrLf & vbCrLf & "よろしいですか？", Dialogs.LastMessage)

                   Dim j As DataTable = Db.Rows("SELECT * FROM 実績データ ORDER BY 実績順序")
                   Assert.Equal(2, j.Rows.Count)
                   ' The first line posts as a return only: 返却数 2 and 返却回数 1, 入庫 and 出庫 counts 0,
                   ' an empty lot, and the 100 shown on screen as 受入単価.
                   Assert.Equal("1,3," & today & ",T01,,C01,不良,0,0,2,0,0,1,100",
                                Vals(j.Rows(0), "実績順序", "処理モード", "処理日付", "棚番コード", "ロット番号", "出荷先コード", "出庫理由", "入庫数", "出庫数", "返却数", "入庫回数", "出庫回数", "返却回数", "受入単価"))
                   Assert.Equal("2,T02,1", Vals(j.Rows(1), "実績順序", "棚番コード", "返却数"))
                   ' T01 goes from 10 to 10 + 2 = 12 and takes today as 返却日付.
                   Assert.Equal("12," & today, Vals(Db.Rows("SELECT * FROM 在庫マスタ WHERE 棚番コード = 'T01'").Rows(0), "在庫数", "返却日付"))
                   ' T02 had no row, so one is created with the 1 returned, the typed price 90,
                   ' and today as both 登録日付 and 返却日付.
                   Assert.Equal("1,90," & today & "," & today, Vals(Db.Rows("SELECT * FROM 在庫マスタ WHERE 棚番コード = 'T02'").Rows(0), "在庫数", "受入単価", "登録日付", "返却日付"))
                   ' The item total counts both lines: 10 + 2 + 1 = 13.
                   Assert.Equal(13L, Db.Scalar("SELECT 在庫数 FROM 物品マスタ WHERE 物品コード = 'A001'"))
                   ' A successful 更新 empties both the staging table and the grid.
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM Temp返却登録"))
                   Assert.Equal(0, f.DataGridView1.RowCount)
                   Assert.Equal({"返却:2", "返却:1"}, History(3))
               End Sub)
    End Sub

    <Fact>
    Public Sub MoveWritesThePairAndMovesTheStock()
        Ui.Run(Sub()
                   Masters()
                   Dim today As String = Format(Date.Today, "yyyy/MM/dd")
                   Dim f As FrmPro07 = Ui.Open(Of FrmPro07)()
                   Ui.Enter(f.TextBox1, "A001")
                   ' LotNo.検索 picks the stock to move: it sets 移動元 (and the lot, empty for 全数).
                   Dialogs.Answer(Sub(w As FrmWin32) w.BtnFnc01.PerformClick())
                   f.Button2.PerformClick()
                   Assert.Equal({"T01", "第一棚"}, {f.TextBox3.Text, f.TextBox4.Text})
                   Ui.Enter(f.TextBox6, "T02")
                   Assert.Equal("第二棚", f.TextBox7.Text)
                   Ui.Enter(f.TextBox8, "4")
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   Dialogs.Answer("Yes")
                   f.BtnFnc08.PerformClick()
                   Ui.Pump(100)

                   Dim j As DataTable = Db.Rows("SELECT * FROM 実績データ ORDER BY 実績順序")
                   Dim cols As String() = {"実績順序", "処理モード", "処理日付", "棚番コード", "入庫数", "出庫数", "返却数", "入庫回数", "出庫回数", "返却回数", "仕入先コード", "受入単価"}
                   ' One move line becomes a pair. First comes an outgoing row on T01 with 出庫数 4
                   ' and 出庫回数 1, then an incoming row on T02 with 入庫数 4 and 入庫回数 1. Both carry the
                   ' source row's S01 and 150.
                   Assert.Equal({"1,32," & today & ",T01,0,4,0,0,1,0,S01,150", "2,31," & today & ",T02,4,0,0,1,0,0,S01,150"},
                                j.Rows.Cast(Of DataRow)().Select(Function(r) Vals(r, cols)).ToArray())
                   ' The destination row is new and takes 仕入先コード and 受入単価 from the source row.
                   Assert.Equal({"T01,6,S01,150", "T02,4,S01,150"},
                                Db.Rows("SELECT * FROM 在庫マスタ ORDER BY 棚番コード").Rows.Cast(Of DataRow)().Select(Function(r) Vals(r, "棚番コード", "在庫数", "仕入先コード", "受入単価")).ToArray())
                   ' A move only shifts stock between shelves, so the item total stays at 10.
                   Assert.Equal(10L, Db.Scalar("SELECT 在庫数 FROM 物品マスタ WHERE 物品コード = 'A001'"))
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM Temp移動登録"))
                   ' The history lists the outgoing half before the incoming one, matching 実績順序 1
                   ' and 2.
                   Assert.Equal({"移動(出):4", "移動(入):4"}, History(4))
               End Sub)
    End Sub

    <Fact>
    Public Sub MoveRefusesBadLinesAndTheTrialCap()
        Ui.Run(Sub()
                   Masters()
                   ' The shortage refusal below is expected only under 在庫数扱い 1. ShipmentTests
                   ' shows 0 letting stock go negative.
                   Db.Exec("UPDATE 設定データ SET 在庫数扱い = 1")
                   Dim f As FrmPro07 = Ui.Open(Of FrmPro07)()
                   ' Empty 物品CD, the same shelf at both ends, and (マイナス在庫なし) more than the 10 on T01.
                   Ui.Enter(f.TextBox3, "T01")
                   Ui.Enter(f.TextBox6, "T02")
                   ' No item is typed yet, so the empty-code check fires even though both shelves
                   ' are valid.
                   f.BtnFnc01.PerformClick()
                   Assert.Equal("物品CDが未入力です。", Dialogs.LastMessage)
                   Ui.Enter(f.TextBox1, "A001")
                   f.TextBox6.Text = "T01"
                   f.BtnFnc01.PerformClick()
                   Assert.Equal("移動元と移動先が同じです。", Dialogs.LastMessage)
                   f.TextBox6.Text = "T02"
                   ' 11 is one more than the 10 on T01.
                   f.TextBox8.Text = "11"
                   f.BtnFnc01.PerformClick()
                   Assert.Equal("移動数に対して在庫数が不足しています。", Dialogs.LastMessage)
                   ' Exactly three messages: each refusal shows one and is not followed by a
                   ' confirmation, and nothing is staged.
                   Assert.Equal(3, Dialogs.Messages.Count)
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM Temp移動登録"))
                   ' 10 is allowed; the line needs two 実績データ rows, and 99 of the trial's 100 are used.
                   f.TextBox8.Text = "10"
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM Temp移動登録"))
                   ' Filler rows with distinct 実績順序 bring the table to 99. Adding the line's two
                   ' rows would make 101.
                   For i As Integer = 1 To 99
                       Db.Exec("INSERT INTO 実績データ (実績日付, 実績時刻, 実績順序, 端末番号, 処理モード) VALUES ('2026/01/01', '00:00:00', " & i & ", 9, 99)")
                   Next
                   f.BtnFnc08.PerformClick()
                   Assert.StartsWith("試用版では実績データは100件までです。", Dialogs.LastMessage)
                   ' The refusal writes nothing: no history row, T01 still at 10, and the staged
                   ' line kept.
                   Assert.Equal(99L, Db.Scalar("SELECT COUNT(*) FROM 実績データ"))
                   Assert.Equal(10L, Db.Scalar("SELECT 在庫数 FROM 在庫マスタ WHERE 棚番コード = 'T01'"))
                   Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM Temp移動登録"))
               End Sub)
    End Sub

End Class
