''' <summary>
''' Tests FrmPro10, where one receipt of an item on a shelf is split into issue lines to
''' destinations and then posted with BtnFnc08. Masters seeds item A001 with a chosen 管理区分, together
''' with its shelf, supplier and destination. Receipt types the header, and Issue adds one
''' destination line with confirmation. Lot rebuilds the lot number the posting is expected to
''' assign, and Texts reads query rows as strings, so whole history rows can be compared as text.
''' The tests check the history and the stock left after posting, refusals before posting, one lot
''' per unit for 管理区分 2, and the trial cap on history rows.
''' </summary>
Public Class ReceiveIssueTests

    ''' <summary>Masters for 入荷即出庫: item A001 (管理区分 kubun), shelf L01, supplier S01, destination T01.</summary>
    Private Shared Sub Masters(kubun As Integer)
        ' kubun is concatenated into the statement as the item's 管理区分. The item starts with 受入単価
        ' 100, 払出単価 150 and stock 0.
        Db.Exec("INSERT INTO 物品マスタ (物品コード, 物品名, 受入単価, 払出単価, 在庫数, 仕入先コード, 管理区分) VALUES ('A001', 'ボルト', 100, 150, 0, 'S01', " & kubun & ")",
                "INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('L01', '第一棚')",
                "INSERT INTO 仕入先マスタ (仕入先コード, 仕入先名) VALUES ('S01', '仕入先一')",
                "INSERT INTO 出荷先マスタ (出荷先コード, 出荷先名) VALUES ('T01', '出荷先一')")
    End Sub

    ''' <summary>Types the receipt header as a user does.</summary>
    Private Shared Function Receipt(qty As String, Optional f As FrmPro10 = Nothing) As FrmPro10
        ' Passing an open form lets a test type the header again on a form that is already in use.
        If f Is Nothing Then f = Ui.Open(Of FrmPro10)()
        Ui.Enter(f.TextBox1, "L01")
        Ui.Enter(f.TextBox3, "A001")
        Ui.Enter(f.TextBox8, qty)
        Return f
    End Function

    ''' <summary>追加, destination T01 and a quantity, 登録 (はい).</summary>
    Private Shared Sub Issue(f As FrmPro10, qty As String)
        ' The add button is pressed only while it is enabled, so Issue can be used for every line.
        If f.BtnFnc03.Enabled Then f.BtnFnc03.PerformClick()
        Ui.Enter(f.TextBox12, "T01")
        Ui.Enter(f.TextBox14, qty)
        Dialogs.Answer("Yes")
        f.BtnFnc01.PerformClick()
        Ui.Pump()
    End Sub

    Private Shared Function Lot(serial As Integer) As String
        ' The lot is the two-digit year, then a month letter taken from the string at index Month
        ' - 1 (month 1 gives A, month 12 gives L), then the two-digit day and a five-digit serial.
        ' Serial 1 ends in 00001.
        Return Format(Today, "yy") & "ABCDEFGHIJKL"(Today.Month - 1) & Format(Today, "dd") & serial.ToString("00000")
    End Function

    Private Shared Function Texts(sql As String) As String()
        ' Only the first column of each row is taken, as a string, in the order the query returns.
        Return Db.Rows(sql).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray()
    End Function

    <Fact>
    Public Sub ReceiptIssuedToLinesPostsHistoryAndKeepsTheRestInStock()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Masters(1)
                   Dim f As FrmPro10 = Receipt("10")
                   Assert.Equal("第一棚", f.TextBox2.Text)
                   Assert.Equal("ボルト", f.TextBox4.Text)
                   ' For 管理区分 1, the lot box shows 自動割付 until posting. The unit price 100 comes
                   ' from the item master.
                   Assert.Equal("自動割付", f.TextBox7.Text)
                   Assert.Equal("S01", f.TextBox5.Text)
                   Assert.Equal(100.0, CDbl(f.TextBox9.Text))
                   Assert.Equal("10", Trim(f.TextBox10.Text))
                   Issue(f, "1")
                   Issue(f, "2")
                   ' After lines of 1 and 2, the remaining quantity is 10 - 3 = 7.
                   Assert.Equal("7", Trim(f.TextBox10.Text))
                   Issue(f, "4")
                   f.BtnFnc10.PerformClick()
                   ' 削除 of the first line and 訂正 of the next change the grid the posting reads.
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(1)
                   Dialogs.Answer("Yes")
                   f.BtnFnc05.PerformClick()
                   f.DataGridView1.CurrentCell = f.DataGridView1.Rows(0).Cells(1)
                   f.BtnFnc04.PerformClick()
                   Ui.Enter(f.TextBox14, "3")
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   ' Deleting the first line (1) and correcting the next from 2 to 3 leaves lines
                   ' of 3 and 4, so the remaining quantity is 10 - 7 = 3.
                   Assert.Equal("3", Trim(f.TextBox10.Text))
                   Assert.Equal(2, f.DataGridView1.RowCount)
                   Dialogs.Answer("Yes")
                   f.BtnFnc08.PerformClick()
                   Ui.Pump()

                   ' The history holds one mode-21 receipt of 10, with an empty destination and
                   ' price 0, then mode-22 issues of 3 and 4 to T01 at 150. All three rows use
                   ' Lot(1). Afterwards 3 stay in stock, and the temporary rows for terminal 1 are
                   ' cleared.
                   Assert.Equal({"21 10 0 " & Lot(1) & "  0", "22 0 3 " & Lot(1) & " T01 150", "22 0 4 " & Lot(1) & " T01 150"},
                                Texts("SELECT 処理モード || ' ' || 入庫数 || ' ' || 出庫数 || ' ' || ロット番号 || ' ' || 出荷先コード || ' ' || 払出単価 FROM 実績データ ORDER BY 実績順序"))
                   Assert.Equal(3L, Db.Scalar("SELECT 在庫数 FROM 在庫マスタ WHERE 物品コード = 'A001' AND 棚番コード = 'L01' AND ロット番号 = '" & Lot(1) & "'"))
                   Assert.Equal(3L, Db.Scalar("SELECT 在庫数 FROM 物品マスタ WHERE 物品コード = 'A001'"))
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM Temp入出登録 WHERE 端末番号 = 1"))
               End Sub)
    End Sub

    <Fact>
    Public Sub PostingIsRefusedWithoutItemOrWhenIssuesExceedTheReceipt()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Masters(1)
                   Dim f As FrmPro10 = Ui.Open(Of FrmPro10)()
                   ' Posting before any item is entered is refused with the item-code-missing
                   ' message.
                   f.BtnFnc08.PerformClick()
                   Assert.Equal("物品CDが未入力です。", Dialogs.LastMessage)
                   Receipt("2", f)
                   ' An issue of 3 against a receipt of 2 is refused at posting, and neither
                   ' history nor stock is written.
                   Issue(f, "3")
                   f.BtnFnc10.PerformClick()
                   f.BtnFnc08.PerformClick()
                   Assert.Equal("入庫数と出庫数の大小関係に誤りがあります。", Dialogs.LastMessage)
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM 実績データ"))
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM 在庫マスタ"))
               End Sub)
    End Sub

    <Fact>
    Public Sub SingleUnitItemGetsOneLotPerUnitAndIssuesTheFirstLots()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Masters(2)
                   Dim f As FrmPro10 = Receipt("3")
                   Issue(f, "1")
                   f.BtnFnc10.PerformClick()
                   Dialogs.Answer("Yes")
                   f.BtnFnc08.PerformClick()
                   Ui.Pump()

                   ' With 管理区分 2, a receipt of 3 writes three receipt rows of 1 each, with serials
                   ' 1 to 3. The one unit issued takes Lot(1), which leaves Lot(2) and Lot(3) in
                   ' stock and an item total of 2.
                   Assert.Equal({"21 " & Lot(1) & " 1 0 ", "21 " & Lot(2) & " 1 0 ", "21 " & Lot(3) & " 1 0 ", "22 " & Lot(1) & " 0 1 T01"},
                                Texts("SELECT 処理モード || ' ' || ロット番号 || ' ' || 入庫数 || ' ' || 出庫数 || ' ' || 出荷先コード FROM 実績データ ORDER BY 実績順序"))
                   Assert.Equal({Lot(2) & " 1", Lot(3) & " 1"}, Texts("SELECT ロット番号 || ' ' || 在庫数 FROM 在庫マスタ WHERE 物品コード = 'A001' ORDER BY ロット番号"))
                   Assert.Equal(2L, Db.Scalar("SELECT 在庫数 FROM 物品マスタ WHERE 物品コード = 'A001'"))
               End Sub)
    End Sub

    <Fact>
    Public Sub TrialCapCountsTheHistoryRowsThePostingWrites()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Masters(2)
                   ' The recursive query inserts 98 history rows with 実績順序 from 1 to 98 on
                   ' terminal 9.
                   Db.Exec("WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 98) " &
                           "INSERT INTO 実績データ (実績日付, 実績時刻, 実績順序, 端末番号, 処理モード) SELECT '2020/01/01', '00:00:00', i, 9, 1 FROM n")
                   ' 単品: 3 units received, 1 issued, so 4 rows would be written.
                   Dim f As FrmPro10 = Receipt("3")
                   Issue(f, "1")
                   f.BtnFnc10.PerformClick()
                   f.BtnFnc08.PerformClick()
                   Ui.Pump()
                   ' 98 existing rows plus 4 new ones would exceed 100, so nothing is written: the
                   ' count stays 98 and 在庫マスタ stays empty.
                   Assert.Equal("試用版では実績データは100件までです。" & vbCrLf & vbCrLf & "現在98件登録されているため、これ以上追加できません。", Dialogs.LastMessage)
                   Assert.Equal(98L, Db.Scalar("SELECT COUNT(*) FROM 実績データ"))
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM 在庫マスタ"))
                   ' ロット: the receipt and one row per line; two lines reach the cap exactly.
                   Db.Exec("DELETE FROM 実績データ WHERE 実績順序 = 98", "UPDATE 物品マスタ SET 管理区分 = 1")
                   Ui.Enter(f.TextBox3, "A001")
                   ' After one row is deleted, 97 remain. The lot item then writes one receipt row
                   ' plus two issue rows, so 97 + 3 = 100.
                   Issue(f, "1")
                   f.BtnFnc10.PerformClick()
                   Dialogs.Answer("Yes")
                   f.BtnFnc08.PerformClick()
                   Ui.Pump()
                   Assert.Equal(100L, Db.Scalar("SELECT COUNT(*) FROM 実績データ"))
               End Sub)
    End Sub

End Class
