' Lets the user pick a time server and sets the PC clock from it over NTP. The server kind is
' loaded from ServerConfig when the dialog is shown, and is saved back only after a successful
' sync. bTme_TmeSme sends one UDP query on port 123 and accepts only replies that echo a random
' nonce, as checked by bTme_RspChk. It then turns the reply's seconds into a date shifted nine
' hours and sets the system date and time.
Option Strict On
Option Explicit On
Imports System.Net
Imports System.Net.Sockets
Imports System.Security.Cryptography

Public Class TimeSyncDialog

    Const z2FrmTtl As String = "時刻同期"

    Private Sub TimeSyncDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormUtilities.a_FrmHid(Me, True)
        aTme_Prp()
    End Sub


    Private Sub TimeSyncDialog_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        aTme_SetCon()
        FormUtilities.a_FrmCtr(Me, False)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BtnEnt1_Click(sender As Object, e As EventArgs) Handles BtnEnt1.Click
        aTme_TmeSme()
    End Sub

    Private Sub BtnEsc1_Click(sender As Object, e As EventArgs) Handles BtnEsc1.Click
        Me.Close()
    End Sub

    Private Sub PicImg1_Click(sender As Object, e As EventArgs) Handles PicImg1.Click
        FormUtilities.a_HidVer("『マルチクリック番 3.0』", "＜ツール 省略＞")
    End Sub

    Private Sub aTme_Prp()

        'フォーム
        With Me
            .Text = "『マルチクリック番 3.0』" & "－「" & z2FrmTtl & "」"
            .TopMost = True
        End With

    End Sub

    ''' <summary>
    ''' The combo index counts from 0 while ServerConfig.n1KndSvr counts from 1, so stored value 1
    ''' selects index 0.
    ''' </summary>
    Private Sub aTme_SetCon()

        'ドロップダウンリストへ
        CboSel1.SelectedIndex = ServerConfig.n1KndSvr - 1

    End Sub

    Private Sub aTme_SetDat()

        'データへ
        ServerConfig.n1KndSvr = CboSel1.SelectedIndex + 1

    End Sub

    Private Sub aTme_TmeSme()
        '時刻を同期します。


        Dim nRetErr As Integer : nRetErr = 0
        Dim qRetErr As String : qRetErr = ""
        Dim bRet As Boolean

        bRet = bTme_TmeSme(nRetErr, qRetErr)

        ' On failure the dialog stays open, so another server can be chosen and the sync tried
        ' again.
        If bRet = True Then
            FormUtilities.q0Msg = "時刻サーバの時刻に同期しました。" & vbCrLf & vbCrLf & _
                "（ＰＣ時刻は、狂いなく正確です）"
            FormUtilities.q0Ttl = "■ 時刻同期 ■"
            FormUtilities.n0Dmy = FormUtilities.n_MsgBox(1, FormUtilities.q0Msg, FormUtilities.q0Ttl, 30, True)

            'データへ
            aTme_SetDat()

            Me.Close()

        Else
            FormUtilities.q0Msg = "日本標準時サーバの時刻同期で、エラー（" & nRetErr.ToString & "）がありました。" & vbCrLf & vbCrLf & _
                "エラー内容： " & qRetErr
            FormUtilities.q0Ttl = "■ 時刻同期 ■"
            FormUtilities.n0Dmy = FormUtilities.n_MsgBox(4, FormUtilities.q0Msg, FormUtilities.q0Ttl, 30, True)

        End If

    End Sub

    Private Function bTme_TmeSme(ByRef nRetErr As Integer, ByRef qRetErr As String) As Boolean
        ' 時計を同期する

        Dim bRet As Boolean : bRet = False
        Dim Sec As Long = 0
        Dim dys As Long = 0
        Dim hrs As Long = 0
        Dim mns As Long = 0
        Dim RemSec As Long = 0
        Dim qServer As String = ""

        '標準時間サーバーから時間を取得して設定
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor


        '時刻サーバ
        Select Case CboSel1.SelectedIndex + 1
            Case 1
                'Windows の時刻サーバを使用
                qServer = "time.windows.com"
            Case Else

                '日本の標準時
                qServer = "ntp.nict.jp"
        End Select

        Dim td As Date

        Try
            Dim ipAny As New IPEndPoint(IPAddress.Any, 0)
            Using udp As New UdpClient(ipAny)
                ' If no reply arrives in time, Receive throws, and the Catch turns that into a
                ' False result.
                udp.Client.ReceiveTimeout = 5000 '応答は 5 秒まで待つ
                udp.Connect(qServer, 123) '時刻サーバー以外からの受信を受け付けない

                Dim data(47) As Byte
                data(0) = 11 '送信データ
                Dim nonce(7) As Byte
                Using rng As New RNGCryptoServiceProvider()
                    rng.GetBytes(nonce)
                End Using
                ' The nonce fills bytes 40–47 as the transmit timestamp, and a genuine server
                ' copies it into bytes 24–31 of its reply.
                Array.Copy(nonce, 0, data, 40, 8) '送信タイムスタンプ（応答の originate と照合）
                udp.Send(data, data.GetLength(0)) '時刻サーバーに問い合わせ
                Dim ResData() As Byte
                ' Replies that are short or lack the nonce are dropped and the loop waits again.
                Do
                    ResData = udp.Receive(ipAny) '応答の受信
                Loop Until bTme_RspChk(ResData, nonce)

                '帰ってきたデータをローカルの時間に変換するための計算
                Sec = CLng(((ResData(40) * (2 ^ 24)) + (ResData(41) * (2 ^ 16)) + (ResData(42) * (2 ^ 8)) + ResData(43)))
                ' Example: Sec = 90061 gives 1 day, 1 hour, 1 minute and 1 second, so td becomes
                ' 1900/01/02 01:01:01, then 10:01:01 after the nine-hour shift.
                dys = Sec \ (60 * 60 * 24) : RemSec = Sec Mod (60 * 60 * 24)
                hrs = RemSec \ (60 * 60) : RemSec = RemSec Mod (60 * 60)
                mns = RemSec \ 60 : RemSec = RemSec Mod 60
                td = CDate("1900/01/01")
                td = td.AddDays(dys)
                td = td.AddHours(hrs)
                td = td.AddMinutes(mns)
                td = td.AddSeconds(RemSec)
                td = td.AddHours(9)

                Microsoft.VisualBasic.DateAndTime.TimeOfDay = td  '時刻の設定
                Microsoft.VisualBasic.DateAndTime.Today = td  '日付の設定
            End Using


        Catch ex As Exception
            ' Err takes its number and message from the caught exception, and GoTo R99 skips bRet
            ' = True.
            With Err()
                nRetErr = .Number
                qRetErr = .Description
            End With
            GoTo R99
        End Try

        bRet = True

' Both success and failure pass here, so the wait cursor is always reset.
R99:
        Me.Cursor = System.Windows.Forms.Cursors.Default
        bTme_TmeSme = bRet

    End Function

    Private Function bTme_RspChk(ByVal ResData() As Byte, ByVal nonce() As Byte) As Boolean
        ' 応答の長さと originate タイムスタンプを確認する
        If ResData Is Nothing OrElse ResData.Length < 48 Then Return False
        For i As Integer = 0 To 7
            If ResData(24 + i) <> nonce(i) Then Return False
        Next
        Return True
    End Function

End Class
