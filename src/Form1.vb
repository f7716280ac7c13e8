' Lists the subfolders of a map directory, filters them by name, shows the selected folder's
' screenshot and comment text, and can open, delete or copy that folder into a test directory.
' Load runs LoadInit, which reads MAP_DIR and SK_DIR from the first two lines of save.dat and then
' fills the list through SetAllMapList. Selecting a list entry sets selectmap_name and
' selectmap_path, and the open, delete and apply buttons reuse them. Each of those buttons refuses
' to act while the list has no selection. The settings menu hides this form and shows config.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Public Class Form1

    '------------------------------------------------------------------------
    'public宣言
    '------------------------------------------------------------------------
    Public Const TITLE = "Testmap Changer"
    Public Const TITLE2 = "config"
    Public Const SAVE_FILE = "save.dat"
    ''' <summary>
    ''' Root folders stay empty until save.dat is read. MAP_DIR holds one subfolder per map, and
    ''' SK_DIR is the parent of the bsp\test folder that Button1 overwrites.
    ''' </summary>
    Public MAP_DIR = ""
    Public SK_DIR = ""
    ''' <summary>
    ''' Set by the ListBox1 selection handler and cleared by LoadInit and SetFindMapList. The path
    ''' is always MAP_DIR, a backslash and the name.
    ''' </summary>
    Public selectmap_name = ""
    Public selectmap_path = ""


    '------------------------------------------------------------------------
    '初期化処理
    '------------------------------------------------------------------------
    Sub LoadInit()

        'タイトル
        Me.Text = TITLE

        'Pic非表示
        PictureBox1.Hide()

        'マップ名初期化
        selectmap_name = ""
        selectmap_path = ""

        'PIC,comment
        PictureBox1.Hide()

        'セーブファイル読込
        If Dir(SAVE_FILE) <> "" Then
            ' The first line of save.dat is the map directory and the second is the other root.
            ' ReadLine returns Nothing when the file has fewer lines.
            Dim FileStr1 As New StreamReader(SAVE_FILE)

            'line1
            MAP_DIR = FileStr1.ReadLine()

            'line2
            SK_DIR = FileStr1.ReadLine()

            'Closeする
            FileStr1.Close()

            'ボタン・リスト初期化
            ComboBox1.SelectedIndex = 0
            ' Index 0 is the "starts with" mode of SetFindMapList, so ComboBox1 needs at least one
            ' item here. The list is filled only when save.dat exists; otherwise the message asks
            ' the user to set the directories first.
            Call SetAllMapList()
        Else
            MsgBox("環境設定からディレクトリの設定してください。", MsgBoxStyle.Information, "")
        End If

    End Sub


    '------------------------------------------------------------------------
    'マップリストの全表示
    '------------------------------------------------------------------------
    Sub SetAllMapList()

        'リスト初期化
        ListBox1.SelectedIndex = -1
        ' When an item was selected, resetting SelectedIndex first raises
        ' ListBox1_SelectedIndexChanged with no selection. That handler clears the comment box and
        ' hides the picture before the items go.
        ListBox1.Items.Clear()

        'マップディレクトリ
        Dim fso As Scripting.IFileSystem3
        fso = New Scripting.FileSystemObject

        ' A missing MAP_DIR only shows the message and leaves the list empty.
        If fso.FolderExists(MAP_DIR) Then

            Dim sFolder As String = ""
            For Each s As String In _
              System.IO.Directory.GetDirectories(MAP_DIR)
                sFolder = s
                ' Keeps only the text after the last directory separator ("\" on Windows, "/" under
                ' Mono). For example, "C:\maps\foo" has length 11 and its last "\" is at 8, so Right
                ' takes 3 characters: "foo".
                sFolder = Strings.Right(sFolder, Len(sFolder) - InStrRev(sFolder, IO.Path.DirectorySeparatorChar))
                'フォルダ名の書かれたリストボックス
                ListBox1.Items.Add(sFolder)
            Next s

        Else
            MsgBox("マップディレクトリの指定が間違っています。", MsgBoxStyle.Information, "")
        End If

    End Sub


    '------------------------------------------------------------------------
    '条件指定したリストの表示
    '------------------------------------------------------------------------
    Sub SetFindMapList()

        'マップディレクトリ
        Dim fso As Scripting.IFileSystem3
        fso = New Scripting.FileSystemObject

        If fso.FolderExists(MAP_DIR) Then

            'マップ名初期化
            selectmap_name = ""
            selectmap_path = ""

            'PIC,comment
            TextBox2.Text = ""
            PictureBox1.Hide()

            'リスト初期化
            ListBox1.SelectedIndex = -1
            ListBox1.Items.Clear()

            'テキストから正規表現用の文字列を作成
            Dim query As String = TextBox1.Text
            ' The ComboBox1 index picks the match mode: 0 means starts with, 1 means contains, and
            ' any other index means ends with.
            Dim mode As Integer = ComboBox1.SelectedIndex

            'まずqueryの中にある".*?+[]"といった文字を\マークでエスケープ
            query = Regex.Escape(query)

            'その後、条件によって正規表現用文字列を作成
            '0:で始まる 1:を含む　2:で終わる
            Dim regexQuery As String = ""
            ' Example: the query "ab" in mode 0 gives "^ab.*", which matches "abc" but not "xab".
            ' An empty query matches every folder. Matching uses the default case-sensitive
            ' options.
            If mode = 0 Then
                regexQuery = "^" & query & ".*"
            ElseIf mode = 1 Then
                regexQuery = ".*" & query & ".*"
            Else
                regexQuery = ".*" & query & "$"
            End If

            'Regex.IsMatch(入力文字列, 正規表現)で一致を調べる

            Dim sFolder As String = ""
            For Each s As String In _
              System.IO.Directory.GetDirectories(MAP_DIR)
                sFolder = s
                ' The same last-separator trim as in SetAllMapList, so the regex only ever sees
                ' the bare folder name.
                sFolder = Strings.Right(sFolder, Len(sFolder) - InStrRev(sFolder, IO.Path.DirectorySeparatorChar))

                If System.Text.RegularExpressions.Regex.IsMatch(sFolder, regexQuery) Then
                    'フォルダ名の書かれたリストボックス
                    ListBox1.Items.Add(sFolder)
                End If
            Next s

        Else

            MsgBox("マップディレクトリの指定が間違っています。", MsgBoxStyle.Information, "")

        End If

    End Sub


    '------------------------------------------------------------------------
    'load
    '------------------------------------------------------------------------
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call LoadInit()
    End Sub

    '------------------------------------------------------------------------
    '終了
    '------------------------------------------------------------------------
    Private Sub 終了EToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 終了EToolStripMenuItem.Click
        End
    End Sub

    '------------------------------------------------------------------------
    '設定画面へ
    '------------------------------------------------------------------------
    Private Sub 設定ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 設定ToolStripMenuItem.Click
        ' The form is only hidden, so its fields and list survive while config is shown.
        Me.Hide()
        config.Show()
    End Sub

    '------------------------------------------------------------------------
    '選択されたマップ情報
    '------------------------------------------------------------------------
    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged

        '選択されたマップファイル
        selectmap_name = ListBox1.SelectedItem
        ' With no selection, SelectedItem is Nothing and the path ends in a bare backslash. The
        ' branch below then only clears the display.
        selectmap_path = MAP_DIR + "\" + selectmap_name

        'マップ名セット
        Label1.Text = selectmap_name
        Label2.Text = ""

        ' Reached with -1 when the list is reset or cleared by SetAllMapList or SetFindMapList.
        If (ListBox1.SelectedIndex <> -1) Then

            Dim comment_file = ""
            Dim pic_count = 0

            'MAPのスクリーンショット
            Dim Filepath As String = selectmap_path + "\pic.jpg"
            ' pic.jpg is tried first and pic.bmp second. If both load, the bmp replaces the jpg.
            ' pic_count is only a flag that records whether either loaded.
            If Dir(Filepath) <> "" Then
                ' The image reads its stream for as long as it is shown, so the stream holds the
                ' file's bytes and stays open. The image it replaces is disposed; a file that is
                ' no image counts as none.
                Try
                    Dim InStr As New MemoryStream(File.ReadAllBytes(Filepath))
                    Dim Pic = Image.FromStream(InStr)
                    If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
                    PictureBox1.Image = Pic
                    PictureBox1.Show()
                    pic_count = 1
                Catch ex As ArgumentException
                End Try
            End If

            Filepath = selectmap_path + "\pic.bmp"
            If Dir(Filepath) <> "" Then
                Try
                    Dim InStr As New MemoryStream(File.ReadAllBytes(Filepath))
                    Dim Pic = Image.FromStream(InStr)
                    If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
                    PictureBox1.Image = Pic
                    PictureBox1.Show()
                    pic_count = 1
                Catch ex As ArgumentException
                End Try
            End If

            ' "No Image." appears only when neither file exists or both failed to load as images.
            If pic_count = 0 Then
                Label2.Text = "No Image."
                PictureBox1.Hide()
            End If

            'マップコメント
            comment_file = selectmap_path + "\comment.txt"
            If Dir(comment_file) <> "" Then
                ' The comment file is decoded as Shift_JIS, so it must be saved in that encoding
                ' to show correctly.
                Dim FileStr2 As New StreamReader(comment_file, System.Text.Encoding.GetEncoding("shift_jis"))
                TextBox2.Text = FileStr2.ReadToEnd()
                FileStr2.Close()
            Else
                TextBox2.Text = "No Comment."
            End If

        Else
            'PIC,comment
            TextBox2.Text = ""
            PictureBox1.Hide()
        End If
    End Sub

    '------------------------------------------------------------------------
    '検索実行
    '------------------------------------------------------------------------
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Call SetFindMapList()
    End Sub

    '------------------------------------------------------------------------
    'フォルダを開く
    '------------------------------------------------------------------------
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If (ListBox1.SelectedIndex = -1) Then
            MsgBox("マップを選択してください。", MsgBoxStyle.Information, "")
        Else
            ' /n /e opens a new Explorer window on the folder. The quotes keep paths with spaces
            ' intact. Shell returns without waiting for Explorer.
            Shell("explorer.exe /n /e, """ & selectmap_path & """", AppWinStyle.MinimizedFocus)
        End If
    End Sub

    '------------------------------------------------------------------------
    'マップの削除
    '------------------------------------------------------------------------
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        If (ListBox1.SelectedIndex = -1) Then

            MsgBox("マップを選択してください。", MsgBoxStyle.Information, "")

        Else

            Dim fso As Scripting.IFileSystem3
            ' Rebuilt from MAP_DIR and the name instead of reusing selectmap_path. The result is
            ' the same string.
            Dim target = MAP_DIR & "\" & selectmap_name
            fso = New Scripting.FileSystemObject

            If fso.FolderExists(target) Then

                ' The dialog shows the full path. Only Yes deletes, and the delete is recursive,
                ' so everything inside the map folder goes with it.
                If MessageBox.Show("本当に削除しますか？" & vbCrLf & target, "削除確認", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    System.IO.Directory.Delete(target, True)
                    ' Reloads the full list, which drops any search filter that was in effect.
                    Call SetAllMapList()
                    MsgBox("削除が完了しました。", MsgBoxStyle.Information, "")
                End If

            Else
                MsgBox("ディレクトリが見つかりませんでした。", MsgBoxStyle.Information, "")
                ' Covers a folder removed outside the program after the list was built, so the
                ' stale entry disappears.
                Call SetAllMapList()
            End If

        End If

    End Sub

    '------------------------------------------------------------------------
    'マップの適用
    '------------------------------------------------------------------------
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click


        If (ListBox1.SelectedIndex = -1) Then

            MsgBox("マップを選択してください。", MsgBoxStyle.Information, "")

        Else

            Dim fso As Scripting.IFileSystem3
            fso = New Scripting.FileSystemObject

            ' target1 must already exist. It is never created from scratch, and when it is absent
            ' the user is told to check the folder layout.
            Dim target1 = SK_DIR & "\bsp\test"
            Dim target2 = MAP_DIR & "\" & selectmap_name

            If fso.FolderExists(target1) Then
                If fso.FolderExists(target2) Then

                    ' Deleting and recreating target1 before the copy means no files from a
                    ' previously applied map remain beside the new one.
                    Try
                        System.IO.Directory.Delete(target1, True)
                        System.IO.Directory.CreateDirectory(target1)
                        fso.CopyFolder(target2, target1)
                        MsgBox(selectmap_name & "を適用しました。", MsgBoxStyle.Information, "")

                    Catch ex As IO.IOException
                        ' An IOException, such as a file locked by another process, stops the
                        ' steps at the point where it occurred.
                        MsgBox("別のプロセスが使用中のため、ファイルの削除に失敗しました。", MsgBoxStyle.Information, "")
                    Catch ex As Exception
                        MsgBox("適用中にエラーが発生しました。", MsgBoxStyle.Information, "")
                    End Try

                Else
                    MsgBox("マップディレクトリが見つかりませんでした。", MsgBoxStyle.Information, "")
                End If
            Else
                MsgBox(target1 & "が見つかりません。" & vbNewLine & "ディレクトリ構成を見直してください。", MsgBoxStyle.Information, "")
            End If
        End If

    End Sub


End Class
