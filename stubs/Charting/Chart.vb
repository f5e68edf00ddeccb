' Stand-in for the chart control of System.Windows.Forms.DataVisualization.Charting, which no
' registry here serves and whose Mono build throws NotImplementedException. It holds only the
' members the program calls. The chart paints itself with System.Drawing: its titles, then its
' chart areas stacked top to bottom, each with the legend of its series, its axes (minimum,
' maximum, interval, label format, custom labels) and its series (FastLine as joined points,
' StepLine as steps). SaveImage writes that drawing as an image; Printing prints and previews it.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum GradientStyle
        None
        TopBottom
    End Enum

    Public Enum ChartDashStyle
        NotSet
        Dash
        Solid
    End Enum

    Public Enum BorderSkinStyle
        None
        Emboss
    End Enum

    Public Enum ChartColorPalette
        BrightPastel
    End Enum

    Public Enum SeriesChartType
        FastLine
        StepLine
    End Enum

    Public Enum ChartValueType
        Auto
        [Double]
        DateTime
    End Enum

    Public Enum AreaAlignmentStyles
        All
    End Enum

    Public Enum AreaAlignmentOrientations
        Vertical
    End Enum

    Public Enum TextOrientation
        Auto
        Rotated270
    End Enum

    Public Enum IntervalAutoMode
        FixedCount
        VariableCount
    End Enum

    Public Enum AxisType
        Primary
    End Enum

    Public Enum DateTimeIntervalType
        Auto
        Seconds
    End Enum

    Public Enum Docking
        Top
    End Enum

    Public Enum ChartImageFormat
        Jpeg
        Png
        Bmp
        Tiff
        Gif
        Emf
        EmfDual
        EmfPlus
    End Enum

    Public Class ChartNamedElement
        Public Property Name As String = ""
        Friend Chart As Chart
    End Class

    Public Class ChartNamedElementCollection(Of T As {ChartNamedElement, New})
        Inherits List(Of T)
        Private ReadOnly Owner As Chart

        Friend Sub New(owner As Chart)
            Me.Owner = owner
        End Sub

        Public Overloads Function Add(name As String) As T
            Dim element As New T With {.Name = name, .Chart = Owner}
            Add(element)
            Return element
        End Function

        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                ' A name that matches no element gives Nothing in this stub, unlike the library,
                ' whose indexer throws an ArgumentException; Draw_Area relies on that Nothing to
                ' leave out series whose Legend names no legend, and with two elements of one name
                ' Find returns the first added.
                Return Find(Function(element) element.Name = name)
            End Get
        End Property
    End Class

    Public Class Title
        Inherits ChartNamedElement
        Private TitleText As String = ""

        ''' <summary>Setting it redraws the chart.</summary>
        Public Property Text As String
            Get
                Return TitleText
            End Get
            Set(value As String)
                TitleText = value
                Chart?.Invalidate()
            End Set
        End Property
        Public Property Font As Font = SystemFonts.DefaultFont
        Public Property ForeColor As Color = Color.Black
        Public Property ShadowColor As Color = Color.FromArgb(128, Color.Black)
        Public Property ShadowOffset As Integer
    End Class

    Public Class Legend
        Inherits ChartNamedElement
        ''' <summary>
        ''' The docking and alignment settings below are kept but never read: Draw_Area always
        ''' centres the legend in a strip above its chart area, whereas the library places it by
        ''' these values.
        ''' </summary>
        Public Property IsDockedInsideChartArea As Boolean = True
        Public Property DockedToChartArea As String = ""
        Public Property Alignment As StringAlignment
        Public Property Docking As Docking
        Public Property BackColor As Color = Color.Empty

        Public Sub New()
        End Sub

        Public Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class BorderSkin
        Public Property SkinStyle As BorderSkinStyle
        Public Property BackColor As Color = Color.Gray
    End Class

    Public Class ElementPosition
        Public Property Auto As Boolean = True
    End Class

    Public Class LabelStyle
        Public Property Format As String = ""
    End Class

    Public Class Grid
        Public Property LineColor As Color = Color.Black
    End Class

    Public Class CustomLabel
        Public Property FromPosition As Double
        Public Property ToPosition As Double
        Public Property Text As String = ""
        Public Property RowIndex As Integer
    End Class

    ''' <summary>The X or Y cursor of a chart area; the stand-in keeps its settings.</summary>
    Public Class Cursor
        Public Property AutoScroll As Boolean
        Public Property AxisType As AxisType
        Public Property Interval As Double
        Public Property IntervalOffset As Double
        Public Property IntervalOffsetType As DateTimeIntervalType
        Public Property IntervalType As DateTimeIntervalType
        ''' <summary>
        ''' Setting IsUserEnabled or IsUserSelectionEnabled has no effect in this stub: no cursor
        ''' line or selection is drawn and no mouse input is handled, while the library lets the
        ''' user move the cursor and select a range.
        ''' </summary>
        Public Property IsUserEnabled As Boolean
        Public Property IsUserSelectionEnabled As Boolean
        Public Property LineColor As Color = Color.Red
        Public Property LineDashStyle As ChartDashStyle
        Public Property LineWidth As Integer = 1
        Public Property SelectionColor As Color = Color.LightGray
    End Class

    Public Class Axis
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property Interval As Double
        Public Property LineColor As Color = Color.Black
        Public Property Title As String = ""
        Public Property TitleAlignment As StringAlignment = StringAlignment.Center
        Public Property TextOrientation As TextOrientation
        Public Property IntervalAutoMode As IntervalAutoMode
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property CustomLabels As New List(Of CustomLabel)
        Friend ViewMinimum, ViewMaximum, ViewInterval As Double
        Friend IsDate As Boolean

        ''' <summary>
        ''' Sets the drawn range: Minimum and Maximum where they are set, else the values' range
        ''' (0..1 with no values). With no Interval the range is cut in five, rounded to 1, 2 or 5
        ''' times a power of ten unless the values are dates.
        ''' </summary>
        Friend Sub Scale(values As List(Of Double), dates As Boolean)
            IsDate = dates
            ViewMinimum = If(Double.IsNaN(Minimum), If(values.Count > 0, values.Min, 0), Minimum)
            ViewMaximum = If(Double.IsNaN(Maximum), If(values.Count > 0, values.Max, 1), Maximum)
            If ViewMaximum <= ViewMinimum Then ViewMaximum = ViewMinimum + 1
            ViewInterval = Interval
            If ViewInterval <= 0 Then
                ViewInterval = (ViewMaximum - ViewMinimum) / 5
                If Not dates Then
                    Dim power = 10 ^ Math.Floor(Math.Log10(ViewInterval))
                    ViewInterval = {power, 2 * power, 5 * power, 10 * power}.First(Function(v) v >= ViewInterval * 0.999)
                    If Double.IsNaN(Minimum) Then ViewMinimum = Math.Floor(ViewMinimum / ViewInterval) * ViewInterval
                    If Double.IsNaN(Maximum) Then ViewMaximum = Math.Ceiling(ViewMaximum / ViewInterval) * ViewInterval
                End If
            End If
        End Sub

        ''' <summary>Label positions and texts: the custom labels if any, else one per interval.</summary>
        Friend Function Labels() As List(Of KeyValuePair(Of Double, String))
            Dim list As New List(Of KeyValuePair(Of Double, String))
            For Each label In CustomLabels
                list.Add(New KeyValuePair(Of Double, String)((label.FromPosition + label.ToPosition) / 2, label.Text))
            Next
            If list.Count = 0 Then
                For k = 0 To CInt(Math.Floor((ViewMaximum - ViewMinimum) / ViewInterval + 0.001))
                    Dim v = ViewMinimum + k * ViewInterval
                    list.Add(New KeyValuePair(Of Double, String)(v, If(IsDate, DateTime.FromOADate(v).ToString(LabelStyle.Format), v.ToString(LabelStyle.Format))))
                Next
            End If
            Return list
        End Function
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        Public Property BackColor As Color = Color.White
        Public Property BackGradientStyle As GradientStyle
        Public Property AlignWithChartArea As String = ""
        Public Property AlignmentStyle As AreaAlignmentStyles
        Public Property AlignmentOrientation As AreaAlignmentOrientations
        Public ReadOnly Property InnerPlotPosition As New ElementPosition
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
        Public ReadOnly Property CursorX As New Cursor
        Public ReadOnly Property CursorY As New Cursor
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValues As Double()
    End Class

    Public Class DataPointCollection
        Inherits List(Of DataPoint)

        ''' <summary>
        ''' One point per record of xValue: X from its field xField (a date becomes its OLE
        ''' Automation day number), Y from yFields. The program binds X and Y to one reader, so Y
        ''' is read from the same record as X.
        ''' </summary>
        Public Sub DataBindXY(xValue As IEnumerable, xField As String, yValue As IEnumerable, yFields As String)
            Clear()
            For Each record In xValue
                Dim x As Object = record(xField)
                Add(New DataPoint With {.XValue = If(TypeOf x Is DateTime, CDate(x).ToOADate, Convert.ToDouble(x)), .YValues = {Convert.ToDouble(record(yFields))}})
            Next
        End Sub
    End Class

    Public Class Series
        Inherits ChartNamedElement
        Public Property ChartType As SeriesChartType
        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property BorderWidth As Integer = 1
        ''' <summary>
        ''' IsXValueIndexed is not read here, so points are always placed by their XValue; the
        ''' library, when it is True, spaces the points evenly by their index instead.
        ''' </summary>
        Public Property IsXValueIndexed As Boolean
        ''' <summary>
        ''' IsValueShownAsLabel is not read here, so no value text is drawn beside the points, as
        ''' the library would do when it is True.
        ''' </summary>
        Public Property IsValueShownAsLabel As Boolean
        Public Property XValueType As ChartValueType
        Public Property YValueType As ChartValueType
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class PrintingManager
        Private ReadOnly Chart As Chart
        Public ReadOnly Property PrintDocument As New PrintDocument

        Friend Sub New(chart As Chart)
            Me.Chart = chart
            AddHandler PrintDocument.PrintPage, AddressOf Print_Page
        End Sub

        ''' <summary>
        ''' Puts the chart's image on the page as large as fits inside the margins (as an image, since
        ''' Mono's printer graphics place text apart from scaled drawing).
        ''' </summary>
        Private Sub Print_Page(sender As Object, e As PrintPageEventArgs)
            Using image = Chart.Make_Image()
                Dim size = Math.Min(e.MarginBounds.Width / image.Width, e.MarginBounds.Height / image.Height)
                e.Graphics.DrawImage(image, e.MarginBounds.X, e.MarginBounds.Y, CSng(image.Width * size), CSng(image.Height * size))
            End Using
        End Sub

        Public Sub PageSetup()
            Using dialog As New PageSetupDialog With {.Document = PrintDocument}
                dialog.ShowDialog()
            End Using
        End Sub

        ''' <summary>
        ''' Mono's preview and print dialogs leave their print controller on the document, so the one
        ''' there before is put back; otherwise a later Print or PrintPreview would make the other kind of pages.
        ''' </summary>
        Public Sub PrintPreview()
            Dim controller = PrintDocument.PrintController
            Using dialog As New PrintPreviewDialog With {.Document = PrintDocument}
                dialog.ShowDialog()
            End Using
            PrintDocument.PrintController = controller
        End Sub

        Public Sub Print(showPrintDialog As Boolean)
            Dim controller = PrintDocument.PrintController
            If showPrintDialog Then
                Using dialog As New PrintDialog With {.Document = PrintDocument}
                    If dialog.ShowDialog() <> DialogResult.OK Then Return
                End Using
            End If
            PrintDocument.Print()
            PrintDocument.PrintController = controller
        End Sub
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Private Shared ReadOnly BrightPastel() As Color = {Color.FromArgb(65, 140, 240), Color.FromArgb(252, 180, 65), Color.FromArgb(224, 64, 10), Color.FromArgb(5, 100, 146), Color.FromArgb(191, 191, 191), Color.FromArgb(26, 59, 105)}
        Public Property BackGradientStyle As GradientStyle
        Public Property BackImageTransparentColor As Color
        Public Property BorderlineColor As Color = Color.Black
        Public Property BorderlineDashStyle As ChartDashStyle
        Public Property BorderlineWidth As Integer = 1
        ''' <summary>
        ''' Palette is not read; Draw_Area always colours series from BrightPastel by their index in
        ''' Series, so the seventh series gets the first series' colour again.
        ''' </summary>
        Public Property Palette As ChartColorPalette
        ''' <summary>
        ''' SkinStyle is not read, so Emboss draws no frame here, unlike the library; only the plain
        ''' border line in Draw is painted.
        ''' </summary>
        Public ReadOnly Property BorderSkin As New BorderSkin
        Public ReadOnly Property Titles As New ChartNamedElementCollection(Of Title)(Me)
        Public ReadOnly Property ChartAreas As New ChartNamedElementCollection(Of ChartArea)(Me)
        Public ReadOnly Property Legends As New ChartNamedElementCollection(Of Legend)(Me)
        Public ReadOnly Property Series As New ChartNamedElementCollection(Of Series)(Me)
        Public ReadOnly Property Printing As PrintingManager

        Public Sub New()
            Printing = New PrintingManager(Me)
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Draw(e.Graphics)
        End Sub

        Friend Function Make_Image() As Bitmap
            Dim image As New Bitmap(Width, Height)
            Using g = Graphics.FromImage(image)
                Draw(g)
            End Using
            Return image
        End Function

        Public Sub SaveImage(imageStream As Stream, format As ImageFormat)
            Using image = Make_Image()
                image.Save(imageStream, format)
            End Using
        End Sub

        ''' <summary>
        ''' System.Drawing writes no EMF from a drawing (libgdiplus has no EMF writer; GDI+ writes PNG
        ''' instead), so the three EMF formats give PNG.
        ''' </summary>
        Public Sub SaveImage(imageFileName As String, format As ChartImageFormat)
            Using file As New FileStream(imageFileName, FileMode.Create)
                SaveImage(file, {ImageFormat.Jpeg, ImageFormat.Png, ImageFormat.Bmp, ImageFormat.Tiff, ImageFormat.Gif, ImageFormat.Png, ImageFormat.Png, ImageFormat.Png}(format))
            End Using
        End Sub

        Private Shared Sub Fill(g As Graphics, r As RectangleF, color As Color, style As GradientStyle)
            If r.Height < 1 Then Return
            Using brush As Brush = If(style = GradientStyle.TopBottom, New LinearGradientBrush(r, color, Color.White, LinearGradientMode.Vertical), New SolidBrush(color))
                g.FillRectangle(brush, r)
            End Using
        End Sub

        Private Sub Draw(g As Graphics)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Fill(g, New RectangleF(0, 0, Width, Height), BackColor, BackGradientStyle)
            ' This stub draws the border whatever BorderlineDashStyle holds, while the library
            ' draws none while that style is NotSet, its default.
            Using pen As New Pen(BorderlineColor, BorderlineWidth)
                g.DrawRectangle(pen, BorderlineWidth / 2.0F, BorderlineWidth / 2.0F, Width - BorderlineWidth, Height - BorderlineWidth)
            End Using
            Dim top = 8.0F
            For Each title In Titles
                Dim size = g.MeasureString(title.Text, title.Font)
                Using shadow As New SolidBrush(title.ShadowColor), brush As New SolidBrush(title.ForeColor)
                    If title.ShadowOffset <> 0 Then g.DrawString(title.Text, title.Font, shadow, (Width - size.Width) / 2 + title.ShadowOffset, top + title.ShadowOffset)
                    g.DrawString(title.Text, title.Font, brush, (Width - size.Width) / 2, top)
                End Using
                top += size.Height + 4
            Next
            ' All plots share their left and right edges, so that the time axes line up.
            Dim left = 0.0F, right = 0.0F
            For Each area In ChartAreas
                Dim items = Series.Where(Function(s) s.ChartArea = area.Name).ToList
                area.AxisX.Scale(items.SelectMany(Function(s) s.Points).Select(Function(p) p.XValue).ToList, items.Any(Function(s) s.XValueType = ChartValueType.DateTime))
                area.AxisY.Scale(items.SelectMany(Function(s) s.Points).Select(Function(p) p.YValues(0)).ToList, False)
                Dim yWidth = 8 + If(area.AxisY.Title = "", 0, Font.GetHeight(g)) + area.AxisY.Labels.Max(Function(l) g.MeasureString(l.Value, Font).Width)
                left = Math.Max(left, Math.Max(yWidth, g.MeasureString(area.AxisX.Labels.First.Value, Font).Width / 2))
                right = Math.Max(right, g.MeasureString(area.AxisX.Labels.Last.Value, Font).Width / 2)
            Next
            For i = 0 To ChartAreas.Count - 1
                Dim areaHeight = (Height - 8 - top) / ChartAreas.Count
                Draw_Area(g, ChartAreas(i), New RectangleF(8, top + i * areaHeight, Width - 16, areaHeight), left, right)
            Next
        End Sub

        ''' <summary>
        ''' Draws one chart area in r: above it the legend of its series (those naming a legend of
        ''' the chart), then the plot, left and right in from r's sides, with its Y labels and title
        ''' on the left and X labels below.
        ''' </summary>
        Private Sub Draw_Area(g As Graphics, area As ChartArea, r As RectangleF, left As Single, right As Single)
            Dim items = Series.Where(Function(s) s.ChartArea = area.Name).ToList
            Dim line = Font.GetHeight(g)
            Dim shown = items.Where(Function(s) Legends(s.Legend) IsNot Nothing).ToList
            If shown.Count > 0 Then
                Dim x = r.X + (r.Width - shown.Sum(Function(s) 40 + g.MeasureString(s.Name, Font).Width)) / 2
                Using brush As New SolidBrush(Legends(shown(0).Legend).BackColor)
                    g.FillRectangle(brush, r.X, r.Y, r.Width, line + 4)
                End Using
                For Each s In shown
                    Using pen As New Pen(BrightPastel(Series.IndexOf(s) Mod BrightPastel.Length), 3)
                        g.DrawLine(pen, x, r.Y + 2 + line / 2, x + 24, r.Y + 2 + line / 2)
                    End Using
                    g.DrawString(s.Name, Font, Brushes.Black, x + 28, r.Y + 2)
                    x += 40 + g.MeasureString(s.Name, Font).Width
                Next
                r = New RectangleF(r.X, r.Y + line + 4, r.Width, r.Height - line - 4)
            End If

            Dim plot As New RectangleF(r.X + left, r.Y + line / 2, r.Width - left - right, r.Height - 2.5F * line)
            If plot.Width < 1 OrElse plot.Height < 1 Then Return
            Dim toX = Function(v As Double) CSng(plot.X + (v - area.AxisX.ViewMinimum) / (area.AxisX.ViewMaximum - area.AxisX.ViewMinimum) * plot.Width)
            Dim toY = Function(v As Double) CSng(plot.Bottom - (v - area.AxisY.ViewMinimum) / (area.AxisY.ViewMaximum - area.AxisY.ViewMinimum) * plot.Height)

            Fill(g, plot, area.BackColor, area.BackGradientStyle)
            Using grid As New Pen(area.AxisX.MajorGrid.LineColor), format As New StringFormat With {.Alignment = StringAlignment.Center}
                For Each label In area.AxisX.Labels
                    g.DrawLine(grid, toX(label.Key), plot.Top, toX(label.Key), plot.Bottom)
                    g.DrawString(label.Value, Font, Brushes.Black, toX(label.Key), plot.Bottom + 4, format)
                Next
            End Using
            Using grid As New Pen(area.AxisY.MajorGrid.LineColor), format As New StringFormat With {.Alignment = StringAlignment.Far, .LineAlignment = StringAlignment.Center}
                For Each label In area.AxisY.Labels
                    g.DrawLine(grid, plot.Left, toY(label.Key), plot.Right, toY(label.Key))
                    g.DrawString(label.Value, Font, Brushes.Black, plot.Left - 4, toY(label.Key), format)
                Next
            End Using
            Using xPen As New Pen(area.AxisX.LineColor), yPen As New Pen(area.AxisY.LineColor)
                g.DrawLine(xPen, plot.Left, plot.Bottom, plot.Right, plot.Bottom)
                g.DrawLine(yPen, plot.Left, plot.Top, plot.Left, plot.Bottom)
            End Using
            If area.AxisY.Title <> "" Then
                Dim state = g.Save()
                g.TranslateTransform(r.X, plot.Top + plot.Height / 2)
                g.RotateTransform(270)
                g.DrawString(area.AxisY.Title, Font, Brushes.Black, 0, 0, New StringFormat With {.Alignment = StringAlignment.Center})
                g.Restore(state)
            End If

            For Each s In items
                Dim points As New List(Of PointF)
                For Each p In s.Points
                    If s.ChartType = SeriesChartType.StepLine AndAlso points.Count > 0 Then points.Add(New PointF(toX(p.XValue), points.Last.Y))
                    points.Add(New PointF(toX(p.XValue), toY(p.YValues(0))))
                Next
                If points.Count > 1 Then
                    Using pen As New Pen(BrightPastel(Series.IndexOf(s) Mod BrightPastel.Length), s.BorderWidth)
                        g.DrawLines(pen, points.ToArray)
                    End Using
                End If
            Next
        End Sub
    End Class
End Namespace
