<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_ILPolynomial
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea23 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend23 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series23 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_ILPolynomial))
        Me.nud_Degree = New System.Windows.Forms.NumericUpDown()
        Me.rtb_Polynimial = New System.Windows.Forms.RichTextBox()
        Me.lbl_Error = New System.Windows.Forms.Label()
        Me.tbo_Error = New System.Windows.Forms.TextBox()
        Me.lbl_Polynimial = New System.Windows.Forms.Label()
        Me.lbl_Degree = New System.Windows.Forms.Label()
        Me.btn_CreateTrendlineAndItsPolynomial = New System.Windows.Forms.Button()
        Me.chart_Polynomial = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.btn_VerifyCoefficients = New System.Windows.Forms.Button()
        Me.lbl_Split = New System.Windows.Forms.Label()
        Me.tt_ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lbl_EnterPolynomialManually = New System.Windows.Forms.Label()
        CType(Me.nud_Degree, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chart_Polynomial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nud_Degree
        '
        Me.nud_Degree.Location = New System.Drawing.Point(63, 461)
        Me.nud_Degree.Name = "nud_Degree"
        Me.nud_Degree.Size = New System.Drawing.Size(41, 20)
        Me.nud_Degree.TabIndex = 61
        Me.nud_Degree.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'rtb_Polynimial
        '
        Me.rtb_Polynimial.BackColor = System.Drawing.Color.White
        Me.rtb_Polynimial.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rtb_Polynimial.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtb_Polynimial.Location = New System.Drawing.Point(5, 507)
        Me.rtb_Polynimial.Multiline = False
        Me.rtb_Polynimial.Name = "rtb_Polynimial"
        Me.rtb_Polynimial.Size = New System.Drawing.Size(450, 39)
        Me.rtb_Polynimial.TabIndex = 60
        Me.rtb_Polynimial.Text = "y = A0X0 + A1X1 + A2X2 + A3X3 + ..."
        '
        'lbl_Error
        '
        Me.lbl_Error.AutoSize = True
        Me.lbl_Error.Location = New System.Drawing.Point(110, 561)
        Me.lbl_Error.Name = "lbl_Error"
        Me.lbl_Error.Size = New System.Drawing.Size(32, 13)
        Me.lbl_Error.TabIndex = 59
        Me.lbl_Error.Text = "Error:"
        '
        'tbo_Error
        '
        Me.tbo_Error.Location = New System.Drawing.Point(148, 558)
        Me.tbo_Error.Name = "tbo_Error"
        Me.tbo_Error.Size = New System.Drawing.Size(197, 20)
        Me.tbo_Error.TabIndex = 55
        '
        'lbl_Polynimial
        '
        Me.lbl_Polynimial.AutoSize = True
        Me.lbl_Polynimial.Location = New System.Drawing.Point(2, 491)
        Me.lbl_Polynimial.Name = "lbl_Polynimial"
        Me.lbl_Polynimial.Size = New System.Drawing.Size(60, 13)
        Me.lbl_Polynimial.TabIndex = 58
        Me.lbl_Polynimial.Text = "Polynomial:"
        '
        'lbl_Degree
        '
        Me.lbl_Degree.AutoSize = True
        Me.lbl_Degree.Location = New System.Drawing.Point(2, 463)
        Me.lbl_Degree.Name = "lbl_Degree"
        Me.lbl_Degree.Size = New System.Drawing.Size(45, 13)
        Me.lbl_Degree.TabIndex = 57
        Me.lbl_Degree.Text = "Degree:"
        '
        'btn_CreateTrendlineAndItsPolynomial
        '
        Me.btn_CreateTrendlineAndItsPolynomial.Location = New System.Drawing.Point(110, 459)
        Me.btn_CreateTrendlineAndItsPolynomial.Name = "btn_CreateTrendlineAndItsPolynomial"
        Me.btn_CreateTrendlineAndItsPolynomial.Size = New System.Drawing.Size(345, 23)
        Me.btn_CreateTrendlineAndItsPolynomial.TabIndex = 52
        Me.btn_CreateTrendlineAndItsPolynomial.Text = "Create trendline and its polynomial"
        Me.btn_CreateTrendlineAndItsPolynomial.UseVisualStyleBackColor = True
        '
        'chart_Polynomial
        '
        ChartArea23.Name = "ChartArea1"
        Me.chart_Polynomial.ChartAreas.Add(ChartArea23)
        Legend23.Name = "Legend1"
        Me.chart_Polynomial.Legends.Add(Legend23)
        Me.chart_Polynomial.Location = New System.Drawing.Point(5, 4)
        Me.chart_Polynomial.Name = "chart_Polynomial"
        Series23.ChartArea = "ChartArea1"
        Series23.Legend = "Legend1"
        Series23.Name = "Series1"
        Me.chart_Polynomial.Series.Add(Series23)
        Me.chart_Polynomial.Size = New System.Drawing.Size(450, 450)
        Me.chart_Polynomial.TabIndex = 63
        Me.chart_Polynomial.Text = "Chart1"
        '
        'btn_VerifyCoefficients
        '
        Me.btn_VerifyCoefficients.Location = New System.Drawing.Point(5, 552)
        Me.btn_VerifyCoefficients.Name = "btn_VerifyCoefficients"
        Me.btn_VerifyCoefficients.Size = New System.Drawing.Size(99, 30)
        Me.btn_VerifyCoefficients.TabIndex = 64
        Me.btn_VerifyCoefficients.Text = "Verify coefficients"
        Me.btn_VerifyCoefficients.UseVisualStyleBackColor = True
        '
        'lbl_Split
        '
        Me.lbl_Split.BackColor = System.Drawing.Color.White
        Me.lbl_Split.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Split.Location = New System.Drawing.Point(461, 390)
        Me.lbl_Split.Name = "lbl_Split"
        Me.lbl_Split.Size = New System.Drawing.Size(94, 156)
        Me.lbl_Split.TabIndex = 67
        '
        'lbl_EnterPolynomialManually
        '
        Me.lbl_EnterPolynomialManually.BackColor = System.Drawing.Color.White
        Me.lbl_EnterPolynomialManually.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_EnterPolynomialManually.Location = New System.Drawing.Point(106, 175)
        Me.lbl_EnterPolynomialManually.Name = "lbl_EnterPolynomialManually"
        Me.lbl_EnterPolynomialManually.Size = New System.Drawing.Size(283, 118)
        Me.lbl_EnterPolynomialManually.TabIndex = 68
        Me.lbl_EnterPolynomialManually.Text = "Because no I[A]/L[H] table is available, please enter the polynomial manually bel" &
    "ow."
        Me.lbl_EnterPolynomialManually.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frm_ILPolynomial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 587)
        Me.Controls.Add(Me.lbl_EnterPolynomialManually)
        Me.Controls.Add(Me.lbl_Split)
        Me.Controls.Add(Me.btn_VerifyCoefficients)
        Me.Controls.Add(Me.chart_Polynomial)
        Me.Controls.Add(Me.nud_Degree)
        Me.Controls.Add(Me.rtb_Polynimial)
        Me.Controls.Add(Me.lbl_Error)
        Me.Controls.Add(Me.tbo_Error)
        Me.Controls.Add(Me.lbl_Polynimial)
        Me.Controls.Add(Me.lbl_Degree)
        Me.Controls.Add(Me.btn_CreateTrendlineAndItsPolynomial)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_ILPolynomial"
        Me.Text = "frm_ULPolynome"
        CType(Me.nud_Degree, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chart_Polynomial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents nud_Degree As NumericUpDown
    Private WithEvents rtb_Polynimial As RichTextBox
    Private WithEvents lbl_Error As Label
    Private WithEvents tbo_Error As TextBox
    Private WithEvents lbl_Polynimial As Label
    Private WithEvents lbl_Degree As Label
    Private WithEvents btn_CreateTrendlineAndItsPolynomial As Button
    Friend WithEvents chart_Polynomial As DataVisualization.Charting.Chart
    Friend WithEvents btn_VerifyCoefficients As Button
    Friend WithEvents lbl_Split As Label
    Friend WithEvents tt_ToolTip As ToolTip
    Friend WithEvents lbl_EnterPolynomialManually As Label
End Class
