Option Strict On
Option Explicit On

Imports System.Reflection
Imports ClickCounter
Imports GrapeCity.Win.ElTabelleSheet

''' <summary>ClickCounter のカウンタ画面</summary>
Public Class CounterFormTests

    ''' <summary>
    ''' FormattedValue gives the text after the cell format, such as "1,234" for 1234.
    ''' </summary>
    Private Shared Function CelTxt(ByVal oFrm As CounterForm) As String
        Return CStr(oFrm.XtaCnt1.Rows(0).Cells(0).FormattedValue)
    End Function

    <Fact>
    Public Sub Start_OpensOnlyWithAppId()
        ' Started with "mcb3" the program must still be running after 8 seconds and is killed;
        ' without it, the program must exit within 20 seconds.
        Assert.False(ExitsWithin(GetType(CounterForm).Assembly, "mcb3", 8000), "mcb3 で画面が開いたまま")
        Assert.True(ExitsWithin(GetType(CounterForm).Assembly, "", 20000), "mcb3 がなければ終わる")
    End Sub

    <Fact>
    Public Sub Start_CentredShowingZero()
        Using oFrm As New CounterForm
            ShowForm(oFrm)
            AssertCentred(oFrm)
            ' Opacity 1 shows that a form hidden during layout was made visible again after it
            ' opened.
            Assert.Equal(1.0, oFrm.Opacity)
            Assert.Equal("0", CelTxt(oFrm))
        End Using
    End Sub

    <Fact>
    Public Sub PlusMinus_CountsAndColoursNegatives()
        Using oFrm As New CounterForm
            ShowForm(oFrm)
            For i As Integer = 1 To 1234
                oFrm.BtnUpp1.PerformClick()
            Next
            Assert.Equal("1,234", CelTxt(oFrm))
            ' 2468 presses from 1234 cross zero and reach -1234, which must be shown with a
            ' separator and a minus sign.
            For i As Integer = 1 To 2468
                oFrm.BtnDwn1.PerformClick()
            Next
            Assert.Equal("-1,234", CelTxt(oFrm))
            ' A negative count is drawn in red.
            Assert.Equal(Color.Red, oFrm.XtaCnt1.Rows(0).Cells(0).Style.ForeColor)
            oFrm.BtnUpp1.PerformClick()
            ' Counting up again from a negative value still moves by one.
            Assert.Equal("-1,233", CelTxt(oFrm))
        End Using
    End Sub

    <Theory>
    <InlineData(999999, True)>
    <InlineData(-999999, False)>
    Public Sub PastTheRange_GoesToZero(ByVal nCnt As Integer, ByVal bUpp As Boolean)
        Using oFrm As New CounterForm
            ShowForm(oFrm)
            ' Reflection puts the private count at the edge of the range, so one more press in
            ' that direction must wrap the display to 0.
            GetType(CounterForm).GetField("n2Cnt", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(oFrm, nCnt)
            If bUpp Then oFrm.BtnUpp1.PerformClick() Else oFrm.BtnDwn1.PerformClick()
            Assert.Equal("0", CelTxt(oFrm))
            ' Pressing up afterwards gives 1, so the count itself was reset, not only the text.
            oFrm.BtnUpp1.PerformClick()
            Assert.Equal("1", CelTxt(oFrm))
        End Using
    End Sub

    <Fact>
    Public Sub Reset_SetsZero()
        Using oFrm As New CounterForm
            ShowForm(oFrm)
            oFrm.BtnDwn1.PerformClick()
            oFrm.BtnRst1.PerformClick()
            Assert.Equal("0", CelTxt(oFrm))
            ' The press after a reset shows -1, so the stored count was zeroed as well as the
            ' display.
            oFrm.BtnDwn1.PerformClick()
            Assert.Equal("-1", CelTxt(oFrm))
        End Using
    End Sub

    <Fact>
    Public Sub Close_AndPictureOpensVersionBox()
        Using oFrm As New CounterForm
            ShowForm(oFrm)
            ' The version box is modal, so the timer closes it from inside the dialog's message
            ' loop; a Tag of 1 means exactly one box opened.
            Using oTmr As Timer = CloseWhenOpen("バージョン情報")
                ClickPicture(oFrm.PicImg1)
                Assert.Equal(1, CInt(oTmr.Tag))
            End Using
            oFrm.BtnClo1.PerformClick()
            ' Either outcome counts as closed, since the form may be hidden or disposed.
            Assert.True(oFrm.IsDisposed OrElse Not oFrm.Visible)
        End Using
    End Sub

End Class

''' <summary>SheetHelper の表示形式と設定</summary>
Public Class SheetHelperTests

    Private Shared Function NewSheet() As Sheet
        ' The Data setter sizes the sheet to one column and one row.
        Return New Sheet With {.Data = New SheetData With {.nColCnt = 1, .nRowCnt = 1}}
    End Function

    <Fact>
    Public Sub Ini_AppliesSettings()
        Using oXta As Sheet = NewSheet()
            ' The first pass uses aXta_IniStr's defaults, checked against the three colors passed
            ' in.
            SheetHelper.aXta_IniStr(Color.Beige, Color.Olive, Color.Khaki)
            SheetHelper.aXta_Ini(oXta)
            Assert.Equal(DataGridViewSelectionMode.CellSelect, oXta.SelectionMode)
            Assert.False(oXta.ReadOnly)
            Assert.Equal(ScrollBars.Both, oXta.ScrollBars)
            Assert.Equal(DataGridViewCellBorderStyle.Single, oXta.CellBorderStyle)
            Assert.Equal(Color.Beige, oXta.DefaultCellStyle.BackColor)
            Assert.Equal(Color.Olive, oXta.ColumnHeadersDefaultCellStyle.BackColor)
            Assert.Equal(Color.Khaki, oXta.BackgroundColor)
            With SheetHelper.o0XtaT
                ' The shared settings are changed in place and applied again; nRowHei 40 replaces
                ' the height calculated from the font.
                .nOprMod = 12 : .bCelEdt = False : .nScrBar = -1 : .nBdrSty = -1 : .nRowHei = 40
            End With
            SheetHelper.aXta_Ini(oXta)
            Assert.Equal(DataGridViewSelectionMode.FullRowSelect, oXta.SelectionMode)
            Assert.True(oXta.ReadOnly)
            Assert.Equal(ScrollBars.None, oXta.ScrollBars)
            Assert.Equal(DataGridViewCellBorderStyle.None, oXta.CellBorderStyle)
            Assert.Equal(40, oXta.Rows(0).Height)
        End Using
    End Sub

End Class
