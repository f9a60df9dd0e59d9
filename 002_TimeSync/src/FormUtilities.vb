Option Strict On
Option Explicit On

''' <summary>フォームの共通処理（ClickCounter も同じファイルをリンクして使う）</summary>
Module FormUtilities

#Region "変数"
    ''' <summary>
    ''' Shared message text; the tests clear it before clicking and read it afterwards.
    ''' </summary>
    Public q0Msg As String = "" 'メッセージ
    Public q0Ttl As String = "" 'メッセージのタイトル
    Public n0Dmy As Integer = 0 'メッセージの戻り値（使わない）
#End Region

    ''' <summary>フォームを非表示（bHid = True）または表示にする。レイアウト中に見せないために使う。</summary>
    Public Sub a_FrmHid(ByVal oFrm As Form, ByVal bHid As Boolean)
        ' Opacity 0 hides the form while it stays shown and keeps laying out; 1 shows it fully.
        oFrm.Opacity = If(bHid, 0, 1)
    End Sub

    ''' <summary>フォームを画面の中央に置き、a_FrmHid と同じく表示・非表示にする。</summary>
    Public Sub a_FrmCtr(ByVal oFrm As Form, ByVal bHid As Boolean)
        ' The working area of the form's own screen leaves out the taskbar.
        Dim oScr As Rectangle = Screen.FromControl(oFrm).WorkingArea
        ' Integer division; a 400x300 form in a 1920x1040 area at the origin goes to (760, 370).
        oFrm.Location = New Point(oScr.Left + (oScr.Width - oFrm.Width) \ 2, oScr.Top + (oScr.Height - oFrm.Height) \ 2)
        a_FrmHid(oFrm, bHid)
    End Sub

    ''' <summary>バージョン情報（プログラム名、ツール名、プログラムのバージョン）を表示する。</summary>
    Public Sub a_HidVer(ByVal qPrgNme As String, ByVal qTolNme As String)
        MessageBox.Show(qPrgNme & vbCrLf & qTolNme & vbCrLf & vbCrLf & "バージョン " & My.Application.Info.Version.ToString, _
                        "バージョン情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' メッセージを表示し、nSec 秒たつと自動的に閉じる。
    ''' nKnd：種類（1：情報、4：エラー）、bTop：最前面に表示する。戻り値は押されたボタン（DialogResult）。
    ''' </summary>
    Public Function n_MsgBox(ByVal nKnd As Integer, ByVal qMsg As String, ByVal qTtl As String, ByVal nSec As Integer, ByVal bTop As Boolean) As Integer
        ' Using disposes both the form and the timer once ShowDialog returns.
        Using oFrm As New Form, oTmr As New Timer
            ' Only 4 gives the error icon; any other kind shows the information icon.
            Dim oPic As New PictureBox With {.Location = New Point(16, 16), .SizeMode = PictureBoxSizeMode.AutoSize, _
                                             .Image = If(nKnd = 4, SystemIcons.Error, SystemIcons.Information).ToBitmap}
            Dim oLbl As New Label With {.Location = New Point(oPic.Right + 16, 16), .AutoSize = True, .Text = qMsg}
            Dim oBtn As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            With oFrm
                .Text = qTtl
                .TopMost = bTop
                .FormBorderStyle = FormBorderStyle.FixedDialog
                .MaximizeBox = False
                .MinimizeBox = False
                .ShowInTaskbar = False
                .StartPosition = FormStartPosition.CenterScreen
                .AutoSize = True
                .AutoSizeMode = AutoSizeMode.GrowAndShrink
                ' AutoSize grows the form to fit its controls, and this padding adds a 16-pixel
                ' margin at the right and bottom.
                .Padding = New Padding(0, 0, 16, 16)
                .Controls.AddRange(New Control() {oPic, oLbl, oBtn})
                .AcceptButton = oBtn
            End With
            ' The button goes 16 pixels below whichever of the icon and the label reaches lower,
            ' aligned with the label's left edge.
            oBtn.Location = New Point(oLbl.Left, Math.Max(oPic.Bottom, oLbl.Bottom) + 16)

            '時間切れで閉じる
            oTmr.Interval = nSec * 1000
            ' Closing a modal form this way ends ShowDialog with Cancel, while the OK button or
            ' Enter ends it with OK.
            AddHandler oTmr.Tick, Sub() oFrm.Close()
            oTmr.Start()
            ' The DialogResult comes back as an integer: OK is 1, Cancel is 2.
            Return oFrm.ShowDialog()
        End Using
    End Function

End Module
