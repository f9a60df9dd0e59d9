Option Strict On
Option Explicit On

''' <summary>時刻同期の設定（My.Settings に保存し、次の起動で使う）</summary>
Module ServerConfig

    ''' <summary>選んだ時刻サーバ（0：未選択、1：Windows の時刻サーバ、2：日本標準時の時刻サーバ）</summary>
    Public Property n1KndSvr As Integer
        Get
            ' The value persists across runs in the user settings.
            Return My.Settings.n1KndSvr
        End Get
        Set(ByVal value As Integer)
            My.Settings.n1KndSvr = value
            ' Saved at once, so the choice survives even if the program ends abnormally.
            My.Settings.Save()
        End Set
    End Property

End Module
