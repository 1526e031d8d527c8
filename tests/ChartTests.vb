''' <summary>
''' Renders charts off screen and checks them by counting pixels of the palette's first two colors,
''' which the chart gives to the first and second distinct values. Table supplies the shared
''' four-row data, Draw paints a control into a bitmap of the control's size with DrawToBitmap, and
''' Pixels counts exact color matches over the whole bitmap or over one pixel column. Ratios are
''' checked within ranges to leave room for the pixels along slice and bar edges.
''' </summary>
Public Class ChartTests

    ' Three rows of "a" and one of "b".
    Private Shared Function Table() As DataTable
        Dim t As New DataTable
        t.Columns.Add("Value")
        For Each v As String In New String() {"a", "b", "a", "a"}
            t.Rows.Add(v)
        Next
        Return t
    End Function

    Private Shared Function Draw(ByVal chart As Control) As Bitmap
        Dim picture As New Bitmap(chart.Width, chart.Height)
        chart.DrawToBitmap(picture, New Rectangle(0, 0, chart.Width, chart.Height))
        Return picture
    End Function

    Private Shared Function Pixels(ByVal picture As Bitmap, ByVal color As Color, Optional ByVal column As Integer = -1) As Integer
        Dim count As Integer = 0
        ' A column of -1 scans every column of the bitmap; any other value scans only that one
        ' column.
        For x As Integer = If(column < 0, 0, column) To If(column < 0, picture.Width - 1, column)
            For y As Integer = 0 To picture.Height - 1
                If picture.GetPixel(x, y).ToArgb() = color.ToArgb() Then count += 1
            Next
        Next
        Return count
    End Function

    <Fact> Public Sub PieSlicesAreInProportionToTheRowsOfEachValue()
        Dim chart As New ClassLibrary1.CustomChart With {.Size = New Size(200, 200), .ShowLabel = False}
        chart.DataSource = Table()
        chart.DataMember = "Value"
        Dim picture As Bitmap = Draw(chart)
        ' The three "a" rows give a 270 degree slice and the single "b" row a 90 degree slice, so
        ' the pixel ratio should be near 3.
        Dim ratio As Double = Pixels(picture, Color.SteelBlue) / Pixels(picture, Color.Orange)
        Assert.InRange(ratio, 2.8, 3.2)
    End Sub

    <Fact> Public Sub ChartFormShowsItsTableAsBars()
        Dim form As New ClassLibrary1.ChartForm(Table(), "Value")
        form.Show()
        Dim chart As Control = form.Controls(0)
        Dim picture As Bitmap = Draw(chart)
        ' Two bars side by side: the first is three times as tall as the second.
        Dim first As Integer = Pixels(picture, Color.SteelBlue, chart.Width \ 4)
        Assert.InRange(first / Pixels(picture, Color.Orange, chart.Width * 3 \ 4), 2.9, 3.1)
        Assert.Equal(0, Pixels(picture, Color.Orange, chart.Width \ 4))
        form.Close()
    End Sub

    <Fact> Public Sub NothingIsDrawnWithoutADataMember()
        Dim chart As New ClassLibrary1.CustomChart With {.Size = New Size(100, 100)}
        chart.DataSource = Table()
        Dim picture As Bitmap = Draw(chart)
        ' Without a DataMember, OnPaint returns before drawing anything in the palette's colors.
        Assert.Equal(0, Pixels(picture, Color.SteelBlue) + Pixels(picture, Color.Orange))
    End Sub

End Class
