''' <summary>
''' Options dialog for the owning Form1. On load it shows the three optionsettings flags as check
''' boxes. On OK it stores each box back as 1 or 0 and writes the flags to the SYSTEM section of
''' reitoumikan.ini in the program folder. Both handlers cast Me.Owner to Form1, so the dialog must
''' be shown with a Form1 as owner. Cancel changes neither the flags nor the file.
''' </summary>
Public Class Form3
    ''' <summary>
    ''' This is the ANSI Win32 export; the Integer flags are passed where strings are expected, so 1
    ''' is stored as the text 1.
    ''' </summary>
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" _
         (ByVal lpApplicationName As String, _
          ByVal lpKeyName As String, _
          ByVal lpString As String, _
          ByVal lpFileName As String) As Integer

    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '現在の設定を表示する
        Dim f1 As Form1 = DirectCast(Me.Owner, Form1)
        ' Only the exact value 1 ticks a box; 0 or any other number shows it unchecked.
        CheckBox1.Checked = (f1.optionsettings.DelAfterE = 1)
        CheckBox2.Checked = (f1.optionsettings.DelAfterD = 1)
        CheckBox3.Checked = (f1.optionsettings.saizenmen = 1)
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        '設定をForm1に反映し、iniファイルに保存する
        Dim f1 As Form1 = DirectCast(Me.Owner, Form1)
        Dim inifile As String = Application.StartupPath & "\reitoumikan.ini"

        f1.optionsettings.DelAfterE = If(CheckBox1.Checked, 1, 0)
        f1.optionsettings.DelAfterD = If(CheckBox2.Checked, 1, 0)
        f1.optionsettings.saizenmen = If(CheckBox3.Checked, 1, 0)
        ' Keys key1 to key3 match the comments in Settings, and the file is written only here, on
        ' OK.
        WritePrivateProfileString("SYSTEM", "key1", f1.optionsettings.DelAfterE, inifile)
        WritePrivateProfileString("SYSTEM", "key2", f1.optionsettings.DelAfterD, inifile)
        WritePrivateProfileString("SYSTEM", "key3", f1.optionsettings.saizenmen, inifile)
    End Sub
End Class
