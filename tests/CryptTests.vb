''' <summary>
''' Exercises Form1's encrypt and decrypt path end to end with a simulated card file and 7za. Each
''' test lists files in ListBox1 and calls angou(), which encrypts plain files into name.zip and
''' decrypts .zip files back. key1 and key2 in reitoumikan.ini decide whether the input is deleted
''' afterwards. Dialogs opened during angou() or a menu click are answered by Harness timers, and
''' message boxes are captured to check failures.
''' </summary>
Public Class CryptTests
    Inherits Harness

    ''' <summary>
    ''' Creates the file inside the per-test WorkDir so Harness.Dispose removes it, and returns its
    ''' full path.
    ''' </summary>
    Private Function NewFile(name As String, text As String) As String
        Dim p As String = Path.Combine(WorkDir, name)
        File.WriteAllText(p, text)
        Return p
    End Function

    <Fact>
    Public Sub EncryptThenDecryptDeletesWhenKey1AndKey2Are1()
        ' key1=1 deletes originals after encryption and key2=1 deletes the .zip after decryption,
        ' so both halves below check removal.
        File.WriteAllText(IniFile, "[SYSTEM]" & vbCrLf & "key1=1" & vbCrLf & "key2=1" & vbCrLf)
        PutCard("0123456789ABCDEF")
        Dim f As Form1 = StartForm1()
        Dim files As String() = {NewFile("a.txt", "みかん"), NewFile("b.dat", "orange 2")}
        '7za.exeのコマンドラインを記録する
        File.WriteAllText(Path.Combine(WorkDir, "7za.exe"), "#!/bin/sh" & vbLf & "echo ""$@"" >> """ & WorkDir & "/args""" & vbLf & "exec 7za ""$@""" & vbLf)
        ' The shell shim named 7za.exe appends its arguments to WorkDir/args and hands off to the
        ' real 7za; it needs the execute bit to run.
        Process.Start("chmod", "+x " & Path.Combine(WorkDir, "7za.exe")).WaitForExit()
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        ' Putting WorkDir first in PATH makes Form1 find the shim before the installed 7za; the
        ' old PATH is restored after decryption.
        Environment.SetEnvironmentVariable("PATH", WorkDir & ":" & oldPath)

        f.ListBox1.Items.AddRange(files)
        f.angou()
        Assert.Contains("Everything is Ok", f.Label2.Text)
        For Each p As String In files
            Assert.False(File.Exists(p))
            ' Each file ends as its name plus .zip, for example a.txt becomes a.txt.zip.
            Assert.True(File.Exists(p & ".zip"))
        Next

        f.ListBox1.Items.Clear()
        ' Listing only .zip names makes angou() decrypt, which must restore a.txt and b.dat.
        f.ListBox1.Items.AddRange(files.Select(Function(p) p & ".zip").ToArray())
        f.angou()
        ' The content, including the non-ASCII text, must come back unchanged.
        Assert.Equal("みかん", File.ReadAllText(files(0)))
        Assert.Equal("orange 2", File.ReadAllText(files(1)))
        Assert.False(File.Exists(files(0) & ".zip"))
        Assert.False(File.Exists(files(1) & ".zip"))
        Environment.SetEnvironmentVariable("PATH", oldPath)
        'パスワード(カードのUID)はコマンドラインに載らない
        Dim commandLines As String = File.ReadAllText(Path.Combine(WorkDir, "args"))
        Assert.Contains("-mem=AES256", commandLines)
        ' The shim logs every invocation, so this covers both runs: AES-256 encryption is
        ' requested and the card UID used as the password never appears among the arguments.
        Assert.DoesNotContain("0123456789ABCDEF", commandLines)
    End Sub

    <Fact>
    Public Sub EncryptMenuEncryptsAZipInsteadOfExtractingIt()
        ' Only key2 is set, so originals survive encryption while .zip inputs would be deleted
        ' after decryption.
        File.WriteAllText(IniFile, "[SYSTEM]" & vbCrLf & "key2=1" & vbCrLf)
        PutCard("0123456789ABCDEF")
        Dim f As Form1 = StartForm1()
        Dim p As String = NewFile("g.txt", "zip")
        f.ListBox1.Items.Add(p)
        ' This first pass yields g.txt.zip next to g.txt.
        f.angou()

        'ファイルダイアログのファイル名欄に入れて開く
        Using OnOpenForms(Function(d)
                              ' The file dialog's name field is the editable drop-down combo box;
                              ' until it appears the handler returns False so the timer keeps
                              ' polling.
                              Dim box As ComboBox = d.Controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                              If box Is Nothing Then Return False
                              box.Text = p & ".zip"
                              ' AcceptButton is the dialog's open button.
                              d.AcceptButton.PerformClick()
                              Return True
                          End Function)
            f.暗号化EToolStripMenuItem.PerformClick()
        End Using
        ' A .zip chosen from the Encrypt menu is encrypted again into g.txt.zip.zip rather than
        ' decrypted.
        Assert.True(File.Exists(p & ".zip.zip"))
        ' Because nothing was decrypted, key2 does not remove the chosen .zip.
        Assert.True(File.Exists(p & ".zip"))
    End Sub

    <Fact>
    Public Sub DroppedFilesAreEncryptedAndKeptWithoutKey1()
        PutCard("0123456789ABCDEF")
        Dim f As Form1 = StartForm1()
        Dim p As String = NewFile("c.txt", "drop")
        ' Builds a FileDrop payload holding one path, as a real drag would carry.
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {p}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)

        ' OnDragDrop is protected, so reflection invokes it to raise Form1's DragDrop handler
        ' without a real drag.
        GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {e})
        Assert.True(File.Exists(p & ".zip"))
        ' No ini file was written, so key1 is off and the dropped original stays.
        Assert.True(File.Exists(p))
    End Sub

    <Fact>
    Public Sub FailuresShowTheirMessagesAndKeepTheFiles()
        File.WriteAllText(IniFile, "[SYSTEM]" & vbCrLf & "key1=1" & vbCrLf & "key2=1" & vbCrLf)
        PutCard("0123456789ABCDEF")
        Dim f As Form1 = StartForm1()
        Dim p As String = NewFile("d.txt", "secret")
        f.ListBox1.Items.Add(p)
        ' Produces d.txt.zip under the first card's UID and, with key1=1, deletes d.txt.
        f.angou()

        '別のカードでは復号できない。存在しないファイルは暗号化できない
        PutCard("FEDCBA9876543210")
        ' Button1 rereads the card, and Pump waits because the new UID shows only after the click
        ' returns.
        f.Button1.PerformClick()
        Pump(Function() f.txtSCardUID.Text = "FEDCBA9876543210")
        ' Items are added after Button1 because that button empties the list.
        f.ListBox1.Items.AddRange({p & ".zip", Path.Combine(WorkDir, "none.txt")})
        Dim messages As New List(Of String)
        Using CollectMessages(messages)
            f.angou()
        End Using
        ' Messages arrive in list order: the .zip fails to decrypt under the wrong UID, then the
        ' missing none.txt fails to encrypt, so processing continues past the first failure.
        Assert.Equal({"復号に失敗しました", "暗号化に失敗しました"}, messages)
        ' The failed decryption leaves the .zip in place even though key2=1.
        Assert.True(File.Exists(p & ".zip"))
    End Sub

    <Fact>
    Public Sub Form2AsksForTheCardUntilOkOrCancel()
        ' With no PutCard the card file does not exist, so angou() has no UID and opens Form2.
        Dim f As Form1 = StartForm1()
        Dim p As String = NewFile("e.txt", "wait")
        f.ListBox1.Items.Add(p)

        ' Cancel returns from angou() without touching the file; Click returns True so the timer
        ' stops.
        Using OnOpenForms(Function(d) TypeOf d Is Form2 AndAlso Click(DirectCast(d, Form2).Cancel_Button))
            f.angou()
        End Using
        Assert.False(File.Exists(p & ".zip"))
        Assert.Equal("wait", File.ReadAllText(p))

        'ダイアログが開いている間にカードを置き、読み取られてからOKを押す
        Dim okPressed As Boolean = False
        ' This handler runs every 100 ms while Form2 is modal. It writes the card on each tick and
        ' returns False until Form1's own polling has put the UID into txtSCardUID, then it clicks
        ' OK. For this to pass, Form1 must keep reading the card while the dialog is open.
        Using OnOpenForms(Function(d)
                              If Not TypeOf d Is Form2 Then Return False
                              PutCard("0123456789ABCDEF")
                              If f.txtSCardUID.Text = "" Then Return False
                              okPressed = Click(DirectCast(d, Form2).OK_Button)
                              Return True
                          End Function)
            f.angou()
        End Using
        Assert.True(okPressed)
        ' After OK, angou() uses the newly read UID and encrypts.
        Assert.True(File.Exists(p & ".zip"))
    End Sub

    ''' <summary>
    ''' Returns True so a click fits inside a Boolean lambda, such as the AndAlso condition above.
    ''' </summary>
    Private Shared Function Click(b As Button) As Boolean
        b.PerformClick()
        Return True
    End Function
End Class
