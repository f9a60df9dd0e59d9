Option Strict On
Option Explicit On

Imports System.Reflection

' フォームは一度に一つのスレッドで扱う
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>フォームのテストの共通処理</summary>
Module FormTestHelper

    ''' <summary>フォームを表示し、Load と Shown を済ませる。</summary>
    Public Sub ShowForm(ByVal oFrm As Form)
        oFrm.Show()
        ' A fixed number of DoEvents passes lets the queued Load and Shown handlers run without a
        ' real message loop.
        For i As Integer = 1 To 20
            Application.DoEvents()
        Next
    End Sub

    ''' <summary>フォームが画面の中央にあることを確かめる。</summary>
    Public Sub AssertCentred(ByVal oFrm As Form)
        Dim oScr As Rectangle = Screen.FromControl(oFrm).WorkingArea
        ' Uses the same integer arithmetic as a_FrmCtr, so an offset of even one pixel fails.
        Assert.Equal(oScr.Left + (oScr.Width - oFrm.Width) \ 2, oFrm.Left)
        Assert.Equal(oScr.Top + (oScr.Height - oFrm.Height) \ 2, oFrm.Top)
    End Sub

    ''' <summary>ピクチャーボックスをクリックする。</summary>
    Public Sub ClickPicture(ByVal oPic As PictureBox)
        ' OnClick is protected, so it is called through reflection to raise Click without a mouse.
        GetType(PictureBox).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oPic, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' タイトルが qTtl のフォーム（メッセージ）が開いたら閉じるタイマーを始める。
    ''' 閉じたフォームの数は Tag に入る。
    ''' </summary>
    Public Function CloseWhenOpen(ByVal qTtl As String) As Timer
        ' The timer checks every 200 ms. Tag starts at 0 and counts each matching form closed.
        Dim oTmr As New Timer With {.Interval = 200, .Tag = 0}
        AddHandler oTmr.Tick, Sub()
                                  ' A copy is taken because closing a form changes OpenForms
                                  ' during the loop.
                                  For Each oFrm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                      If oFrm.Text = qTtl Then
                                          ' Every open form with that title is counted and closed
                                          ' on each tick.
                                          oTmr.Tag = CInt(oTmr.Tag) + 1
                                          oFrm.Close()
                                      End If
                                  Next
                              End Sub
        oTmr.Start()
        Return oTmr
    End Function

    ''' <summary>プログラムを mono で起動し、nMs ミリ秒のうちに終わったかを返す（終わらなければ止める）。</summary>
    Public Function ExitsWithin(ByVal oAsm As Assembly, ByVal qArg As String, ByVal nMs As Integer) As Boolean
        ' The assembly path is quoted so spaces survive. UseShellExecute is False so mono is
        ' started directly.
        Using oPrc As Process = Process.Start(New ProcessStartInfo("mono", """" & New Uri(oAsm.CodeBase).LocalPath & """ " & qArg) With {.UseShellExecute = False})
            If oPrc.WaitForExit(nMs) Then Return True
            ' A program still running after nMs is killed so that no process is left behind.
            oPrc.Kill()
            Return False
        End Using
    End Function

End Module
