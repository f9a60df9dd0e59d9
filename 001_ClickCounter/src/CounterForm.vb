' Keeps a whole-number count that the up and down buttons change by one and the reset button sets
' to zero, and shows it in cell (1,1) of the XtaCnt1 sheet through SheetHelper. On Load the form
' is hidden through FormUtilities and the sheet is set up; on Shown it is centred and focus goes
' to the reset button. The count lives only in n2Cnt, and each change rewrites the cell from it.
Option Strict On
Option Explicit On
Option Infer On

Public Class CounterForm

    'フォームの定型表示位置
    '・フォームロード：FormUtilities.a_FrmHid(me,true)
    '・フォームのシェイン後：FormUtilities.a_FrmCtr(me,false)

#Region "定数"
    Private Const z2FrmTtl As String = "クリックテスト" 'サブプロジェクトの機能名
    ''' <summary>
    ''' Bounds for the count, also passed as the cell's format range in aClk_Prp.
    ''' </summary>
    Private Const z2CntMax As Integer = 999999
    Private Const z2CntMin As Integer = -999999
#End Region

#Region "変数"
    Private n2Cnt As Integer = 0 'カウンタ
#End Region 'End of 「変数」

#Region "モジュール"
#Region "Formモジュール CLK"
    Private Sub CounterForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormUtilities.a_FrmHid(Me, True) 'フォームを非表示にする
        aClk_Prp() 'フォームのプロパティ
    End Sub

    Private Sub CounterForm_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.BtnRst1.Focus()
        FormUtilities.a_FrmCtr(Me, False) 'フォームを中央ぞろえにする 
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub BtnClo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClo1.Click

        Me.Close()
    End Sub

    Private Sub BtnDwn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDwn1.Click
        aClk_Cnt(-1)
    End Sub
    Private Sub BtnRst1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRst1.Click
        aClk_Rst()
    End Sub

    Private Sub BtnUpp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUpp1.Click
        aClk_Cnt(1)
    End Sub

    Private Sub PicImg1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicImg1.Click
        FormUtilities.a_HidVer("『マルチクリック番 3.0』", "＜ツール 省略＞")
    End Sub

#End Region 'Formモジュール
#Region "関数 Clk"
    Private Sub aClk_Cnt(ByVal nNum As Integer)

        ' Adding first and checking after means one step past a bound puts zero in place of the
        ' bound: 999999 + 1 = 1000000 is above z2CntMax, so the count becomes 0, and -999999 - 1
        ' also gives 0.
        n2Cnt += nNum

        Select Case n2Cnt
            Case Is > z2CntMax
                n2Cnt = 0
            Case Is < z2CntMin
                n2Cnt = 0
        End Select

        SheetHelper.aXta_SetNum(XtaCnt1, 1, 1, n2Cnt.ToString) '値を設定数字
    End Sub
    Private Sub aClk_Prp()
        SheetHelper.aXta_IniStr(Color.Beige, Color.Olive, Me.BackColor)

        ' These settings go on the shared SheetHelper.o0XtaT before aXta_Ini is called for
        ' XtaCnt1.
        SheetHelper.o0XtaT.nOprMod = 12 '処理モード（12：１行全選択）
        SheetHelper.o0XtaT.bCelEdt = False '値変更
        SheetHelper.o0XtaT.bResizeCol = False  '列の幅を変更不可
        SheetHelper.o0XtaT.nScrBar = 0 'スクロールバー（負数：非表示、0：エクセル標準、正数：常に表示）
        SheetHelper.o0XtaT.nBdrSty = 0  '罫線（0：格子状罫線、-1:罫線なし）
        SheetHelper.o0XtaT.sHedFntSiz = 12 'ヘッダーフォントサイズ
        SheetHelper.o0XtaT.sCelFntSiz = 16 'セルフォントサイズ
        SheetHelper.o0XtaT.nRowHei = -1 '行の高さ（-1:フォントサイズから自動的に計算）
        SheetHelper.aXta_Ini(Me.XtaCnt1) 'スプレッドの初期化

        '表示形式
        ':色付き,小数点以下,マイナス時,小数点以上,3桁区切り、最少最大
        SheetHelper.aXta_FmtNum(Me.XtaCnt1, 1, 1, True, True, 6, 0, _
                                           z2CntMin, z2CntMax, False, False, False, 1)

        Me.Text = "『マルチクリック番 3.0』" & "－" & "「" & z2FrmTtl & "」" 'クリックタイトル
    End Sub

    Private Sub aClk_Rst()
        ' Resetting to 0 also restarts the count from the middle of the range.
        n2Cnt = 0
        SheetHelper.aXta_SetNum(XtaCnt1, 1, 1, n2Cnt.ToString) '値を設定数字
    End Sub

#End Region '関数 Clk

#End Region 'モジュール
End Class
