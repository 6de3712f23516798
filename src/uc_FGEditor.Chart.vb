' Builds two line charts from the rows of dt_ReturnValues, one plotting Y(A) and one plotting Y(V)
' against Xn. Each chart is torn down and rebuilt on every FillChart call, with axis limits taken
' from the numeric values in the table. Both charts share one X range computed from Xn. The file
' also moves the grid's current cell to a row number typed into a text box, and declares
' structures that pair Xn spans with three Double values per entry.
Imports System.Windows.Forms.VisualStyles
Imports ZedGraph
Imports System.Windows.Forms.DataVisualization.Charting
Partial Public Class uc_FGEditor
    Inherits System.Windows.Forms.UserControl


#Region "Fill Chart"
    Private Sub FillChart()
        ' An empty table leaves both charts exactly as they were, because nothing is cleared
        ' outside this branch.
        If dt_ReturnValues.Rows.Count > 0 Then

            ' Only rows whose Xn text parses as a Double count toward the bounds. If no row
            ' parses, Enumerable.Min on the empty sequence throws InvalidOperationException.
            Dim dXnMin As Double = dt_ReturnValues.AsEnumerable().Where(Function(row) Double.TryParse(row.Item("Xn"), 0.0)). _
                                                                   Select(Function(row) CType(row.Item("Xn"), Double)).Min()
            Dim dXnMax As Double = dt_ReturnValues.AsEnumerable().Where(Function(row) Double.TryParse(row.Item("Xn"), 0.0)). _
                                                                   Select(Function(row) CType(row.Item("Xn"), Double)).Max()

            ' Rounding outward to three places matches the "0.000" label format and keeps every
            ' point inside the axis; floating residue below 1e-9 is dropped first. For example,
            ' 1.0001 to 1.0004 gives 1.000 to 1.001, and 0.10000000000000007 stays 0.1.
            dXnMin = Math.Floor(Math.Round(dXnMin * 1000, 6)) / 1000
            dXnMax = Math.Ceiling(Math.Round(dXnMax * 1000, 6)) / 1000

            Dim dYAMin As Double = dt_ReturnValues.AsEnumerable().Where(Function(row) Double.TryParse(row.Item("Y(A)"), 0.0)). _
                                                                  Select(Function(row) CType(row.Item("Y(A)"), Double)).Min()
            Dim dYAMax As Double = dt_ReturnValues.AsEnumerable().Where(Function(row) Double.TryParse(row.Item("Y(A)"), 0.0)). _
                                                                  Select(Function(row) CType(row.Item("Y(A)"), Double)).Max()

            ' Y(A) bounds are rounded outward the same way as Xn, so the "0.000" labels still
            ' enclose every point.
            dYAMin = Math.Floor(Math.Round(dYAMin * 1000, 6)) / 1000
            dYAMax = Math.Ceiling(Math.Round(dYAMax * 1000, 6)) / 1000

            ' Areas, legends and series are cleared before they are added again, so repeated calls
            ' replace the chart instead of stacking duplicate areas or series.
            With chrt_Chart_A
                '-------------------------------------------------
                .ChartAreas.Clear()
                .ChartAreas.Add("Default")

                With .ChartAreas.Item(0)
                    '//-- X-Axis --
                    .AxisX.Title = "Xn"
                    .AxisX.IsMarginVisible = True
                    .AxisX.MajorGrid.LineColor = Color.SkyBlue
                    .AxisX.LabelStyle.Format = "0.000"

                    ' If min equals max (one row, or a constant column), the axis would have zero
                    ' width, so it is padded by 0.5 each way. For example, all Xn equal to 2.0
                    ' gives an axis from 1.5 to 2.5.
                    If dXnMax <> dXnMin Then
                        .AxisX.Minimum = dXnMin
                        .AxisX.Maximum = dXnMax
                    Else
                        .AxisX.Minimum = dXnMin - 0.5
                        .AxisX.Maximum = dXnMax + 0.5
                    End If


                    '//-- Y-Axis --
                    .AxisY.Title = "Y(A)"
                    .AxisY.MajorGrid.LineColor = Color.SkyBlue
                    .AxisY.LabelStyle.Format = "0.000"

                    If dYAMax <> dYAMin Then
                        .AxisY.Minimum = dYAMin
                        .AxisY.Maximum = dYAMax
                    Else
                        .AxisY.Minimum = dYAMin - 0.5
                        .AxisY.Maximum = dYAMax + 0.5
                    End If
                End With
                '//-------------------------------------------------


                '//-- Legend --
                .Legends.Clear()
                .Legends.Add("Default")
                .Legends.Item("Default").Docking = Docking.Top
                '//-------------------------------------------------


                '//-- Series --
                .Series.Clear()
                .Series.Add("Y(A)")

                ' Index 0 is the series just added, since Series.Clear ran first.
                With .Series.Item(0)
                    .BorderWidth = 4
                    ' Points come through the table's DefaultView, so any sort or RowFilter on
                    ' that view changes the plotted points. The axis bounds above read every row
                    ' of the table regardless.
                    .Points.DataBind(dt_ReturnValues.DefaultView, "Xn", "Y(A)", Nothing)
                    .ChartType = DataVisualization.Charting.SeriesChartType.Line
                End With
                '//-------------------------------------------------
            End With

            '//---------------------------------------------------------------------------------

            With chrt_Chart_V
                ' Unlike Xn and Y(A), these bounds are used without outward rounding, so the Y(V)
                ' axis ends at the exact extreme values.
                Dim dYVMin As Double = dt_ReturnValues.AsEnumerable().Where(Function(row) Double.TryParse(row.Item("Y(V)"), 0.0)). _
                                                                      Select(Function(row) CType(row.Item("Y(V)"), Double)).Min()
                Dim dYVMax As Double = dt_ReturnValues.AsEnumerable().Where(Function(row) Double.TryParse(row.Item("Y(V)"), 0.0)). _
                                                                      Select(Function(row) CType(row.Item("Y(V)"), Double)).Max()

                '//-------------------------------------------------
                .ChartAreas.Clear()
                .ChartAreas.Add("Default")


                With .ChartAreas.Item(0)
                    '//-- X-Axis --
                    .AxisX.Title = "Xn"
                    .AxisX.IsMarginVisible = True
                    .AxisX.MajorGrid.LineColor = Color.SkyBlue
                    .AxisX.LabelStyle.Format = "0.000"

                    ' The X limits reuse dXnMin and dXnMax from chart A, so both charts show the
                    ' same Xn range.
                    If dXnMax <> dXnMin Then
                        .AxisX.Minimum = dXnMin
                        .AxisX.Maximum = dXnMax
                    Else
                        .AxisX.Minimum = dXnMin - 0.5
                        .AxisX.Maximum = dXnMax + 0.5
                    End If


                    '//-- Y-Axis --
                    .AxisY.Title = "Y(V)"
                    .AxisY.MajorGrid.LineColor = Color.SkyBlue
                    .AxisY.LabelStyle.Format = "0.000"

                    If dYVMax <> dYVMin Then
                        .AxisY.Minimum = dYVMin
                        .AxisY.Maximum = dYVMax
                    Else
                        .AxisY.Minimum = dYVMin - 0.5
                        .AxisY.Maximum = dYVMax + 0.5
                    End If
                End With
                '//-------------------------------------------------


                '//-- Legend --
                .Legends.Clear()
                .Legends.Add("Default")
                .Legends.Item("Default").Docking = Docking.Top
                '//-------------------------------------------------


                '//-- Series --
                .Series.Clear()
                .Series.Add("Y(V)")

                With .Series.Item(0)
                    .BorderWidth = 4
                    ' Only this series sets an explicit color. The Y(A) series keeps the chart's
                    ' palette color.
                    .Color = Color.Red
                    .Points.DataBind(dt_ReturnValues.DefaultView, "Xn", "Y(V)", Nothing)
                    .ChartType = DataVisualization.Charting.SeriesChartType.Line
                End With
                '//-------------------------------------------------
            End With
        End If
    End Sub
#End Region


    Private Sub btn_Debug1_Click(sender As Object, e As EventArgs) Handles btn_Debug1.Click
        CalcNmbOfRoundings()
    End Sub

    Private Sub TextBox1_Leave(sender As Object, e As EventArgs) Handles TextBox1.Leave
        ' Text that is not a whole number, including empty text, jumps nowhere.
        Dim iRowNumber As Integer
        If Not Integer.TryParse(TextBox1.Text, iRowNumber) Then Exit Sub

        ' The number is a zero-based row index, and values outside 0 to Count-1 are ignored. With
        ' 10 rows, 9 selects the last row and 10 does nothing. The cell in column 0 of that row
        ' becomes current.
        If iRowNumber >= 0 AndAlso dgv_DataGridView.Rows.Count > iRowNumber Then
            dgv_DataGridView.CurrentCell = dgv_DataGridView(0, iRowNumber)
        End If
    End Sub

End Class

#Region "Strukturen"
    ''' <summary>
    ''' lstdIx and lstdUx are List references, so copying this structure copies the references and
    ''' both copies share the same lists. New instances start with both lists as Nothing until they
    ''' are assigned.
    ''' </summary>
    Friend Structure strct_lstPolynome
        Dim RecalculateTabPage As Double
        Dim iCalculationFormulaWaveformSegmentType As Integer


        Friend lstdIx As List(Of strct_lstOfEntries)     '// --> current A
        Friend lstdUx As List(Of strct_lstOfEntries)     '// --> current V
    End Structure

    ''' <summary>
    ''' Each entry covers the span from dXnStart to dXnEnd and carries three Double values, da, db
    ''' and dc. Nothing here enforces that dXnStart is at most dXnEnd.
    ''' </summary>
    Friend Structure strct_lstOfEntries
        Dim dXnStart As Double
        Dim dXnEnd As Double
        Dim da As Double
        Dim db As Double
        Dim dc As Double
    End Structure
#End Region
