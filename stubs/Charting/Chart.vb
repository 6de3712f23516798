' Stand-in for System.Windows.Forms.DataVisualization.Charting, whose Mono build throws
' NotImplementedException. A plain renderer with only the members FGEditor uses: each series is
' painted as a line through its points (points alone for the point types), scaled to its chart
' area's Minimum / Maximum. No axis labels, legends or grid lines.
Imports System.Collections
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        FastPoint
        Line
        Spline
        FastLine
    End Enum

    Public Enum ChartDashStyle
        Solid
    End Enum

    Public Enum Docking
        Top
    End Enum

    Public Class ChartNamedElement
        Public Property Name As String = ""
    End Class

    Public Class NamedCollection(Of T As {ChartNamedElement, New})
        Inherits Collection(Of T)

        Friend Changed As Action

        Public Overloads Function Add(sName As String) As T
            Dim item As New T With {.Name = sName}
            Add(item)
            Return item
        End Function

        Default Public Overloads ReadOnly Property Item(sName As String) As T
            Get
                Return Me.First(Function(x) x.Name = sName)
            End Get
        End Property

        Protected Overrides Sub InsertItem(index As Integer, item As T)
            MyBase.InsertItem(index, item)
            Changed?.Invoke()
        End Sub

        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            Changed?.Invoke()
        End Sub
    End Class

    Public Class Grid
        Public Property LineColor As Color
    End Class

    Public Class LabelStyle
        Public Property Format As String = ""
    End Class

    Public Class Axis
        Public Property Title As String = ""
        Public Property IsMarginVisible As Boolean
        Public ReadOnly Property MajorGrid As New Grid
        Public ReadOnly Property LabelStyle As New LabelStyle
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
    End Class

    Public Class ChartArea
        Inherits ChartNamedElement
        Public ReadOnly Property AxisX As New Axis
        Public ReadOnly Property AxisY As New Axis
    End Class

    Public Class Legend
        Inherits ChartNamedElement
        Public Property Docking As Docking
    End Class

    Public Class DataPoint
        Public Property XValue As Double
        Public Property YValue As Double
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)

        Public Sub AddXY(xValue As Object, yValue As Object)
            Add(New DataPoint With {.XValue = Convert.ToDouble(xValue), .YValue = Convert.ToDouble(yValue)})
        End Sub

        ' Takes the two named fields of every item of the source; items whose fields are not
        ' numbers are left out.
        Public Sub DataBind(dataSource As IEnumerable, xField As String, yFields As String, otherFields As String)
            Clear()
            For Each row As Object In dataSource
                Dim fields As PropertyDescriptorCollection = TypeDescriptor.GetProperties(row)
                Dim x As Object = fields(xField).GetValue(row)
                ' This stub reads yFields as one property name and ignores otherFields, where the
                ' library takes a comma-separated list of Y fields and binds the other point
                ' properties named in otherFields.
                Dim y As Object = fields(yFields).GetValue(row)
                Dim dX, dY As Double
                If Double.TryParse(Convert.ToString(x), dX) AndAlso Double.TryParse(Convert.ToString(y), dY) Then
                    Add(New DataPoint With {.XValue = dX, .YValue = dY})
                End If
            Next
        End Sub
    End Class

    Public Class Series
        Inherits ChartNamedElement

        Public Sub New()
        End Sub

        Public Sub New(sName As String)
            Name = sName
        End Sub

        Public Property ChartArea As String = ""
        Public Property Legend As String = ""
        Public Property ChartType As SeriesChartType = SeriesChartType.Line
        Public Property BorderWidth As Integer = 1
        Public Property Color As Color = Color.Empty
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As New NamedCollection(Of ChartArea)
        Public ReadOnly Property Legends As New NamedCollection(Of Legend)
        Public ReadOnly Property Series As New NamedCollection(Of Charting.Series)
        Public Property BorderlineColor As Color = Color.Empty
        Public Property BorderlineDashStyle As ChartDashStyle
        Public Property BorderlineWidth As Integer = 1

        Public Sub New()
            DoubleBuffered = True
            BackColor = Color.White
            ' Only inserting or clearing areas and series repaints here, so points added to an
            ' existing series and changes to axes or colours appear only at the next Invalidate;
            ' the library's chart repaints itself on such changes.
            ChartAreas.Changed = AddressOf Invalidate
            Series.Changed = AddressOf Invalidate
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            Dim rect As Rectangle = ClientRectangle
            ' BorderlineDashStyle is never read in this stub, so the border is always solid,
            ' whereas the library draws it in the dash style set.
            If BorderlineColor <> Color.Empty AndAlso BorderlineWidth > 0 Then
                Using pen As New Pen(BorderlineColor, BorderlineWidth)
                    g.DrawRectangle(pen, rect.X + BorderlineWidth \ 2, rect.Y + BorderlineWidth \ 2, rect.Width - BorderlineWidth, rect.Height - BorderlineWidth)
                End Using
            End If
            rect.Inflate(-BorderlineWidth - 8, -BorderlineWidth - 8)
            If rect.Width <= 0 OrElse rect.Height <= 0 Then Return

            For Each s As Charting.Series In Series
                If s.Points.Count = 0 Then Continue For
                Dim area As Charting.ChartArea = ChartAreas.FirstOrDefault(Function(a) a.Name = s.ChartArea)
                If area Is Nothing Then area = ChartAreas.FirstOrDefault()
                Dim dXMin As Double = s.Points.Min(Function(p) p.XValue), dXMax As Double = s.Points.Max(Function(p) p.XValue)
                Dim dYMin As Double = s.Points.Min(Function(p) p.YValue), dYMax As Double = s.Points.Max(Function(p) p.YValue)
                If area IsNot Nothing Then
                    If Not Double.IsNaN(area.AxisX.Minimum) Then dXMin = area.AxisX.Minimum
                    If Not Double.IsNaN(area.AxisX.Maximum) Then dXMax = area.AxisX.Maximum
                    If Not Double.IsNaN(area.AxisY.Minimum) Then dYMin = area.AxisY.Minimum
                    If Not Double.IsNaN(area.AxisY.Maximum) Then dYMax = area.AxisY.Maximum
                End If
                If dXMax = dXMin Then dXMin -= 0.5 : dXMax += 0.5
                If dYMax = dYMin Then dYMin -= 0.5 : dYMax += 0.5
                Dim r As Rectangle = rect
                Dim pts As PointF() = s.Points.Select(Function(p) New PointF(
                    CSng(r.Left + (p.XValue - dXMin) / (dXMax - dXMin) * r.Width),
                    CSng(r.Bottom - (p.YValue - dYMin) / (dYMax - dYMin) * r.Height))).ToArray()
                ' With no colour set, this stub gives every series the same fixed colour, where
                ' the library assigns each series its own colour from its palette.
                Dim col As Color = If(s.Color = Color.Empty, Color.SteelBlue, s.Color)
                If s.ChartType = SeriesChartType.FastPoint Then
                    Using brush As New SolidBrush(col)
                        For Each pt As PointF In pts
                            g.FillEllipse(brush, pt.X - 3, pt.Y - 3, 6, 6)
                        Next
                    End Using
                ElseIf pts.Length > 1 Then
                    Using pen As New Pen(col, Math.Max(1, s.BorderWidth))
                        g.DrawLines(pen, pts)
                    End Using
                End If
            Next
        End Sub
    End Class

End Namespace
