''' <summary>
''' Checks that the settings menu item hides the main form and shows the saved map folder. It then
''' checks that Save writes both folders to save.dat and makes the main list show the maps of the
''' new folder.
''' </summary>
Public Class ConfigTests
    Inherits FormTest

    <Fact>
    Sub SettingsSaveBothFoldersAndRelistTheMaps()
        MakeMaps("alpha")
        Dim newMaps = Path.Combine(Root, "maps2")
        Directory.CreateDirectory(Path.Combine(newMaps, "zeta"))
        WriteSave(Maps)
        ShowMain()

        Main.設定ToolStripMenuItem.PerformClick()
        Dim config = Global.tmc.My.MyProject.Forms.config
        Assert.False(Main.Visible)
        Assert.True(config.Visible)
        Assert.Equal(Maps, config.TextBox1.Text)

        config.TextBox1.Text = newMaps
        config.TextBox2.Text = Game
        config.Button1.PerformClick()
        Assert.Equal({newMaps, Game}, File.ReadAllLines("save.dat"))
        Assert.True(Main.Visible)
        Assert.Equal({"zeta"}, Listed())
    End Sub

End Class
