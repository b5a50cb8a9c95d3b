''' <summary>
''' No controls yet; the designer sets only size, font, icon and title.
''' </summary>
Public Class BillTradingForm

    Public Sub New()
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

    End Sub

End Class
