Imports System.IO

Public Class Form1
    ''' <summary>
    ''' Holds the three switches read from the INI file at load; angou checks DelAfterE and
    ''' DelAfterD after each successful archive run, and Form1_Load checks saizenmen to set TopMost.
    ''' </summary>
    Public optionsettings As New Settings
    ''' <summary>
    ''' Native call that fills the caller's pre-sized string buffer with the card UID and returns 0
    ''' on success, or a code that Timer1_Tick maps to a message.
    ''' </summary>
    Private Declare Function GetSmartCardUID Lib "SheepSmartCard.dll" (ByVal SCardUID As String) As Integer
    ''' <summary>
    ''' Win32 INI reader that returns nDefault (0 here) when the key or file is missing, so each
    ''' option stays off unless the file sets it to 1.
    ''' </summary>
    Public Declare Function GetPrivateProfileInt Lib "kernel32" Alias "GetPrivateProfileIntA" _
         (ByVal lpApplicationName As String, _
          ByVal lpKeyName As String, _
          ByVal nDefault As Integer, _
          ByVal lpFileName As String) As Integer
    ''' <summary>
    ''' Accepts only file drops, so DragDrop is never raised for text or other data.
    ''' </summary>
    Private Sub Form1_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Replaces the list with the dropped paths and runs angou in its default mode, so .zip files
    ''' are extracted and every other file is archived.
    ''' </summary>
    Private Sub Form1_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        Dim files As String() = DirectCast(e.Data.GetData(DataFormats.FileDrop, False), String())
        ListBox1.Items.Clear()
        ListBox1.Items.AddRange(files)
        angou()
    End Sub

    ''' <summary>
    ''' Clears the list and restarts card polling so a different card can be read.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ListBox1.Items.Clear()
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Polls the reader on each tick until a UID is read. While polling, txtSCardUID stays empty,
    ''' which makes angou prompt with Form2.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        txtSCardUID.Text = ""
        Dim ErrCode As Integer
        Dim SCCode As String
        ' The native call writes into this buffer in place, so it must be allocated first, here
        ' 128 characters.
        SCCode = New String(vbNullChar, 128)
        ErrCode = GetSmartCardUID(SCCode)
        SCCode = Replace(SCCode, Chr(0), "")
        'UI表示用にNULL文字を削除

        If ErrCode = 0 Then
            txtSCardUID.Text = SCCode
            txtErrMsg.Text = ""
            txtErrMsg.Text = "↓暗号化・復号するファイルをドラッグ＆ドロップしてください。"
            ' Stopping the timer fixes the read UID; only Button1 restarts polling.
            Timer1.Stop()
        ElseIf ErrCode = 100 Then
            txtErrMsg.Text = "カードがセットされていないか、または読み取りできないカードがセットされています。"
        ElseIf ErrCode = 200 Then
            txtErrMsg.Text = "カードリーダーを認識できません。接続されているかご確認下さい。"
        ElseIf ErrCode = 300 Then
            txtErrMsg.Text = "スマートカードサービスが起動していないか、またはインストールされていません。"
        ElseIf ErrCode = 400 Then
            txtErrMsg.Text = "カードＩＤの取得に失敗しました。"
        Else
            txtErrMsg.Text = "予期しないエラーが発生しました。"
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles MyBase.Load
        '読み込み時の処理
        Dim inifile As String = Application.StartupPath & "\reitoumikan.ini"

        ' key1 and key2 control delete-after-encrypt and delete-after-decrypt; angou deletes only
        ' when the value is exactly 1.
        optionsettings.DelAfterE = GetPrivateProfileInt("SYSTEM", "key1", 0, inifile)
        optionsettings.DelAfterD = GetPrivateProfileInt("SYSTEM", "key2", 0, inifile)
        optionsettings.saizenmen = GetPrivateProfileInt("SYSTEM", "key3", 0, inifile)
        Timer1.Start()

        If optionsettings.saizenmen = 1 Then
            TopMost = True
        End If
        Label2.Text = ""

        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
        Dim ver As System.Version = asm.GetName.Version
        Console.WriteLine(ver)
        Me.Text = Me.Text & " " & ver.ToString

    End Sub

    ''' <summary>
    ''' Forces encrypt mode, so selected .zip files are archived again instead of extracted.
    ''' </summary>
    Private Sub 暗号化EToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 暗号化EToolStripMenuItem.Click
        Dim ofd As New OpenFileDialog()
        ofd.Multiselect = True
        ofd.InitialDirectory = Application.StartupPath
        ofd.Filter = _
            "すべてのファイル(*.*)|*.*"
        ofd.FilterIndex = 1
        ofd.Title = "暗号化するファイルを選択してください"
        ofd.RestoreDirectory = True
        ofd.CheckFileExists = True
        ofd.CheckPathExists = True

        If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'ListBox1のデータをクリアしてからセットする
            ListBox1.Items.Clear()
            ListBox1.Items.AddRange(ofd.FileNames)
            angou(True)
        End If

    End Sub

    ''' <summary>
    ''' Uses the default mode, so selected .zip files are extracted and any other selected files are
    ''' archived.
    ''' </summary>
    Private Sub 復号DToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 復号DToolStripMenuItem.Click
        Dim ofd As New OpenFileDialog()

        ofd.Multiselect = True
        ofd.InitialDirectory = Application.StartupPath
        ofd.Filter = _
            "暗号化ファイル(*.zip)|*.zip|すべてのファイル(*.*)|*.*"
        ofd.FilterIndex = 1
        ofd.Title = "復号するファイルを選択してください"
        ofd.RestoreDirectory = True
        ofd.CheckFileExists = True
        ofd.CheckPathExists = True

        If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'ListBox1のデータをクリアしてからセットする
            ListBox1.Items.Clear()
            ListBox1.Items.AddRange(ofd.FileNames)
            angou()
        End If
    End Sub

    Private Sub 終了XToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 終了XToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs one archiver process per listed path, in order, on the UI thread, waiting for each to
    ''' finish. The card UID is the archive password. With encrypt False, a ".zip" path is extracted
    ''' into its own folder. Every other path, and every path when encrypt is True, is packed into
    ''' "&lt;path&gt;.zip".
    ''' </summary>
    Public Sub angou(Optional encrypt As Boolean = False)

        '入力判定
        While txtSCardUID.Text = ""
            Dim f2 As New Form2()

            If f2.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Console.WriteLine("OKボタンが押されました。")
            End If

            ' A result other than OK or Cancel falls through to dispose, and the loop shows the
            ' dialog again. Cancel abandons the whole batch before any file is touched.
            If f2.DialogResult = System.Windows.Forms.DialogResult.OK Then
                Console.WriteLine("OKボタンが押されました。")

            ElseIf f2.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
                Console.WriteLine("キャンセルボタンが押されました。")
                f2.Dispose()
                Exit Sub
            End If
            f2.Dispose()
        End While

        Dim ext As String, folder As String
        For i As Integer = 0 To ListBox1.Items.Count - 1

            ext = Path.GetExtension(ListBox1.Items(i))
            folder = Path.GetDirectoryName(ListBox1.Items(i))

            If ext = ".zip" AndAlso Not encrypt Then
                Dim oPsi As New System.Diagnostics.ProcessStartInfo
                oPsi.FileName = "7za.exe"
                ' Builds, e.g., x -y -oC:\data\ "C:\data\a.zip". This extracts, answers yes to
                ' overwrite prompts, and writes into the archive's own folder.
                oPsi.Arguments = "x" & " " & "-y" & " " & "-o" & folder & Path.DirectorySeparatorChar & " " & """" & ListBox1.Items.Item(i) & """"
                oPsi.CreateNoWindow = True
                oPsi.UseShellExecute = False
                oPsi.RedirectStandardOutput = True
                oPsi.RedirectStandardInput = True

                Dim oProc As System.Diagnostics.Process = System.Diagnostics.Process.Start(oPsi)
                'パスワードはコマンドラインに載せず、標準入力で渡す
                oProc.StandardInput.WriteLine(txtSCardUID.Text)
                ' Closing stdin ends the input, so the archiver does not wait for more.
                oProc.StandardInput.Close()

                ' Output is read to the end before WaitForExit, because waiting first could stall
                ' if the archiver fills the redirected pipe.
                Dim v As String = oProc.StandardOutput.ReadToEnd()
                oProc.WaitForExit()
                oProc.Dispose()
                ' Turns CR CR LF sequences in the console output into LF so Label2 shows single
                ' line breaks.
                v = v.Replace(vbCr & vbCrLf, vbLf)
                Label2.Text = v
                ' Success is judged only by the presence of "Everything is Ok" in the output, not
                ' by the exit code.
                If v.IndexOf("Everything is Ok") = -1 Then
                    MsgBox("復号に失敗しました")
                Else
                    ' The source archive is deleted only after confirmed success with key2 set to
                    ' 1. A failed delete is only written to the console.
                    If optionsettings.DelAfterD = 1 Then
                        Try
                            File.Delete(ListBox1.Items.Item(i))
                        Catch ex As Exception
                            Console.WriteLine("ファイルの削除に失敗しました")
                        End Try
                    End If
                End If

            Else
                Dim oPsi As New System.Diagnostics.ProcessStartInfo
                oPsi.FileName = "7za.exe"
                ' Yields, e.g., a -mem=AES256 -ssw -p "C:\data\a.txt.zip" "C:\data\a.txt". This
                ' adds the file with AES-256 zip encryption and includes files open for writing.
                ' The bare -p makes the archiver read the password from stdin, supplied below.
                oPsi.Arguments = "a" & " " & "-mem=AES256" & " -ssw" & " " & "-p" & " " & """" & ListBox1.Items.Item(i) & ".zip" & """" & " " & """" & ListBox1.Items.Item(i) & """"


                oPsi.CreateNoWindow = True
                oPsi.UseShellExecute = False
                oPsi.RedirectStandardOutput = True
                oPsi.RedirectStandardInput = True

                Dim oProc As System.Diagnostics.Process = System.Diagnostics.Process.Start(oPsi)
                oProc.StandardInput.WriteLine(txtSCardUID.Text)
                oProc.StandardInput.Close()

                Dim v As String = oProc.StandardOutput.ReadToEnd()
                oProc.WaitForExit()
                oProc.Dispose()

                v = v.Replace(vbCr & vbCrLf, vbLf)
                Label2.Text = v
                If v.IndexOf("Everything is Ok") = -1 Then
                    MsgBox("暗号化に失敗しました")
                Else
                    ' The original is removed only on success with key1 set to 1. Unlike
                    ' decryption, a failed delete is shown in a message box.
                    If optionsettings.DelAfterE = 1 Then
                        Try
                            File.Delete(ListBox1.Items.Item(i))
                        Catch ex As Exception
                            MsgBox("ファイルの削除に失敗しました")
                        End Try
                    End If
                End If
                
            End If

        Next

    End Sub


    Private Sub ヘルプの表示HToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ヘルプの表示HToolStripMenuItem.Click

        ' Opens Readme.txt from the application folder with its associated program.
        Process.Start(My.Application.Info.DirectoryPath & "\Readme.txt")
    End Sub

    Private Sub 設定TToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 設定TToolStripMenuItem.Click

        ' Form3 is shown modally, and optionsettings is not reloaded afterwards here.
        Dim f3 As New Form3()
        f3.ShowDialog(Me)


    End Sub

    ''' <summary>
    ''' Toolbar buttons reuse the menu handlers through PerformClick, so both paths run the same
    ''' code.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        暗号化EToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        復号DToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        設定TToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        ヘルプの表示HToolStripMenuItem.PerformClick()
    End Sub

  
End Class
