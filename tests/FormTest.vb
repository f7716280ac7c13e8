'フォームとカレントフォルダはプロセスで一つなので、テストは順に走らせる
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'------------------------------------------------------------------------
'テストの土台: 一時フォルダ (maps, game\bsp\test, save.dat) と
'モーダルなメッセージボックスへの自動応答
'------------------------------------------------------------------------
Public MustInherit Class FormTest
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a new GUID-named root under the temp folder, so runs never share files.
    ''' </summary>
    Protected ReadOnly Root As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
    Protected ReadOnly Maps As String = Path.Combine(Root, "maps")
    Protected ReadOnly Game As String = Path.Combine(Root, "game")
    Protected ReadOnly Texts As New List(Of String)
    ''' <summary>
    ''' Given to every modal box the timer finds. It defaults to OK.
    ''' </summary>
    Protected Answer As DialogResult = DialogResult.OK
    Protected Main As Global.tmc.Form1
    ''' <summary>
    ''' A click that opens a message box blocks until the box closes. This timer ticks inside that
    ''' modal loop and answers the box.
    ''' </summary>
    Private WithEvents Answerer As New Timer With {.Interval = 50}

    Sub New()
        Directory.CreateDirectory(Path.Combine(Game, "bsp", "test"))
        Directory.CreateDirectory(Maps)
        ' Makes the relative "save.dat" that WriteSave writes land inside Root.
        Directory.SetCurrentDirectory(Root)
    End Sub

    Protected Sub MakeMaps(ParamArray names() As String)
        For Each name In names
            Directory.CreateDirectory(Path.Combine(Maps, name))
        Next
    End Sub

    Protected Sub WriteSave(mapDir As String)
        File.WriteAllLines("save.dat", {mapDir, Game})
    End Sub

    'プログラムと同じく既定のインスタンスを表示する (Load が走る)
    Protected Function ShowMain() As Global.tmc.Form1
        Answerer.Start()
        ' Uses the same default instance that config reaches through Form1.
        Main = Global.tmc.My.MyProject.Forms.Form1
        Main.Show()
        Return Main
    End Function

    Protected Function Listed() As String()
        Return Main.ListBox1.Items.Cast(Of String)().OrderBy(Function(s) s, StringComparer.Ordinal).ToArray()
    End Function

    Private Sub Answerer_Tick(sender As Object, e As EventArgs) Handles Answerer.Tick
        ' ToList takes a snapshot, because answering a box closes it and changes OpenForms. Boxes
        ' that already have a DialogResult are skipped.
        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.DialogResult = DialogResult.None).ToList()
            'Mono の MessageBox は本文をこのフィールドに持つ
            Texts.Add(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(box))
            box.DialogResult = Answer
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answerer.Dispose()
        If Main IsNot Nothing Then Main.Dispose()
        ' Moves the working directory out of Root before the recursive delete removes the whole
        ' tree.
        Directory.SetCurrentDirectory(Path.GetTempPath())
        Directory.Delete(Root, True)
    End Sub

End Class
