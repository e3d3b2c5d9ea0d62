''' <summary>
''' Checks Form1's start-up: settings read from reitoumikan.ini, the window title and the card
''' status messages. It also covers recovery when the reader or card appears later, and a re-read
''' through Button1.
''' </summary>
Public Class StartTests
    Inherits Harness

    <Fact>
    Public Sub StartReadsIniAndShowsCardUid()
        File.WriteAllText(IniFile, "[SYSTEM]" & vbCrLf & "key3=1" & vbCrLf)
        PutCard("0123456789ABCDEF")
        Dim f As Form1 = StartForm1()
        Assert.True(f.TopMost)
        ' The title is the fixed name plus the assembly's full four-part version.
        Assert.Equal("冷凍みかん " & GetType(Form1).Assembly.GetName().Version.ToString(), f.Text)
        Assert.Equal("0123456789ABCDEF", f.txtSCardUID.Text)
        Assert.Equal("↓暗号化・復号するファイルをドラッグ＆ドロップしてください。", f.txtErrMsg.Text)
    End Sub

    <Fact>
    Public Sub CardErrorsThenPollingAndButton1ReadTheCard()
        ' With the variable removed, no reader is found.
        Environment.SetEnvironmentVariable("SMARTCARD_FILE", Nothing)
        Dim f As Form1 = StartForm1()
        ' No ini was written, so key3 is off and the form is not TopMost.
        Assert.False(f.TopMost)
        Assert.Equal("カードリーダーを認識できません。接続されているかご確認下さい。", f.txtErrMsg.Text)
        Environment.SetEnvironmentVariable("SMARTCARD_FILE", CardFile)
        ' This passes without any call into Form1, so Form1 retries the card on its own; a reader
        ' with no card file gives the no-card message.
        Assert.True(Pump(Function() f.txtErrMsg.Text = "カードがセットされていないか、または読み取りできないカードがセットされています。"))
        PutCard("01010A10E41B2C3D")
        Assert.True(Pump(Function() f.txtSCardUID.Text = "01010A10E41B2C3D"))

        'カードを替えてICカード読み取りボタンを押すと、リストを消して読み直す
        f.ListBox1.Items.Add("a.txt")
        PutCard("FFFF000011112222")
        f.Button1.PerformClick()
        ' Button1 clears the file list at once, but the new UID shows only later, hence Pump.
        Assert.Equal(0, f.ListBox1.Items.Count)
        Assert.True(Pump(Function() f.txtSCardUID.Text = "FFFF000011112222"))
    End Sub
End Class
