Imports KokuA3System

''' <summary>Dealers (事業者): jobs A1–A5.</summary>
Public Class DealerTests

    <Fact>
    Public Sub A1_J_ListListsTheCurrentDealersAndSortsOnAHeaderClick()
        UI.Run(Sub()
                   Dim menu = UI.Start()
                   UI.Exec("INSERT INTO t_登録番号一覧 (登録番号, 名称, 所在地, 電話番号, 系列名, 二者三者の別, 新旧フラグ) VALUES " &
                           "('13-1234-01-A', '山田石油', '東京都', '03-1234-5678', '出光興産（株）', '二者', 0), " &
                           "('01-0002-05-B', '青木商店', '北海道', '011-234-5678', 'コスモ石油（株）', '三者', 0), " &
                           "('13-1234-06-A', '旧データ', '東京都', '03-1234-5678', '', '二者', 1)")
                   UI.Click(menu.CmdJigyousyo)
                   Dim list = UI.OpenForm(Of J_List)()
                   Dim grid = list.grdList
                   Assert.Equal(3, grid.Rows.Count)
                   Assert.Equal("登録番号", grid(0, 1))
                   Assert.Equal({"13-1234-01-A", "01-0002-05-B"}, {grid(1, 1), grid(2, 1)})
                   Assert.Equal("青木商店", grid(2, 2))

                   UI.ClickHeader(grid, 1)
                   Assert.Equal({"01-0002-05-B", "13-1234-01-A"}, {grid(1, 1), grid(2, 1)})

                   UI.Click(list.cmdReturn)
                   Assert.True(list.IsDisposed)
                   Assert.True(MainMenu.DefInstance.Visible)
               End Sub)
    End Sub

End Class
