'テストの土台: 作業フォルダ、カードファイル、reitoumikan.ini、フォームのメッセージループ
Public MustInherit Class Harness
    Implements IDisposable

    ''' <summary>
    ''' A GUID in N format (32 hex digits, no hyphens) makes the folder unique; xUnit builds a new
    ''' instance per test, so each test gets its own folder.
    ''' </summary>
    Protected ReadOnly WorkDir As String = Path.Combine(Path.GetTempPath(), "reitoumikan-" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly CardFile As String = Path.Combine(WorkDir, "card.txt")
    'Form1はiniファイルをApplication.StartupPathから読む
    Protected ReadOnly IniFile As String = Path.Combine(Application.StartupPath, "reitoumikan.ini")

    Protected Sub New()
        Directory.CreateDirectory(WorkDir)
        ' The tests point the simulated reader at CardFile through this variable; StartTests
        ' unsets it to reach the no-reader message.
        Environment.SetEnvironmentVariable("SMARTCARD_FILE", CardFile)
    End Sub

    'カードリーダーにUIDのカードを置く
    Protected Sub PutCard(uid As String)
        ' Until this runs the file is absent, which Form1 reports as no card set.
        File.WriteAllText(CardFile, uid & vbLf)
    End Sub

    ''' <summary>
    ''' Pumps window messages every 10 ms until done holds or 20 seconds pass. It returns the final
    ''' check, so a timeout becomes a failed assertion rather than a hang.
    ''' </summary>
    Protected Function Pump(done As Func(Of Boolean)) As Boolean
        Dim limit As Date = Now.AddSeconds(20)
        While Not done() AndAlso Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return done()
    End Function

    'プログラムと同じようにForm1を表示し、最初のカード読み取りを待つ
    Protected Function StartForm1() As Form1
        Dim f As New Form1()
        f.Show()
        ' txtErrMsg starts as Label1; any other text means Form1 has reported its first card read.
        Pump(Function() f.txtErrMsg.Text <> "Label1")
        Return f
    End Function

    'モーダルダイアログの間も動くタイマーで、開いているフォームごとにhandleを呼ぶ(Trueで終わり)
    Protected Function OnOpenForms(handle As Func(Of Form, Boolean)) As Timer
        ' A Windows Forms timer ticks on the UI thread, including inside ShowDialog and MessageBox
        ' loops, so handle can drive modal dialogs.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' The list is copied because a handler may close forms and change
                               ' OpenForms while it is being enumerated.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If handle(f) Then t.Stop() : Return
                               Next
                           End Sub
        t.Start()
        ' Callers wrap the timer in Using so it is disposed even when handle never returns True.
        Return t
    End Function

    'メッセージボックスを閉じて、その文を集める
    Protected Function CollectMessages(messages As List(Of String)) As Timer
        Return OnOpenForms(Function(f)
                               If f.GetType().Name = "MessageBoxForm" Then
                                   ' Reads the text through the runtime's internal MessageBoxForm
                                   ' and its private msgbox_text field. The handler always returns
                                   ' False, so the timer keeps closing boxes until it is disposed.
                                   messages.Add(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                                   f.Close()
                               End If
                               Return False
                           End Function)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        ' The ini sits in the shared program folder, so it is removed to keep settings from
        ' carrying into the next test.
        File.Delete(IniFile)
        Directory.Delete(WorkDir, True)
    End Sub
End Class
