''' <summary>
''' Settings form that shows and saves the two working folders. On load it fills TextBox1 with
''' Form1's map folder and TextBox2 with its game folder. Save writes both to Form1's save file and
''' closes the form. Any close, saved or not, shows Form1 again and calls its LoadInit.
''' </summary>
Public Class config

    '------------------------------------------------------------------------
    'load
    '------------------------------------------------------------------------
    Private Sub config_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'タイトル
        Me.Text = Form1.TITLE & " " & Form1.TITLE2

        '現在のディレクトリ
        TextBox1.Text = Form1.MAP_DIR
        TextBox2.Text = Form1.SK_DIR

    End Sub

    '------------------------------------------------------------------------
    '保存
    '------------------------------------------------------------------------
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        'セーブファイル書込 (line1:マップ line2:ゲーム)
        Dim FileStr1 As New StreamWriter(Form1.SAVE_FILE)
        ' The line order is the file format: map folder first, game folder second, the same layout
        ' the tests' WriteSave produces.
        FileStr1.WriteLine(TextBox1.Text)
        FileStr1.WriteLine(TextBox2.Text)
        FileStr1.Close()

        Me.Close()

    End Sub

    '------------------------------------------------------------------------
    'メイン画面へ戻る
    '------------------------------------------------------------------------
    Private Sub config_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' FormClosed also fires on the close box, so the main form is re-shown and re-initialised
        ' even when nothing was saved.
        Form1.Show()
        Call Form1.LoadInit()
    End Sub

End Class
