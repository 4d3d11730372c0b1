Public Class LabelIssueTests

    <Fact>
    Public Sub WarningMarkIsCutByShiftJisBytes()
        ' 物品ラベル発行 counts a staged line as printable when getMidB(Excel取込, 0, 4) = "警告".
        Assert.Equal("警告", MdlCommon.getMidB("警告:受入単価", 0, 4))
        Assert.Equal("異常", MdlCommon.getMidB("異常:「物品CD」未入力", 0, 4))
        Assert.Equal("00001", MdlCommon.getMidB("26L1500001", 5, 5))
    End Sub

End Class
