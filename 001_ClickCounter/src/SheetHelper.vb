Option Strict On
Option Explicit On

Imports GrapeCity.Win.ElTabelleSheet

''' <summary>スプレッド（ElTabelle の Sheet）の共通処理</summary>
Module SheetHelper

    ''' <summary>スプレッドの設定（aXta_IniStr で初期化し、aXta_Ini で表に当てる）</summary>
    Public Structure XtaT
        ''' <summary>
        ''' Color used for every cell's background through DefaultCellStyle in aXta_Ini.
        ''' </summary>
        Public oCelClr As Color 'セルの背景色
        Public oHedClr As Color 'ヘッダーの背景色
        Public oBakClr As Color 'セルのない所の背景色
        ''' <summary>
        ''' Only 12 selects whole rows in aXta_Ini; 0, the value aXta_IniStr leaves, and every other
        ''' value select single cells.
        ''' </summary>
        Public nOprMod As Integer '処理モード（12：１行全選択）
        Public bCelEdt As Boolean '値変更
        Public bResizeCol As Boolean '列の幅を変更できる
        ''' <summary>
        ''' aXta_Ini maps any negative value to no scroll bars, and 0 or any positive value to both
        ''' bars shown as needed.
        ''' </summary>
        Public nScrBar As Integer 'スクロールバー（負数：非表示、0：エクセル標準、正数：常に表示）
        ''' <summary>
        ''' Only -1 removes the borders; 0 and every other value give single-line grid borders.
        ''' </summary>
        Public nBdrSty As Integer '罫線（0：格子状罫線、-1:罫線なし）
        Public sHedFntSiz As Single 'ヘッダーフォントサイズ
        Public sCelFntSiz As Single 'セルフォントサイズ
        ''' <summary>
        ''' With -1 the height is the cell font's Height plus 8, so a 12-pixel font gives 20-pixel
        ''' rows.
        ''' </summary>
        Public nRowHei As Integer '行の高さ（-1:フォントサイズから自動的に計算）
    End Structure

    ''' <summary>数値の表示形式（aXta_FmtNum がセルの Tag に置き、aXta_SetNum が使う）</summary>
    Private Structure XtaNumT
        Public bClr As Boolean 'マイナスを色付きにする
        ''' <summary>
        ''' aXta_SetNum clamps every value to nMin..nMax. A cell whose Tag was never set converts to
        ''' a zeroed structure, so its values clamp to 0 and are never coloured.
        ''' </summary>
        Public nMin As Decimal '最少
        Public nMax As Decimal '最大
    End Structure

    ''' <summary>
    ''' Module-wide settings shared by every sheet. Call aXta_IniStr first, change fields if needed,
    ''' then call aXta_Ini, which reads them at call time.
    ''' </summary>
    Public o0XtaT As XtaT 'スプレッドの設定

    ''' <summary>スプレッドの設定を標準に戻し、色を設定する。</summary>
    Public Sub aXta_IniStr(ByVal oCelClr As Color, ByVal oHedClr As Color, ByVal oBakClr As Color)
        ' Fields not named here start at zero, which aXta_Ini reads as cell selection, both scroll
        ' bars and single borders.
        o0XtaT = New XtaT With {.oCelClr = oCelClr, .oHedClr = oHedClr, .oBakClr = oBakClr, _
                                .bCelEdt = True, .bResizeCol = True, .sHedFntSiz = 9, .sCelFntSiz = 9, .nRowHei = -1}
    End Sub

    ''' <summary>o0XtaT の設定を表に当てる。</summary>
    Public Sub aXta_Ini(ByVal oXta As Sheet)
        With oXta
            .SelectionMode = If(o0XtaT.nOprMod = 12, DataGridViewSelectionMode.FullRowSelect, DataGridViewSelectionMode.CellSelect)
            .ReadOnly = Not o0XtaT.bCelEdt
            .AllowUserToResizeColumns = o0XtaT.bResizeCol
            .ScrollBars = If(o0XtaT.nScrBar < 0, ScrollBars.None, ScrollBars.Both) '常に表示はできないので、必要な時に表示
            .CellBorderStyle = If(o0XtaT.nBdrSty = -1, DataGridViewCellBorderStyle.None, DataGridViewCellBorderStyle.Single)
            ' Without this, the system header style ignores the header BackColor set below.
            .EnableHeadersVisualStyles = False
            .BackgroundColor = o0XtaT.oBakClr
            .DefaultCellStyle.BackColor = o0XtaT.oCelClr
            ' Keeps the sheet's own font family and changes only the size, so a change of family
            ' in the designer still applies.
            .DefaultCellStyle.Font = New Font(.Font.FontFamily, o0XtaT.sCelFntSiz)
            .ColumnHeadersDefaultCellStyle.BackColor = o0XtaT.oHedClr
            .ColumnHeadersDefaultCellStyle.Font = New Font(.Font.FontFamily, o0XtaT.sHedFntSiz)
            .RowHeadersDefaultCellStyle.BackColor = o0XtaT.oHedClr
            ' Only rows that already exist get this height; rows added later keep the grid's
            ' default.
            Dim nRowHei As Integer = If(o0XtaT.nRowHei = -1, .DefaultCellStyle.Font.Height + 8, o0XtaT.nRowHei) '文字の上下に罫線と余白
            For Each oRow As DataGridViewRow In .Rows
                oRow.Height = nRowHei
            Next
        End With
    End Sub

    ''' <summary>
    ''' セル（列 nCol、行 nRow、1 から）の表示形式を数値にする。
    ''' bClr：マイナスを色付き、bSep：3桁区切り、nIntDig：小数点以上の桁数（最少・最大で決まるので使わない）、nDecDig：小数点以下の桁数、nMin・nMax：最少・最大、
    ''' bZroBln：ゼロを空白、bPlsSgn：プラスに＋を付ける、bSpnBtn：スピンボタン、nMnsMod：マイナス時（1：－記号）。
    ''' この表ではゼロ・プラス・マイナスとも標準の表示だけを使い、スピンボタンは持たない。
    ''' </summary>
    Public Sub aXta_FmtNum(ByVal oXta As Sheet, ByVal nCol As Integer, ByVal nRow As Integer, ByVal bClr As Boolean, ByVal bSep As Boolean, _
                           ByVal nIntDig As Integer, ByVal nDecDig As Integer, ByVal nMin As Decimal, ByVal nMax As Decimal, _
                           ByVal bZroBln As Boolean, ByVal bPlsSgn As Boolean, ByVal bSpnBtn As Boolean, ByVal nMnsMod As Integer)
        ' With bSep and nDecDig = 2 the format is "#,##0.00", so 1234.5 shows as "1,234.50". With
        ' zero or negative nDecDig no decimal part is added.
        Dim qFmt As String = If(bSep, "#,##0", "0")
        If nDecDig > 0 Then qFmt &= "." & New String("0"c, nDecDig)
        ' Column and row are 1-based for callers, so both are reduced by 1 for the grid's 0-based
        ' indexes.
        With oXta.Rows(nRow - 1).Cells(nCol - 1)
            .ValueType = GetType(Decimal)
            ' Nothing converts to 0; a value that is not numeric makes CDec throw.
            .Value = CDec(.Value) '今の値を数値にする（空は 0）
            .Style.Format = qFmt
            .Style.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Only bClr, nMin and nMax are kept for aXta_SetNum; the other format arguments have
            ' no effect here.
            .Tag = New XtaNumT With {.bClr = bClr, .nMin = nMin, .nMax = nMax}
        End With
    End Sub

    ''' <summary>セル（列 nCol、行 nRow、1 から）に数字の文字列 qVal を数値で設定する。最少・最大を超える値はそこに収める。</summary>
    Public Sub aXta_SetNum(ByVal oXta As Sheet, ByVal nCol As Integer, ByVal nRow As Integer, ByVal qVal As String)
        With oXta.Rows(nRow - 1).Cells(nCol - 1)
            Dim oFmt As XtaNumT = CType(.Tag, XtaNumT)
            ' With nMin = -10 and nMax = 10, "25" becomes 10 and "-3" stays -3. A string CDec
            ' cannot read throws before the cell changes.
            Dim nVal As Decimal = Math.Min(Math.Max(CDec(qVal), oFmt.nMin), oFmt.nMax)
            .Value = nVal
            ' Color.Empty falls back to the default style's color, so only negatives in a bClr
            ' cell turn red.
            .Style.ForeColor = If(oFmt.bClr AndAlso nVal < 0, Color.Red, Color.Empty)
            ' Copied so a selected cell shows the same color as an unselected one.
            .Style.SelectionForeColor = .Style.ForeColor
        End With
    End Sub

End Module
