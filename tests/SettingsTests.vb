''' <summary>
''' Checks that Form3 round-trips the three options. OK updates Form1.optionsettings and
''' reitoumikan.ini, a new Form1 reads them back at start, and Cancel leaves both unchanged. Form3
''' is reached both from the Settings menu item and from toolbar button 3. A second test checks that
''' Readme.txt ships beside the program and that the Exit menu item disposes Form1.
''' </summary>
Public Class SettingsTests
    Inherits Harness

    <Fact>
    Public Sub Form3OkSavesTheIniAndCancelChangesNothing()
        Dim f As Form1 = StartForm1()
        Dim shown As New List(Of Boolean)
        Using OnForm3(shown, True, True)
            f.設定TToolStripMenuItem.PerformClick()
        End Using
        ' No ini exists yet, so all three boxes start unchecked.
        Assert.Equal({False, False, False}, shown)
        ' Boxes 1 and 3 were ticked and OK pressed, giving DelAfterE=1, DelAfterD=0 and
        ' saizenmen=1.
        Assert.Equal({1, 0, 1}, {f.optionsettings.DelAfterE, f.optionsettings.DelAfterD, f.optionsettings.saizenmen})

        Dim saved As String = File.ReadAllText(IniFile)
        ' A fresh Form1 reads the saved ini, and saizenmen=1 makes it TopMost.
        Dim g As Form1 = StartForm1()
        Assert.True(g.TopMost)
        Assert.Equal({1, 0, 1}, {g.optionsettings.DelAfterE, g.optionsettings.DelAfterD, g.optionsettings.saizenmen})

        'ツールバーから開き、全部外してキャンセル
        shown.Clear()
        Using OnForm3(shown, False, False)
            g.ToolStripButton3.PerformClick()
        End Using
        ' Form3 shows the values that the second Form1 loaded from the ini.
        Assert.Equal({True, False, True}, shown)
        Assert.Equal({1, 0, 1}, {g.optionsettings.DelAfterE, g.optionsettings.DelAfterD, g.optionsettings.saizenmen})
        ' Cancel does not rewrite the file, so its text is unchanged.
        Assert.Equal(saved, File.ReadAllText(IniFile))
    End Sub

    'Form3が開いたら表示されたチェックを記録し、1番目と3番目をcheckにして、OKかキャンセルを押す
    Private Function OnForm3(shown As List(Of Boolean), check As Boolean, pressOk As Boolean) As Timer
        Return OnOpenForms(Function(d)
                               If Not TypeOf d Is Form3 Then Return False
                               Dim f3 As Form3 = DirectCast(d, Form3)
                               shown.AddRange({f3.CheckBox1.Checked, f3.CheckBox2.Checked, f3.CheckBox3.Checked})
                               f3.CheckBox1.Checked = check
                               f3.CheckBox3.Checked = check
                               ' With Cancel the edits to CheckBox1 and CheckBox3 are discarded.
                               If pressOk Then f3.OK_Button.PerformClick() Else f3.Cancel_Button.PerformClick()
                               Return True
                           End Function)
    End Function

    <Fact>
    Public Sub ReadmeShipsBesideTheProgramAndExitClosesForm1()
        Assert.True(File.Exists(Path.Combine(My.MyProject.Application.Info.DirectoryPath, "Readme.txt")))
        Dim f As Form1 = StartForm1()
        f.終了XToolStripMenuItem.PerformClick()
        ' Exit closes the modeless Form1, and closing a form shown with Show disposes it.
        Assert.True(f.IsDisposed)
    End Sub
End Class
