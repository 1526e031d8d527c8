''' <summary>
''' Chart of the rows of DataSource counted by the values of column DataMember: one pie slice
''' (PieChart) or one bar per distinct value, sized by how many rows hold that value.
''' </summary>
Public Class CustomChart
    Inherits System.Windows.Forms.Control

    ''' <summary>
    ''' Colors are picked by the value's position modulo the eight entries, so a ninth distinct
    ''' value reuses SteelBlue. The first value is always SteelBlue and the second Orange, which the
    ''' tests count on.
    ''' </summary>
    Private Shared ReadOnly SliceColors() As Color = {Color.SteelBlue, Color.Orange, Color.SeaGreen, Color.Firebrick, Color.MediumPurple, Color.Goldenrod, Color.Teal, Color.Sienna}

    Private m_DataSource As DataTable
    Private m_DataMember As String
    Private m_PieChart As Boolean = True
    Private m_ShowLabel As Boolean = True

    Public Sub New()
        MyBase.New()
        ' ResizeRedraw repaints the whole chart whenever the control is resized, since the pie and
        ' the bars scale with ClientSize. The other flags make all drawing happen in OnPaint into
        ' a back buffer, which avoids flicker.
        Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.DoubleBuffer, True)
    End Sub

    Public Property DataSource() As DataTable
        Get
            Return m_DataSource
        End Get
        Set(ByVal Value As DataTable)
            m_DataSource = Value
            ' Each setter only stores the value and invalidates. The counting is redone from the
            ' table on every OnPaint, so edits to the table's rows show only at the next repaint.
            Me.Invalidate()
        End Set
    End Property

    Public Property DataMember() As String
        Get
            Return m_DataMember
        End Get
        Set(ByVal Value As String)
            m_DataMember = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property PieChart() As Boolean
        Get
            Return m_PieChart
        End Get
        Set(ByVal Value As Boolean)
            m_PieChart = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property ShowLabel() As Boolean
        Get
            Return m_ShowLabel
        End Get
        Set(ByVal Value As Boolean)
            m_ShowLabel = Value
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' With no table, or no column name, nothing but the base painting is drawn.
        If m_DataSource Is Nothing OrElse m_DataMember Is Nothing OrElse m_DataMember = "" Then Return

        ' Count the rows of each distinct value, in the order the values first appear.
        Dim values As New ArrayList
        Dim counts As New ArrayList
        For Each row As DataRow In m_DataSource.Rows
            ' ArrayList.IndexOf compares with Equals, so boxed cells of equal content group
            ' together, and DBNull cells form one value of their own. The search is linear, so
            ' many distinct values cost quadratic time.
            Dim i As Integer = values.IndexOf(row(m_DataMember))
            If i < 0 Then
                values.Add(row(m_DataMember))
                counts.Add(1)
            Else
                ' counts holds boxed Integers; the late-bound += reads the box, adds one and
                ' stores a new box.
                counts(i) += 1
            End If
        Next
        If values.Count = 0 Then Return

        ' total equals the sum of counts, because every row was counted exactly once.
        Dim total As Integer = m_DataSource.Rows.Count
        Dim format As New StringFormat
        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center
        If m_PieChart Then
            ' The pie is one pixel less than the shorter side, so its right and bottom edges stay
            ' inside the client area; the square is then centered along the longer side.
            Dim side As Integer = Math.Min(Me.ClientSize.Width, Me.ClientSize.Height) - 1
            Dim pie As New Rectangle((Me.ClientSize.Width - side) \ 2, (Me.ClientSize.Height - side) \ 2, side, side)
            ' -90 degrees is twelve o'clock; slices go clockwise in the order their values first
            ' appear.
            Dim start As Single = -90
            For i As Integer = 0 To values.Count - 1
                ' For example, 3 of 4 rows give a 270 degree sweep, and the remaining 1 row gives
                ' 90.
                Dim sweep As Single = CSng(counts(i) * 360 / total)
                e.Graphics.FillPie(New SolidBrush(SliceColors(i Mod SliceColors.Length)), pie, start, sweep)
                If m_ShowLabel Then
                    Dim angle As Double = (start + sweep / 2) * Math.PI / 180
                    ' Labels sit on the slice's middle angle at side/3 from the center, which is
                    ' two thirds of the radius.
                    Dim x As Single = CSng(pie.X + side / 2 + Math.Cos(angle) * side / 3)
                    Dim y As Single = CSng(pie.Y + side / 2 + Math.Sin(angle) * side / 3)
                    e.Graphics.DrawString(values(i) & " (" & counts(i) & ")", Me.Font, Brushes.Black, x, y, format)
                End If
                start += sweep
            Next
        Else
            Dim max As Integer = 0
            For Each c As Integer In counts
                max = Math.Max(max, c)
            Next
            Dim labelHeight As Integer = If(m_ShowLabel, Me.Font.Height, 0)
            Dim width As Single = CSng(Me.ClientSize.Width / values.Count)
            ' Bars share the height left above the label strip; the strip is zero when labels are
            ' off.
            Dim room As Integer = Me.ClientSize.Height - labelHeight
            For i As Integer = 0 To values.Count - 1
                ' The tallest bar fills room. For example, counts 3 and 1 with room 180 give
                ' heights 180 and 60. max is at least 1 here because values is not empty.
                Dim height As Integer = CInt(counts(i) * room / max)
                ' Each bar leaves one pixel free on either side inside its slot, whose width is
                ' ClientSize.Width / values.Count.
                e.Graphics.FillRectangle(New SolidBrush(SliceColors(i Mod SliceColors.Length)), i * width + 1, room - height, width - 2, height)
                If m_ShowLabel Then
                    e.Graphics.DrawString(values(i) & " (" & counts(i) & ")", Me.Font, Brushes.Black, New RectangleF(i * width, room, width, labelHeight), format)
                End If
            Next
        End If
    End Sub

End Class
