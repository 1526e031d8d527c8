Partial Public Class ChartForm

    ''' <summary>
    ''' Chart data is assigned only after InitializeComponent, which creates CustomChart1.
    ''' </summary>
    Public Sub New(ByVal chartDataSource As DataTable, ByVal chartDataMember As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.CustomChart1.DataSource = chartDataSource
        Me.CustomChart1.DataMember = chartDataMember

    End Sub

End Class
