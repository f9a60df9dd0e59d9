' GrapeCity.Win.ElTabelleSheet の代替（スタブ）：表計算コントロール Sheet とその列・行の定義 SheetData。
' 本物はどのレジストリにもないため、表の仕事は WinForms の DataGridView に任せる。

''' <summary>表計算コントロール。フォームのデザイナーが Data を resx から読み込む。</summary>
Public Class Sheet
    Inherits DataGridView

    Private oData As SheetData

    Public Sub New()
        AllowUserToAddRows = False '表計算には新規行がない
        AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill '列は表の幅いっぱいに広げる
    End Sub

    ''' <summary>列数と行数。設定すると表がその大きさになる。</summary>
    Public Property Data As SheetData
        Get
            Return oData
        End Get
        Set(ByVal value As SheetData)
            oData = value
            ColumnCount = value.nColCnt
            RowCount = value.nRowCnt
        End Set
    End Property
End Class

''' <summary>表の列数と行数（resx にバイナリ形式で保存される）。</summary>
<Serializable>
Public Class SheetData
    Public nColCnt As Integer
    Public nRowCnt As Integer
End Class
