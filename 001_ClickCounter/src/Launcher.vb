' Shows the counter form as a modal dialog only when the application ID is among the command-line
' arguments, then ends the program.
Option Explicit On
Option Strict On
Option Infer On
Module Launcher
#Region "フィールド"
    Public Const z1AppId As String = "mcb3"              'アプリケーション ID
    Public Const z1AppNme As String = "『マルチクリック番 3.0』"
#End Region
    <STAThread>
    Public Sub Main()
        Dim qArgs = Environment.GetCommandLineArgs
        Dim bAppId As Boolean = False
        ' The match is exact and case-sensitive; any position counts, including the executable
        ' path.
        For Each qArg As String In qArgs
            If qArg = z1AppId Then
                bAppId = True
            End If
        Next
        If bAppId Then
            Application.EnableVisualStyles()
            With New CounterForm
                .Cursor = Cursors.WaitCursor
                .ShowDialog()
                ' A form shown with ShowDialog is not disposed when it closes, so it is released
                ' here.
                .Dispose()
            End With
        End If
        Application.Exit()
        End
    End Sub
End Module
