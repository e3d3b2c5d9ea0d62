''' <summary>
''' Plain holder of three integer flags that Form3 edits and saves as key1 to key3 of
''' reitoumikan.ini.
''' </summary>
Public Class Settings
    '暗号化後に元のファイルを削除する(key1)
    Public DelAfterE As Integer
    '復号後に.zipファイルを削除する(key2)
    Public DelAfterD As Integer
    '常に最前面に表示する(key3)
    Public saizenmen As Integer
End Class
