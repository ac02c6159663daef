' Stand-in for the chart control of System.Windows.Forms.DataVisualization.Charting, which no registry
' serves for net48 and whose Mono build throws in ChartAreas.Add. A plain renderer with only the members
' that VM40MDB uses: it draws the title, the Y axis title, the legend and each enabled series' points as
' columns along the time axis (side by side, or stacked), raises GetToolTipText for the column under the
' mouse, saves what it draws as an image and prints it. Like the real control, it redraws whenever what it
' shows changes.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum ChartElementType
        [Nothing]
        DataPoint
    End Enum

    Public Enum SeriesChartType
        Column
        StackedColumn
    End Enum

    Public Enum ChartValueType
        Auto
        [Double]
        DateTime
    End Enum

    Public Enum DateTimeIntervalType
        Auto
        Hours
    End Enum

    Public Enum ChartDashStyle
        NotSet
        Dot
        Solid
    End Enum

    Public Enum Docking
        Top
        Right
        Bottom
        Left
    End Enum

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public Event GetToolTipText As EventHandler(Of ToolTipEventArgs)

        Private ReadOnly lstHits As New List(Of KeyValuePair(Of RectangleF, HitTestResult))
        Private ReadOnly tip As New ToolTip()
        Private hitLast As HitTestResult

        Public ReadOnly Property ChartAreas As New ChartElementCollection(Of ChartArea)(Me)
        ''' <summary>
        ''' Legends is a plain collection here, and a legend's Docking and Alignment are stored but
        ''' never read. Draw always puts one legend row under the titles, whereas the real chart
        ''' places the legend by its Docking.
        ''' </summary>
        Public ReadOnly Property Legends As New Collection(Of Legend)
        Public ReadOnly Property Series As New ChartElementCollection(Of Series)(Me)
        Public ReadOnly Property Titles As New ChartElementCollection(Of Title)(Me)
        Public ReadOnly Property Printing As PrintingManager

        Public Sub New()
            Printing = New PrintingManager(Me)
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Public Sub SaveImage(imageFileName As String, format As ImageFormat)
            Using bmp As Bitmap = Render()
                bmp.Save(imageFileName, format)
            End Using
        End Sub

        Friend Function Render() As Bitmap
            ' Width and height are raised to at least 100 pixels, so SaveImage and Print of a
            ' smaller control give a larger picture than the control shows; the real chart saves
            ' at its own size.
            Dim bmp As New Bitmap(Math.Max(Width, 100), Math.Max(Height, 100))
            Using g As Graphics = Graphics.FromImage(bmp)
                Draw(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
            End Using
            Return bmp
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim hit As HitTestResult = Nothing
            For Each pair In lstHits
                If pair.Key.Contains(e.Location) Then hit = pair.Value
            Next
            If hit Is hitLast OrElse (hit IsNot Nothing AndAlso hitLast IsNot Nothing AndAlso hit.Series Is hitLast.Series AndAlso hit.PointIndex = hitLast.PointIndex) Then Return
            hitLast = hit
            Dim args As New ToolTipEventArgs(If(hit, New HitTestResult()))
            RaiseEvent GetToolTipText(Me, args)
            If String.IsNullOrEmpty(args.Text) Then
                tip.Hide(Me)
            Else
                tip.Show(args.Text, Me, e.X + 12, e.Y + 12)
            End If
        End Sub

        Private Function IsShown(s As Series) As Boolean
            Return s.Enabled AndAlso s.Points.Count > 0
        End Function

        ' Draws the whole chart into the given bounds of a screen, bitmap or printer page.
        Friend Sub Draw(g As Graphics, bounds As Rectangle)
            Dim font As Font = Me.Font
            g.FillRectangle(Brushes.White, bounds)
            lstHits.Clear()
            Dim y As Single = bounds.Top + 4
            For Each t As Title In Titles
                Dim size As SizeF = g.MeasureString(t.Text, If(t.Font, font))
                g.DrawString(t.Text, If(t.Font, font), Brushes.Black, bounds.Left + (bounds.Width - size.Width) / 2, y)
                y += size.Height + 2
            Next

            ' Legend: one coloured box and text for each enabled series.
            Dim x As Single = bounds.Left + 60
            Dim palette As Color() = {Color.SteelBlue, Color.DarkSeaGreen, Color.Peru}
            For i As Integer = 0 To Series.Count - 1
                ' An empty series colour is overwritten with a palette colour on each draw, so
                ' Series.Color afterwards reads back the drawn colour. The real chart leaves it
                ' empty unless its palette colours are applied.
                If Series(i).Color.IsEmpty Then Series(i).Color = palette(i Mod palette.Length)
                If Series(i).Enabled Then
                    Dim strText As String = If(String.IsNullOrEmpty(Series(i).LegendText), Series(i).Name, Series(i).LegendText)
                    Using b As New SolidBrush(Series(i).Color)
                        g.FillRectangle(b, x, y + 3, 10, 10)
                    End Using
                    g.DrawString(strText, font, Brushes.Black, x + 14, y)
                    x += 14 + g.MeasureString(strText, font).Width + 16
                End If
            Next
            y += font.Height + 6

            Dim plot As New RectangleF(bounds.Left + 60, y, bounds.Width - 80, bounds.Bottom - y - 60)
            If plot.Width < 10 OrElse plot.Height < 10 Then Return

            ' Y axis title, turned upright along the left edge.
            If ChartAreas.Count > 0 AndAlso Not String.IsNullOrEmpty(ChartAreas(0).AxisY.Title) Then
                Dim state = g.Save()
                g.TranslateTransform(bounds.Left + 2, plot.Top + plot.Height / 2)
                g.RotateTransform(-90)
                Dim f As Font = If(ChartAreas(0).AxisY.TitleFont, font)
                g.DrawString(ChartAreas(0).AxisY.Title, f, Brushes.Black, -g.MeasureString(ChartAreas(0).AxisY.Title, f).Width / 2, 0)
                g.Restore(state)
            End If

            Dim shown As List(Of Series) = Series.Where(AddressOf IsShown).ToList()
            ' Stacking is decided by the first shown series alone and then applies to every shown
            ' series, whereas the real chart takes the type of each series.
            Dim stacked As Boolean = shown.Count > 0 AndAlso shown(0).ChartType = SeriesChartType.StackedColumn
            Dim xMin As Double = Double.MaxValue, xMax As Double = Double.MinValue, yMax As Double = 0
            Dim sums As New Dictionary(Of Double, Double)
            For Each s As Series In shown
                For Each p As DataPoint In s.Points
                    xMin = Math.Min(xMin, p.XValue)
                    xMax = Math.Max(xMax, p.XValue)
                    If stacked Then
                        sums(p.XValue) = If(sums.ContainsKey(p.XValue), sums(p.XValue), 0) + p.YValues(0)
                        yMax = Math.Max(yMax, sums(p.XValue))
                    Else
                        yMax = Math.Max(yMax, p.YValues(0))
                    End If
                Next
            Next
            If yMax <= 0 Then yMax = 1

            ' Axes with five value lines and the first and last time.
            g.DrawLine(Pens.Black, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
            g.DrawLine(Pens.Black, plot.Left, plot.Top, plot.Left, plot.Bottom)
            ' The value lines are always five light gray steps from zero to the largest value.
            ' MajorGrid, MinorGrid, LabelStyle, IsLabelAutoFit and the value types are only
            ' stored, whereas the real chart draws grids and labels by them.
            For i As Integer = 0 To 5
                Dim yLine As Single = CSng(plot.Bottom - plot.Height * i / 5)
                g.DrawLine(Pens.LightGray, plot.Left + 1, yLine, plot.Right, yLine)
                g.DrawString((yMax * i / 5).ToString("0.###"), font, Brushes.Black, bounds.Left + 16, yLine - font.Height / 2)
            Next
            If shown.Count = 0 Then Return
            ' Only the first and last times are written under the axis, whatever the interval
            ' settings are, whereas the real chart labels the axis along its whole length.
            g.DrawString(DateTime.FromOADate(xMin).ToString("dd.MM.yyyy HH:mm:ss"), font, Brushes.Black, plot.Left, plot.Bottom + 4)
            Dim strLast As String = DateTime.FromOADate(xMax).ToString("dd.MM.yyyy HH:mm:ss")
            g.DrawString(strLast, font, Brushes.Black, plot.Right - g.MeasureString(strLast, font).Width, plot.Bottom + 4)

            ' Columns: placed by time; side by side per series, or stacked on each other.
            Dim count As Integer = shown.Max(Function(s) s.Points.Count)
            Dim slot As Single = CSng(Math.Max(3, plot.Width / (count + 1)))
            Dim width As Single = If(stacked, slot * 0.8F, slot * 0.8F / shown.Count)
            Dim bases As New Dictionary(Of Double, Double)
            For k As Integer = 0 To shown.Count - 1
                Using b As New SolidBrush(shown(k).Color)
                    For i As Integer = 0 To shown(k).Points.Count - 1
                        Dim p As DataPoint = shown(k).Points(i)
                        If p.IsEmpty Then Continue For
                        Dim xMid As Double = If(xMax > xMin, (p.XValue - xMin) / (xMax - xMin), 0.5)
                        Dim left As Single = CSng(plot.Left + slot / 2 + xMid * (plot.Width - slot) - slot * 0.4F)
                        Dim bottom As Double = 0
                        If stacked Then
                            bottom = If(bases.ContainsKey(p.XValue), bases(p.XValue), 0)
                            bases(p.XValue) = bottom + p.YValues(0)
                        Else
                            left += k * width
                        End If
                        Dim top As Single = CSng(plot.Bottom - plot.Height * (bottom + p.YValues(0)) / yMax)
                        Dim rect As New RectangleF(left, top, Math.Max(1, width - 1), CSng(plot.Height * p.YValues(0) / yMax))
                        g.FillRectangle(b, rect)
                        lstHits.Add(New KeyValuePair(Of RectangleF, HitTestResult)(rect, New HitTestResult(shown(k), i)))
                    Next
                End Using
            Next
        End Sub
    End Class

    Public Class PrintingManager
        Private ReadOnly chart As Chart

        Friend Sub New(owner As Chart)
            chart = owner
        End Sub

        ' Prints the chart as drawn on screen across the page's width, after the print dialog when asked for.
        Public Sub Print(showPrintDialog As Boolean)
            Using doc As New PrintDocument()
                AddHandler doc.PrintPage, Sub(sender As Object, e As PrintPageEventArgs)
                                              Using bmp As Bitmap = chart.Render()
                                                  e.Graphics.DrawImage(bmp, e.MarginBounds.Left, e.MarginBounds.Top, e.MarginBounds.Width, CInt(e.MarginBounds.Width * bmp.Height / bmp.Width))
                                              End Using
                                          End Sub
                If showPrintDialog Then
                    Using dlg As New PrintDialog With {.Document = doc, .UseEXDialog = True}
                        If dlg.ShowDialog() <> DialogResult.OK Then Return
                    End Using
                End If
                doc.Print()
            End Using
        End Sub
    End Class

    ' What a chart holds and shows: a change to it makes the chart that holds it redraw.
    Public MustInherit Class ChartElement
        Friend Owner As Chart

        Friend Sub Changed()
            If Owner IsNot Nothing Then Owner.Invalidate()
        End Sub
    End Class

    Public Class ChartElementCollection(Of T As ChartElement)
        Inherits Collection(Of T)

        Private ReadOnly chart As Chart

        Friend Sub New(owner As Chart)
            chart = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            item.Owner = chart
            MyBase.InsertItem(index, item)
            item.Changed()
        End Sub
    End Class

    Public Class ChartArea
        Inherits ChartElement

        Public Property Name As String
        Public ReadOnly Property AxisX As New Axis(Me)
        Public ReadOnly Property AxisY As New Axis(Me)
        ''' <summary>
        ''' The cursors are only stored: the stub offers no range selection by mouse, which the real
        ''' chart gives when IsUserSelectionEnabled is set.
        ''' </summary>
        Public ReadOnly Property CursorX As New Cursor
        Public ReadOnly Property CursorY As New Cursor
    End Class

    Public Class Axis
        Private ReadOnly area As ChartArea
        Private strTitle As String = ""

        Friend Sub New(owner As ChartArea)
            area = owner
        End Sub

        Public Property IsLabelAutoFit As Boolean = True
        Public Property TitleFont As Font
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property MinorGrid As New Grid

        Public Property Title As String
            Get
                Return strTitle
            End Get
            Set(value As String)
                strTitle = value
                area.Changed()
            End Set
        End Property
    End Class

    Public Class LabelStyle
        Public Property Angle As Integer
        Public Property Font As Font
    End Class

    Public Class Grid
        Public Property Enabled As Boolean
        Public Property Interval As Double
        Public Property IntervalType As DateTimeIntervalType
        Public Property LineColor As Color
        Public Property LineDashStyle As ChartDashStyle
    End Class

    Public Class Cursor
        Public Property Interval As Double
        Public Property IsUserEnabled As Boolean
        Public Property IsUserSelectionEnabled As Boolean
    End Class

    Public Class Legend
        Public Property Name As String
        Public Property Alignment As StringAlignment
        Public Property Docking As Docking
    End Class

    Public Class Title
        Inherits ChartElement

        Private strText As String = ""

        Public Property Name As String
        Public Property Font As Font

        Public Property Text As String
            Get
                Return strText
            End Get
            Set(value As String)
                strText = value
                Changed()
            End Set
        End Property
    End Class

    Public Class Series
        Inherits ChartElement

        Private strLegendText As String = ""
        Private blnEnabled As Boolean = True
        Private typeChart As SeriesChartType = SeriesChartType.Column

        ''' <summary>
        ''' Name, Color, ChartArea and Legend are plain properties, so setting them does not make
        ''' the chart redraw, unlike the real chart. Draw never reads the ChartArea and Legend
        ''' names.
        ''' </summary>
        Public Property Name As String
        Public Property ChartArea As String
        Public Property Legend As String
        Public Property Color As Color
        Public Property XValueType As ChartValueType
        Public Property YValueType As ChartValueType
        Public ReadOnly Property Points As New DataPointCollection(Me)

        Public Property LegendText As String
            Get
                Return strLegendText
            End Get
            Set(value As String)
                strLegendText = value
                Changed()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return blnEnabled
            End Get
            Set(value As Boolean)
                blnEnabled = value
                Changed()
            End Set
        End Property

        Public Property ChartType As SeriesChartType
            Get
                Return typeChart
            End Get
            Set(value As SeriesChartType)
                typeChart = value
                Changed()
            End Set
        End Property
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Private ReadOnly series As Series

        Friend Sub New(owner As Series)
            series = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As DataPoint)
            MyBase.InsertItem(index, item)
            series.Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            series.Changed()
        End Sub

        ' Dates become OLE Automation dates; a missing value (DBNull) makes an empty point.
        Public Function AddXY(xValue As Object, yValue As Object) As Integer
            Dim x As Double = If(TypeOf xValue Is DateTime, CDate(xValue).ToOADate(), Convert.ToDouble(xValue))
            Dim blnEmpty As Boolean = yValue Is Nothing OrElse TypeOf yValue Is DBNull
            Add(New DataPoint With {.XValue = x, .YValues = {If(blnEmpty, 0, Convert.ToDouble(yValue))}, .IsEmpty = blnEmpty})
            Return Count - 1
        End Function
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
        Public Property IsEmpty As Boolean
    End Class

    Public Class HitTestResult
        Public ReadOnly Property ChartElementType As ChartElementType
        Public ReadOnly Property Series As Series
        Public ReadOnly Property PointIndex As Integer = -1

        Public Sub New()
        End Sub

        Public Sub New(hitSeries As Series, index As Integer)
            ChartElementType = ChartElementType.DataPoint
            Series = hitSeries
            PointIndex = index
        End Sub
    End Class

    Public Class ToolTipEventArgs
        Inherits EventArgs

        Public ReadOnly Property HitTestResult As HitTestResult
        Public Property Text As String = ""

        Public Sub New(result As HitTestResult)
            HitTestResult = result
        End Sub
    End Class

End Namespace
