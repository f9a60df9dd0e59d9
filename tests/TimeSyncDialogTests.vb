Option Strict On
Option Explicit On

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading.Tasks
Imports TimeSync

''' <summary>TimeSync の時刻同期ダイアログ（時刻サーバは stubs/chrony.conf の chronyd）</summary>
Public Class TimeSyncDialogTests

    ''' <summary>
    ''' Title of every message box from the dialog; ClickEnt and the message-box check look for it.
    ''' </summary>
    Private Const qMsgTtl As String = "■ 時刻同期 ■"

    ''' <summary>時計の代替（stubs/DateAndTime.vb）が持つ日付と時刻</summary>
    Private Shared Function SetDat() As Date
        Dim oTyp As Type = GetType(TimeSyncDialog).Assembly.GetType("Microsoft.VisualBasic.DateAndTime")
        ' Rebuilds the date and time last written to the DateAndTime module compiled into
        ' TimeSync.
        Return CDate(oTyp.GetProperty("Today").GetValue(Nothing)).Add(CDate(oTyp.GetProperty("TimeOfDay").GetValue(Nothing)).TimeOfDay)
    End Function

    ''' <summary>決定をクリックし、出たメッセージを閉じる。</summary>
    Private Shared Sub ClickEnt(ByVal oDlg As TimeSyncDialog)
        ' Cleared so that a message left from an earlier click cannot satisfy the next assertion.
        FormUtilities.q0Msg = ""
        Using oTmr As Timer = CloseWhenOpen(qMsgTtl)
            oDlg.BtnEnt1.PerformClick()
            ' Exactly one message must appear for each click.
            Assert.Equal(1, CInt(oTmr.Tag))
        End Using
    End Sub

    <Fact>
    Public Sub Start_ShowsStoredServerCentred()
        ' Started without arguments, the dialog must still be open after 8 seconds.
        Assert.False(ExitsWithin(GetType(TimeSyncDialog).Assembly, "", 8000), "ダイアログが開いたまま")
        For nKnd As Integer = 0 To 2
            ServerConfig.n1KndSvr = nKnd
            Using oDlg As New TimeSyncDialog
                ShowForm(oDlg)
                ' Stored kinds 0, 1 and 2 show as selections -1 (none), 0 and 1.
                Assert.Equal(nKnd - 1, oDlg.CboSel1.SelectedIndex)
                AssertCentred(oDlg)
                Assert.True(oDlg.TopMost)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub Enter_SetsClockStoresChoiceAndCloses()
        ServerConfig.n1KndSvr = 2
        Using oDlg As New TimeSyncDialog
            ShowForm(oDlg)
            ' Selection 0 means kind 1, the Windows time server.
            oDlg.CboSel1.SelectedIndex = 0
            ClickEnt(oDlg)
            Assert.StartsWith("時刻サーバの時刻に同期しました。", FormUtilities.q0Msg)
            ' The clock set through DateAndTime must be within 5 seconds of UTC plus 9 hours.
            Assert.InRange((SetDat() - Date.UtcNow.AddHours(9)).TotalSeconds, -5, 5)
            Assert.True(oDlg.IsDisposed OrElse Not oDlg.Visible)
        End Using
        ' The chosen server is stored only after a successful sync, and the next dialog opens with
        ' it selected.
        Assert.Equal(1, ServerConfig.n1KndSvr)
        Using oDlg As New TimeSyncDialog
            ShowForm(oDlg)
            Assert.Equal(0, oDlg.CboSel1.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub Enter_ServerDown_ShowsErrorStaysOpen()
        Const qPidFil As String = "/run/chrony-timesync.pid"
        ' The chronyd process named in its pid file is killed, so the time server stops answering.
        Using oPrc As Process = Process.GetProcessById(CInt(File.ReadAllText(qPidFil).Trim()))
            oPrc.Kill()
            oPrc.WaitForExit()
        End Using
        File.Delete(qPidFil) '止めた chronyd がゾンビで残ると、次の chronyd が起動しない
        Try
            ServerConfig.n1KndSvr = 1
            Using oDlg As New TimeSyncDialog
                ShowForm(oDlg)
                oDlg.CboSel1.SelectedIndex = 1
                ClickEnt(oDlg)
                ' A failed sync shows the error number and its text, and the dialog stays open.
                Assert.Matches("^日本標準時サーバの時刻同期で、エラー（\d+）がありました。\r\n\r\nエラー内容： .+", FormUtilities.q0Msg)
                Assert.True(oDlg.Visible)
                ' Binds the NTP port on loopback, where this socket answers the next request only
                ' after 10 seconds.
                Using oSvr As New UdpClient(New IPEndPoint(IPAddress.Loopback, 123)) '応答が 10 秒遅れる時刻サーバ
                    Task.Delay(10000).ContinueWith(
                        Sub()
                            Dim oCli As New IPEndPoint(IPAddress.Any, 0)
                            Dim nDat() As Byte = oSvr.Receive(oCli)
                            ' Copies the client's transmit timestamp (bytes 40-47) into the
                            ' originate field (bytes 24-31), as an NTP reply would.
                            Array.Copy(nDat, 40, nDat, 24, 8)
                            oSvr.Send(nDat, 48, oCli)
                        End Sub)
                    ClickEnt(oDlg) '応答を待つのは 5 秒まで
                    Assert.StartsWith("日本標準時サーバの時刻同期で、エラー", FormUtilities.q0Msg)
                End Using
            End Using
            ' The failed attempts leave the stored choice at 1, even though selection 1 means kind
            ' 2.
            Assert.Equal(1, ServerConfig.n1KndSvr)
        Finally
            Dim qCnf As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/chrony.conf")
            ' chronyd is restarted with -x, so it serves time without adjusting this machine's
            ' clock, for the tests that follow.
            Process.Start("chronyd", "-x -f " & Path.GetFullPath(qCnf)).WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub Cancel_StoresNothing_AndPictureOpensVersionBox()
        ServerConfig.n1KndSvr = 2
        Using oDlg As New TimeSyncDialog
            ShowForm(oDlg)
            Using oTmr As Timer = CloseWhenOpen("バージョン情報")
                ClickPicture(oDlg.PicImg1)
                Assert.Equal(1, CInt(oTmr.Tag))
            End Using
            oDlg.CboSel1.SelectedIndex = 0
            ' Cancel closes the dialog without storing the new selection, so 2 remains.
            oDlg.BtnEsc1.PerformClick()
            Assert.True(oDlg.IsDisposed OrElse Not oDlg.Visible)
        End Using
        Assert.Equal(2, ServerConfig.n1KndSvr)
    End Sub

    <Fact>
    Public Sub MsgBox_ClosesItselfWhenTimeRunsOut()
        Dim oSw As Stopwatch = Stopwatch.StartNew()
        ' Nobody clicks OK, so the 1-second timer closes the box and the result is Cancel; the
        ' elapsed time confirms the wait took at least about 1 second.
        Assert.Equal(CInt(DialogResult.Cancel), FormUtilities.n_MsgBox(4, "x", qMsgTtl, 1, True))
        Assert.InRange(oSw.Elapsed.TotalSeconds, 0.9, 10)
    End Sub

End Class
