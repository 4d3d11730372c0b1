Imports System.IO
Imports System.Drawing

Public Class ItemMasterTests

    ''' <summary>
    ''' Shelf A-01 is the one the tests below refer to.
    ''' </summary>
    Private Const Shelf As String = "INSERT INTO 棚番マスタ (棚番コード, 棚番名) VALUES ('A-01', '第一棚')"

    ''' <summary>
    ''' The code is spliced into the SQL text, so callers pass only quote-free codes such as P01 to
    ''' P20.
    ''' </summary>
    Private Shared Function Item(code As String) As String
        Return "INSERT INTO 物品マスタ (物品コード, 物品名, 入数, 在庫数, 管理区分) VALUES ('" & code & "', '既存', 1, 0, 0)"
    End Function

    <Fact>
    Public Sub RegistersAnItemAndReadsItBack()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Db.Exec(Shelf)
                   Dim f As FrmPro31 = Ui.Open(Of FrmPro31)()
                   Ui.Enter(f.TextBox1, "P001")
                   ' Entering a new code shows today's date as yyyy/MM/dd. The same value must
                   ' later land in 登録日付.
                   Assert.Equal(Format(Date.Now, "yyyy/MM/dd"), f.Label98.Text)
                   ' 工具 is added while カテゴリ登録 (FrmPro37) is open; the list is read again when it closes.
                   Dialogs.Answer(Sub(c As FrmPro37)
                                      Db.Exec("INSERT INTO カテゴリマスタ (カテゴリ) VALUES ('工具')")
                                      c.BtnFnc05.PerformClick()
                                  End Sub)
                   f.Button2.PerformClick()
                   Ui.Pump(200)
                   Assert.Contains("工具", f.ComboBox1.Items.Cast(Of String)())
                   f.TextBox2.Text = "ボルト"
                   f.ComboBox1.Text = "工具"
                   f.TextBox9.Text = "5"
                   f.TextBox10.Text = "A-01"
                   ' Index 1 is stored as 管理区分 1, which the reopened screen shows as ロット管理.
                   f.ComboBox2.SelectedIndex = 1
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   Ui.Pump(200)
                   Dim r As DataRow = Db.Rows("SELECT * FROM 物品マスタ WHERE 物品コード = 'P001'").Rows(0)
                   Assert.Equal("ボルト", r("物品名"))
                   ' The category chosen in ComboBox1 is stored in the 型式 column.
                   Assert.Equal("工具", r("型式"))
                   ' Numeric columns come back as Decimal, hence the D literals. 入数 is 1 although
                   ' no value was typed, and TextBox9's 5 becomes 最低在庫数.
                   Assert.Equal(1D, r("入数"))
                   Assert.Equal(5D, r("最低在庫数"))
                   Assert.Equal(0D, r("在庫数"))
                   Assert.Equal("A-01", r("棚番コード"))
                   Assert.Equal(1D, r("管理区分"))
                   Assert.Equal(Format(Date.Now, "yyyy/MM/dd"), r("登録日付"))
                   ' A successful registration clears the code field.
                   Assert.Equal("", f.TextBox1.Text)
                   ' 入荷即出庫 opens the screen with HinCode set; Shown reads that item.
                   Dim g As FrmPro31 = Ui.Open(Of FrmPro31)(Sub(x) x.HinCode = "P001")
                   Assert.Equal("ボルト", g.TextBox2.Text)
                   Assert.Equal("工具", g.ComboBox1.Text)
                   Assert.Equal("ロット管理", g.ComboBox2.Text)
                   Assert.Equal("A-01", g.TextBox10.Text)
                   ' BtnFnc06, the delete button, is enabled once an existing item is loaded.
                   Assert.True(g.BtnFnc06.Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub NameWithAQuoteIsStoredAndShownAsTyped()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Dim f As FrmPro31 = Ui.Open(Of FrmPro31)()
                   ' The quote appears in both the code and the name. The checks then read the
                   ' item back through FrmPro31's HinCode path and through FrmPro03's lookup.
                   Ui.Enter(f.TextBox1, "P'01")
                   f.TextBox2.Text = "O'Neil"
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   Ui.Pump(200)
                   Assert.Equal("O'Neil", Ui.Open(Of FrmPro31)(Sub(x) x.HinCode = "P'01").TextBox2.Text)
                   Dim r As FrmPro03 = Ui.Open(Of FrmPro03)()
                   r.BtnFnc03.PerformClick()
                   Ui.Enter(r.TextBox4, "P'01")
                   Assert.Equal("O'Neil", r.TextBox5.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub RefusesBadInputAndWritesNothing()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   Dim f As FrmPro31 = Ui.Open(Of FrmPro31)()
                   ' A single space counts as no entry and leaves BtnFnc01 disabled.
                   Ui.Enter(f.TextBox1, " ")
                   Assert.Equal("物品CDが未入力です。", Dialogs.LastMessage)
                   Assert.False(f.BtnFnc01.Enabled)
                   Ui.Enter(f.TextBox1, "P001")
                   ' Sixteen full-width characters exceed the name limit, while "ボルト" is accepted.
                   f.TextBox2.Text = New String("あ"c, 16)
                   f.BtnFnc01.PerformClick()
                   Assert.Equal("物品名の文字列長が制限を越えています。", Dialogs.LastMessage)
                   f.TextBox2.Text = "ボルト"
                   ' An 入数 of 0 is refused, and 10 passes.
                   f.TextBox5.Text = "0"
                   f.BtnFnc01.PerformClick()
                   Assert.Equal("入り数の値が不正です。", Dialogs.LastMessage)
                   f.TextBox5.Text = "10"
                   ' ZZ is not in 棚番マスタ. With no shelf seeded, any non-empty shelf code fails this
                   ' check.
                   f.TextBox10.Text = "ZZ"
                   f.BtnFnc01.PerformClick()
                   Assert.Equal("棚番CDはマスタに未登録です。", Dialogs.LastMessage)
                   ' 固定ロケーション (棚番区分 1) makes the shelf required.
                   Db.Exec("UPDATE 設定データ SET 棚番区分 = 1")
                   f.TextBox10.Text = ""
                   f.BtnFnc01.PerformClick()
                   Assert.Equal("棚番CDが未入力です。", Dialogs.LastMessage)
                   ' None of the refusals reached the registration confirmation, so nothing was
                   ' inserted.
                   Ui.Pump(200)
                   Assert.DoesNotContain("登録します。" & vbCrLf & vbCrLf & "よろしいですか？", Dialogs.Messages)
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM 物品マスタ"))
               End Sub)
    End Sub

    <Fact>
    Public Sub TrialRefusesThe21stItemButStillUpdates()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   ' P01 to P20 fill the trial cap.
                   For i As Integer = 1 To 20
                       Db.Exec(Item("P" & i.ToString("00")))
                   Next
                   Dim f As FrmPro31 = Ui.Open(Of FrmPro31)()
                   Ui.Enter(f.TextBox1, "P21")
                   f.TextBox2.Text = "新規"
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   Ui.Pump(200)
                   ' The cap message is the first one shown and may continue past this prefix.
                   ' Nothing reaches 物品マスタ or 画像データ.
                   Assert.StartsWith("試用版では物品マスタは20件までです。", Dialogs.Messages(0))
                   Assert.Equal(20L, Db.Scalar("SELECT COUNT(*) FROM 物品マスタ"))
                   Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM 画像データ"))
                   ' The cap is for new items only: an existing one is still updated.
                   f.BtnFnc02.PerformClick()
                   Ui.Enter(f.TextBox1, "P05")
                   f.TextBox2.Text = "更新"
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   Ui.Pump(200)
                   Assert.Equal("更新", Db.Scalar("SELECT 物品名 FROM 物品マスタ WHERE 物品コード = 'P05'"))
               End Sub)
    End Sub

    <Fact>
    Public Sub DeleteIsRefusedWhileStockRemains()
        Ui.Run(Sub()
                   TestEnv.NewRun()
                   ' The item holds 3 in stock and has an image row. Both must block or follow the
                   ' delete.
                   Db.Exec(Item("P001"), Shelf,
                           "INSERT INTO 在庫マスタ (物品コード, 棚番コード, ロット番号, 在庫数) VALUES ('P001', 'A-01', '', 3)",
                           "INSERT INTO 画像データ (物品コード) VALUES ('P001')")
                   Dim f As FrmPro31 = Ui.Open(Of FrmPro31)()
                   Ui.Enter(f.TextBox1, "P001")
                   f.BtnFnc06.PerformClick()
                   Ui.Pump(200)
                   Assert.Equal("関連する在庫が存在している為、削除できません。", Dialogs.LastMessage)
                   Assert.Equal(1L, Db.Scalar("SELECT COUNT(*) FROM 物品マスタ"))
                   ' With the stock at zero the delete proceeds. It also removes the item's 在庫マスタ
                   ' and 画像データ rows.
                   Db.Exec("UPDATE 在庫マスタ SET 在庫数 = 0")
                   Dialogs.Answer("Yes")
                   f.BtnFnc06.PerformClick()
                   Ui.Pump(200)
                   Assert.Equal("削除します。" & vbCrLf & vbCrLf & "よろしいですか？", Dialogs.LastMessage)
                   For Each t As String In {"物品マスタ", "在庫マスタ", "画像データ"}
                       Assert.Equal(0L, Db.Scalar("SELECT COUNT(*) FROM " & t))
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub PhotoIsStoredAndShownAgain()
        Ui.Run(Sub()
                   Dim dir As String = TestEnv.NewRun()
                   Dim png As String = Path.Combine(dir, "photo.png")
                   ' An 8 by 6 image with one red pixel at (2,3) lets the reloaded picture be
                   ' checked by size and by pixel.
                   Using bmp As New Bitmap(8, 6)
                       bmp.SetPixel(2, 3, Color.Red)
                       bmp.Save(png, Imaging.ImageFormat.Png)
                   End Using
                   Dim f As FrmPro31 = Ui.Open(Of FrmPro31)()
                   Ui.Enter(f.TextBox1, "P001")
                   Dialogs.Answer(Dialogs.FileDialog(png))
                   ' Button6 loads the chosen file into the second photo slot, PictureBox2.
                   f.Button6.PerformClick()
                   Ui.Pump(200)
                   Assert.NotNull(f.PictureBox2.Image)
                   Dialogs.Answer("Yes")
                   f.BtnFnc01.PerformClick()
                   Ui.Pump(200)
                   ' The file name goes into 写真2, and the exact file bytes into 画像2.
                   Assert.Equal("photo.png", Db.Scalar("SELECT 写真2 FROM 物品マスタ WHERE 物品コード = 'P001'"))
                   Assert.Equal(File.ReadAllBytes(png), CType(Db.Scalar("SELECT 画像2 FROM 画像データ WHERE 物品コード = 'P001'"), Byte()))
                   ' Registration clears the picture. Re-entering the code reloads it from the
                   ' database, and slot 1 stays empty because only slot 2 was filled.
                   Assert.Null(f.PictureBox2.Image)
                   Ui.Enter(f.TextBox1, "P001")
                   Assert.Null(f.PictureBox1.Image)
                   Dim shown As Bitmap = CType(f.PictureBox2.Image, Bitmap)
                   Assert.Equal(New Size(8, 6), shown.Size)
                   ' PNG is lossless, so the pixel compares exactly.
                   Assert.Equal(Color.Red.ToArgb(), shown.GetPixel(2, 3).ToArgb())
                   ' Clicking the photo shows it large in FrmImgDp.
                   Dim large As Image = Nothing
                   Dialogs.Answer(Sub(d As FrmImgDp)
                                      large = d.DispImage
                                      d.BtnFnc10.PerformClick()
                                  End Sub)
                   ' Control.OnClick is protected, so reflection raises the click on PictureBox2
                   ' without a real mouse event.
                   GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.PictureBox2, {EventArgs.Empty})
                   ' FrmImgDp receives the very Image object shown in PictureBox2, not a copy.
                   Assert.Same(shown, large)
               End Sub)
    End Sub

End Class
