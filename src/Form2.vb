''' <summary>
''' Tests drive it by clicking OK_Button or Cancel_Button while angou() waits for a card.
''' </summary>
Public Class Form2
    'ICカードのセットを促すダイアログ。OK・キャンセルの処理はForm1のangou()が行う。
End Class
