''' <summary>
''' Drives the default Form1 through start-up, search, preview, open, delete and apply, using
''' folders that FormTest builds under a temporary root. Results are read from the list box, from
''' form controls, from captured message-box texts and from the file system. FormTest's timer
''' answers every modal box with the current Answer, so setting Answer before a click decides a
''' confirmation.
''' </summary>
Public Class Form1Tests
    Inherits FormTest

    <Fact>
    Sub StartListsEachMapFolderByName()
        MakeMaps("alpha", "beta map")
        WriteSave(Maps)
        ShowMain()
        ' Listed sorts ordinally, so this checks which folder names appear, not their order; a
        ' name with a space is listed unchanged.
        Assert.Equal({"alpha", "beta map"}, Listed())
        Assert.Empty(Texts)
    End Sub

    <Fact>
    Sub StartWithoutSaveFileAsksForTheFolders()
        MakeMaps("alpha")
        ShowMain()
        ' With no save.dat, start-up shows exactly this one message and lists nothing.
        Assert.Equal({"環境設定からディレクトリの設定してください。"}, Texts)
        Assert.Empty(Listed())
    End Sub

    <Fact>
    Sub StartWithMissingMapFolderSaysSo()
        WriteSave(Path.Combine(Root, "nowhere"))
        ShowMain()
        Assert.Equal({"マップディレクトリの指定が間違っています。"}, Texts)
        Assert.Empty(Listed())
    End Sub

    <Fact>
    Sub SearchByModeMatchesTextLiterally()
        MakeMaps("ab1", "1ab1", "1ab", "a.b")
        WriteSave(Maps)
        ShowMain()
        ' Sets the query text and mode index, clicks Button4 and returns the sorted list.
        Dim search = Function(query As String, mode As Integer)
                         Main.TextBox1.Text = query
                         Main.ComboBox1.SelectedIndex = mode
                         Main.Button4.PerformClick()
                         Return Listed()
                     End Function
        ' With query "ab", mode 0 keeps names starting with it ("ab1"), mode 1 keeps names
        ' containing it (three names) and mode 2 keeps names ending with it ("1ab").
        Assert.Equal({"ab1"}, search("ab", 0))
        Assert.Equal({"1ab", "1ab1", "ab1"}, search("ab", 1))
        Assert.Equal({"1ab"}, search("ab", 2))
        ' "." matches only "a.b", so the query is compared as plain text, not as a pattern.
        Assert.Equal({"a.b"}, search(".", 1))
    End Sub

    <Fact>
    Sub ShowMapPictureAndComment()
        MakeMaps("jpg", "both", "none")
        Using pic As New Bitmap(4, 4)
            pic.Save(Path.Combine(Maps, "jpg", "pic.jpg"), ImageFormat.Jpeg)
            pic.Save(Path.Combine(Maps, "both", "pic.jpg"), ImageFormat.Jpeg)
            pic.Save(Path.Combine(Maps, "both", "pic.bmp"), ImageFormat.Bmp)
        End Using
        ' The comment file is written in Shift_JIS and must come back as the same text.
        File.WriteAllText(Path.Combine(Maps, "jpg", "comment.txt"), "テストのマップ", Text.Encoding.GetEncoding("shift_jis"))
        WriteSave(Maps)
        ShowMain()

        ' Setting SelectedItem raises the selection change that updates the name label, picture
        ' and comment.
        Main.ListBox1.SelectedItem = "jpg"
        Assert.Equal("jpg", Main.Label1.Text)
        Assert.True(Main.PictureBox1.Visible)
        Assert.Equal(ImageFormat.Jpeg, Main.PictureBox1.Image.RawFormat)
        Assert.Equal("テストのマップ", Main.TextBox2.Text)

        Main.ListBox1.SelectedItem = "both"
        ' When a folder holds both pic.jpg and pic.bmp, the bitmap is shown.
        Assert.Equal(ImageFormat.Bmp, Main.PictureBox1.Image.RawFormat)

        Main.ListBox1.SelectedItem = "none"
        Assert.Equal("No Image.", Main.Label2.Text)
        Assert.False(Main.PictureBox1.Visible)
        Assert.Equal("No Comment.", Main.TextBox2.Text)
    End Sub

    <Fact>
    Sub OpenStartsExplorerWithTheMapFolder()
        MakeMaps("alpha")
        WriteSave(Maps)
        Dim recorder = Path.Combine(Root, "explorer.exe")
        Dim opened = Path.Combine(Root, "opened.txt")
        ' A shell script named explorer.exe, put first on PATH, records its arguments to
        ' opened.txt, so the test needs a Unix shell and chmod.
        File.WriteAllText(recorder, "#!/bin/sh" & vbLf & "printf '%s' ""$*"" > '" & opened & "'" & vbLf)
        Process.Start("chmod", "+x " & recorder).WaitForExit()
        Dim oldPath = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", Root & ":" & oldPath)
        Try
            ShowMain()
            Main.Button6.PerformClick()
            Assert.Equal({"マップを選択してください。"}, Texts)
            ' This gives a wrongly started process time to write before the test asserts that
            ' nothing was opened.
            Threading.Thread.Sleep(500)
            Assert.False(File.Exists(opened))

            Main.ListBox1.SelectedItem = "alpha"
            Main.Button6.PerformClick()
            ' Polls up to 100 times at 50 ms, about 5 seconds, for the started process to write.
            For i = 1 To 100
                If File.Exists(opened) AndAlso File.ReadAllText(opened) <> "" Then Exit For
                Threading.Thread.Sleep(50)
            Next
            ' Expected arguments: "/n /e," followed by the map folder joined to the name with a
            ' backslash.
            Assert.Equal("/n /e, " & Maps & "\alpha", File.ReadAllText(opened))
        Finally
            ' PATH is restored even when an assertion fails.
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
    End Sub

    <Fact>
    Sub DeleteAsksThenRemovesTheFolderWithAllInside()
        MakeMaps("alpha", "beta")
        File.WriteAllText(Path.Combine(Maps, "alpha", "a.txt"), "a")
        Directory.CreateDirectory(Path.Combine(Maps, "alpha", "sub"))
        WriteSave(Maps)
        ShowMain()

        ' Answering No keeps the folder and the list unchanged.
        Answer = DialogResult.No
        Main.ListBox1.SelectedItem = "alpha"
        Main.Button3.PerformClick()
        Assert.True(Directory.Exists(Path.Combine(Maps, "alpha")))
        Assert.Equal({"alpha", "beta"}, Listed())

        Answer = DialogResult.Yes
        ' Answering Yes removes the folder together with its file and subfolder, and drops it from
        ' the list.
        Main.Button3.PerformClick()
        Assert.False(Directory.Exists(Path.Combine(Maps, "alpha")))
        Assert.Equal({"beta"}, Listed())
    End Sub

    <Fact>
    Sub ApplyReplacesTheGameTestFolder()
        MakeMaps("alpha")
        File.WriteAllText(Path.Combine(Maps, "alpha", "a.bsp"), "a")
        Directory.CreateDirectory(Path.Combine(Maps, "alpha", "sub"))
        File.WriteAllText(Path.Combine(Maps, "alpha", "sub", "s.txt"), "s")
        Dim test = Path.Combine(Game, "bsp", "test")
        File.WriteAllText(Path.Combine(test, "old.bsp"), "old")
        WriteSave(Maps)
        ShowMain()

        ' With nothing selected, Apply leaves the game's test folder untouched.
        Main.Button1.PerformClick()
        Assert.True(File.Exists(Path.Combine(test, "old.bsp")))

        Main.ListBox1.SelectedItem = "alpha"
        Main.Button1.PerformClick()
        ' old.bsp is gone: the test folder ends up holding only the map's contents, subfolders
        ' included.
        Assert.Equal({"a.bsp"}, Directory.GetFiles(test).Select(Function(p) Path.GetFileName(p)))
        Assert.Equal("s", File.ReadAllText(Path.Combine(test, "sub", "s.txt")))
    End Sub

    <Fact>
    Sub ApplyWithoutGameTestFolderChangesNothing()
        MakeMaps("alpha")
        File.WriteAllText(Path.Combine(Maps, "alpha", "a.bsp"), "a")
        Directory.Delete(Path.Combine(Game, "bsp", "test"))
        WriteSave(Maps)
        ShowMain()

        Main.ListBox1.SelectedItem = "alpha"
        Main.Button1.PerformClick()
        Assert.False(Directory.Exists(Path.Combine(Game, "bsp", "test")))
        ' Exactly one message is shown, and no test folder is created.
        Assert.Single(Texts)
    End Sub

End Class
