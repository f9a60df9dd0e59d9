' Microsoft.VisualBasic.DateAndTime の TimeOfDay と Today の代替（スタブ）。Windows 以外では TimeSync に組み込む。
' Mono ではこの二つの設定が PlatformNotSupportedException になり、ここでは PC の時計も変えないので、
' 設定された日付と時刻を持っておき、読み出しでそれを返す。

Namespace Global.Microsoft.VisualBasic

    Module DateAndTime

        Private d1SetDat As Date '設定された日付と時刻

        ''' <summary>時刻（日付は 0001/01/01）</summary>
        Public Property TimeOfDay As Date
            Get
                Return Date.MinValue.Add(d1SetDat.TimeOfDay)
            End Get
            Set(ByVal value As Date)
                d1SetDat = d1SetDat.Date.Add(value.TimeOfDay)
            End Set
        End Property

        ''' <summary>日付（時刻は 0:00:00）</summary>
        Public Property Today As Date
            Get
                Return d1SetDat.Date
            End Get
            Set(ByVal value As Date)
                d1SetDat = value.Date.Add(d1SetDat.TimeOfDay)
            End Set
        End Property

    End Module

End Namespace
