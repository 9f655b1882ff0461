Imports KokuA3System

''' <summary>The program starts at MainMenu on its own database.</summary>
Public Class StartTests

    <Fact>
    Public Sub MainMenuOpensTheDatabaseAndReturnsFromF_Main()
        ' Start opens the menu on the program's own database, so before any click the database
        ' file is expected in UI.AppFolder and t_元売M already holds eleven seller rows.
        UI.Run(Sub()
                   Dim menu = UI.Start()
                   Assert.Equal("農林漁業用国産Ａ重油　総括表作成支援システム", menu.Text)
                   Assert.True(IO.File.Exists(IO.Path.Combine(UI.AppFolder, "KOKU-A-DB3.mdb")))
                   Assert.Equal(11, UI.Rows("SELECT 元売名 FROM t_元売M").Length)

                   ' CmdData swaps the menu for F_Main. btnReturn must dispose F_Main and show the
                   ' menu again, and that is checked through MainMenu.DefInstance.
                   UI.Click(menu.CmdData)
                   Dim data = UI.OpenForm(Of F_Main)()
                   Assert.True(data.Visible)
                   Assert.False(menu.Visible)
                   UI.Click(data.btnReturn)
                   Assert.True(data.IsDisposed)
                   Assert.True(MainMenu.DefInstance.Visible)
               End Sub)
    End Sub

End Class
