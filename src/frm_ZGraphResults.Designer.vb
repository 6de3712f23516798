<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_ZGraphResults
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_ZGraphResults))
        Me.zgc = New ZedGraph.ZedGraphControl()
        Me.chk_IsEnableVPan = New System.Windows.Forms.CheckBox()
        Me.chk_IsEnableHPan = New System.Windows.Forms.CheckBox()
        Me.chk_IsZoomOnMouseCenter = New System.Windows.Forms.CheckBox()
        Me.chk_IsEnableVZoom = New System.Windows.Forms.CheckBox()
        Me.chk_IsShowVScrollBar = New System.Windows.Forms.CheckBox()
        Me.chk_IsShowHScrollBar = New System.Windows.Forms.CheckBox()
        Me.chk_IsScrollY2 = New System.Windows.Forms.CheckBox()
        Me.chk_IsEnableHZoom = New System.Windows.Forms.CheckBox()
        Me.lbl_PropertiesHeadline = New System.Windows.Forms.Label()
        Me.lbl_PropertiesRect = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tc_dgv = New System.Windows.Forms.TabControl()
        Me.lbl_CompleteCycleTime = New System.Windows.Forms.Label()
        Me.lbl_CompleteCycleTime_s = New System.Windows.Forms.Label()
        Me.lbl_CompleteCycleTime_Desc = New System.Windows.Forms.Label()
        Me.chk_AlignYaxisZeroLines = New System.Windows.Forms.CheckBox()
        Me.btn_SegmentLeft = New System.Windows.Forms.Button()
        Me.btn_SegmentRight = New System.Windows.Forms.Button()
        Me.chk_HighlightSegementWithinGraph = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'zgc
        '
        Me.zgc.BackColor = System.Drawing.Color.Silver
        Me.zgc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.zgc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.zgc.Location = New System.Drawing.Point(2, 2)
        Me.zgc.Name = "zgc"
        Me.zgc.ScrollGrace = 0R
        Me.zgc.ScrollMaxX = 0R
        Me.zgc.ScrollMaxY = 0R
        Me.zgc.ScrollMaxY2 = 0R
        Me.zgc.ScrollMinX = 0R
        Me.zgc.ScrollMinY = 0R
        Me.zgc.ScrollMinY2 = 0R
        Me.zgc.Size = New System.Drawing.Size(891, 571)
        Me.zgc.TabIndex = 337
        Me.zgc.UseExtendedPrintDialog = True
        '
        'chk_IsEnableVPan
        '
        Me.chk_IsEnableVPan.AutoSize = True
        Me.chk_IsEnableVPan.Location = New System.Drawing.Point(278, 613)
        Me.chk_IsEnableVPan.Name = "chk_IsEnableVPan"
        Me.chk_IsEnableVPan.Size = New System.Drawing.Size(93, 17)
        Me.chk_IsEnableVPan.TabIndex = 691
        Me.chk_IsEnableVPan.Text = "IsEnableVPan"
        Me.chk_IsEnableVPan.UseVisualStyleBackColor = True
        '
        'chk_IsEnableHPan
        '
        Me.chk_IsEnableHPan.AutoSize = True
        Me.chk_IsEnableHPan.Location = New System.Drawing.Point(278, 590)
        Me.chk_IsEnableHPan.Name = "chk_IsEnableHPan"
        Me.chk_IsEnableHPan.Size = New System.Drawing.Size(94, 17)
        Me.chk_IsEnableHPan.TabIndex = 692
        Me.chk_IsEnableHPan.Text = "IsEnableHPan"
        Me.chk_IsEnableHPan.UseVisualStyleBackColor = True
        '
        'chk_IsZoomOnMouseCenter
        '
        Me.chk_IsZoomOnMouseCenter.AutoSize = True
        Me.chk_IsZoomOnMouseCenter.Location = New System.Drawing.Point(8, 636)
        Me.chk_IsZoomOnMouseCenter.Name = "chk_IsZoomOnMouseCenter"
        Me.chk_IsZoomOnMouseCenter.Size = New System.Drawing.Size(138, 17)
        Me.chk_IsZoomOnMouseCenter.TabIndex = 693
        Me.chk_IsZoomOnMouseCenter.Text = "IsZoomOnMouseCenter"
        Me.chk_IsZoomOnMouseCenter.UseVisualStyleBackColor = True
        '
        'chk_IsEnableVZoom
        '
        Me.chk_IsEnableVZoom.AutoSize = True
        Me.chk_IsEnableVZoom.Location = New System.Drawing.Point(8, 613)
        Me.chk_IsEnableVZoom.Name = "chk_IsEnableVZoom"
        Me.chk_IsEnableVZoom.Size = New System.Drawing.Size(101, 17)
        Me.chk_IsEnableVZoom.TabIndex = 694
        Me.chk_IsEnableVZoom.Text = "IsEnableVZoom"
        Me.chk_IsEnableVZoom.UseVisualStyleBackColor = True
        '
        'chk_IsShowVScrollBar
        '
        Me.chk_IsShowVScrollBar.AutoSize = True
        Me.chk_IsShowVScrollBar.Location = New System.Drawing.Point(147, 613)
        Me.chk_IsShowVScrollBar.Name = "chk_IsShowVScrollBar"
        Me.chk_IsShowVScrollBar.Size = New System.Drawing.Size(110, 17)
        Me.chk_IsShowVScrollBar.TabIndex = 695
        Me.chk_IsShowVScrollBar.Text = "IsShowVScrollBar"
        Me.chk_IsShowVScrollBar.UseVisualStyleBackColor = True
        '
        'chk_IsShowHScrollBar
        '
        Me.chk_IsShowHScrollBar.AutoSize = True
        Me.chk_IsShowHScrollBar.Location = New System.Drawing.Point(147, 590)
        Me.chk_IsShowHScrollBar.Name = "chk_IsShowHScrollBar"
        Me.chk_IsShowHScrollBar.Size = New System.Drawing.Size(111, 17)
        Me.chk_IsShowHScrollBar.TabIndex = 696
        Me.chk_IsShowHScrollBar.Text = "IsShowHScrollBar"
        Me.chk_IsShowHScrollBar.UseVisualStyleBackColor = True
        '
        'chk_IsScrollY2
        '
        Me.chk_IsScrollY2.AutoSize = True
        Me.chk_IsScrollY2.Location = New System.Drawing.Point(278, 636)
        Me.chk_IsScrollY2.Name = "chk_IsScrollY2"
        Me.chk_IsScrollY2.Size = New System.Drawing.Size(73, 17)
        Me.chk_IsScrollY2.TabIndex = 697
        Me.chk_IsScrollY2.Text = "IsScrollY2"
        Me.chk_IsScrollY2.UseVisualStyleBackColor = True
        '
        'chk_IsEnableHZoom
        '
        Me.chk_IsEnableHZoom.AutoSize = True
        Me.chk_IsEnableHZoom.Location = New System.Drawing.Point(8, 590)
        Me.chk_IsEnableHZoom.Name = "chk_IsEnableHZoom"
        Me.chk_IsEnableHZoom.Size = New System.Drawing.Size(102, 17)
        Me.chk_IsEnableHZoom.TabIndex = 698
        Me.chk_IsEnableHZoom.Text = "IsEnableHZoom"
        Me.chk_IsEnableHZoom.UseVisualStyleBackColor = True
        '
        'lbl_PropertiesHeadline
        '
        Me.lbl_PropertiesHeadline.AutoSize = True
        Me.lbl_PropertiesHeadline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PropertiesHeadline.Location = New System.Drawing.Point(5, 574)
        Me.lbl_PropertiesHeadline.Name = "lbl_PropertiesHeadline"
        Me.lbl_PropertiesHeadline.Size = New System.Drawing.Size(64, 13)
        Me.lbl_PropertiesHeadline.TabIndex = 690
        Me.lbl_PropertiesHeadline.Text = "Properties"
        '
        'lbl_PropertiesRect
        '
        Me.lbl_PropertiesRect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_PropertiesRect.Location = New System.Drawing.Point(2, 581)
        Me.lbl_PropertiesRect.Name = "lbl_PropertiesRect"
        Me.lbl_PropertiesRect.Size = New System.Drawing.Size(382, 78)
        Me.lbl_PropertiesRect.TabIndex = 689
        '
        'tc_dgv
        '
        Me.tc_dgv.Location = New System.Drawing.Point(897, 0)
        Me.tc_dgv.Name = "tc_dgv"
        Me.tc_dgv.SelectedIndex = 0
        Me.tc_dgv.Size = New System.Drawing.Size(283, 636)
        Me.tc_dgv.TabIndex = 699
        '
        'lbl_CompleteCycleTime
        '
        Me.lbl_CompleteCycleTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_CompleteCycleTime.Location = New System.Drawing.Point(506, 580)
        Me.lbl_CompleteCycleTime.Name = "lbl_CompleteCycleTime"
        Me.lbl_CompleteCycleTime.Size = New System.Drawing.Size(101, 16)
        Me.lbl_CompleteCycleTime.TabIndex = 702
        Me.lbl_CompleteCycleTime.Text = "tcycle"
        '
        'lbl_CompleteCycleTime_s
        '
        Me.lbl_CompleteCycleTime_s.AutoSize = True
        Me.lbl_CompleteCycleTime_s.Location = New System.Drawing.Point(609, 581)
        Me.lbl_CompleteCycleTime_s.Name = "lbl_CompleteCycleTime_s"
        Me.lbl_CompleteCycleTime_s.Size = New System.Drawing.Size(12, 13)
        Me.lbl_CompleteCycleTime_s.TabIndex = 700
        Me.lbl_CompleteCycleTime_s.Text = "s"
        '
        'lbl_CompleteCycleTime_Desc
        '
        Me.lbl_CompleteCycleTime_Desc.AutoSize = True
        Me.lbl_CompleteCycleTime_Desc.Location = New System.Drawing.Point(403, 581)
        Me.lbl_CompleteCycleTime_Desc.Name = "lbl_CompleteCycleTime_Desc"
        Me.lbl_CompleteCycleTime_Desc.Size = New System.Drawing.Size(101, 13)
        Me.lbl_CompleteCycleTime_Desc.TabIndex = 701
        Me.lbl_CompleteCycleTime_Desc.Text = "Complete cycle time"
        '
        'chk_AlignYaxisZeroLines
        '
        Me.chk_AlignYaxisZeroLines.AutoSize = True
        Me.chk_AlignYaxisZeroLines.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk_AlignYaxisZeroLines.Location = New System.Drawing.Point(764, 581)
        Me.chk_AlignYaxisZeroLines.Name = "chk_AlignYaxisZeroLines"
        Me.chk_AlignYaxisZeroLines.Size = New System.Drawing.Size(127, 17)
        Me.chk_AlignYaxisZeroLines.TabIndex = 703
        Me.chk_AlignYaxisZeroLines.Text = "Align Y axis zero lines"
        Me.chk_AlignYaxisZeroLines.UseVisualStyleBackColor = True
        '
        'btn_SegmentLeft
        '
        Me.btn_SegmentLeft.Location = New System.Drawing.Point(897, 636)
        Me.btn_SegmentLeft.Name = "btn_SegmentLeft"
        Me.btn_SegmentLeft.Size = New System.Drawing.Size(75, 23)
        Me.btn_SegmentLeft.TabIndex = 704
        Me.btn_SegmentLeft.Text = "<< Seg. left"
        Me.btn_SegmentLeft.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_SegmentLeft.UseVisualStyleBackColor = True
        '
        'btn_SegmentRight
        '
        Me.btn_SegmentRight.Location = New System.Drawing.Point(1105, 636)
        Me.btn_SegmentRight.Name = "btn_SegmentRight"
        Me.btn_SegmentRight.Size = New System.Drawing.Size(75, 23)
        Me.btn_SegmentRight.TabIndex = 704
        Me.btn_SegmentRight.Text = "Seg. right >>"
        Me.btn_SegmentRight.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_SegmentRight.UseVisualStyleBackColor = True
        '
        'chk_HighlightSegementWithinGraph
        '
        Me.chk_HighlightSegementWithinGraph.AutoSize = True
        Me.chk_HighlightSegementWithinGraph.Location = New System.Drawing.Point(975, 640)
        Me.chk_HighlightSegementWithinGraph.Name = "chk_HighlightSegementWithinGraph"
        Me.chk_HighlightSegementWithinGraph.Size = New System.Drawing.Size(131, 17)
        Me.chk_HighlightSegementWithinGraph.TabIndex = 705
        Me.chk_HighlightSegementWithinGraph.Text = "Highlight seg. in graph"
        Me.chk_HighlightSegementWithinGraph.UseVisualStyleBackColor = True
        '
        'frm_ZGraphResults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 661)
        Me.Controls.Add(Me.chk_HighlightSegementWithinGraph)
        Me.Controls.Add(Me.btn_SegmentRight)
        Me.Controls.Add(Me.btn_SegmentLeft)
        Me.Controls.Add(Me.chk_AlignYaxisZeroLines)
        Me.Controls.Add(Me.lbl_CompleteCycleTime)
        Me.Controls.Add(Me.lbl_CompleteCycleTime_s)
        Me.Controls.Add(Me.lbl_CompleteCycleTime_Desc)
        Me.Controls.Add(Me.tc_dgv)
        Me.Controls.Add(Me.chk_IsEnableVPan)
        Me.Controls.Add(Me.chk_IsEnableHPan)
        Me.Controls.Add(Me.chk_IsZoomOnMouseCenter)
        Me.Controls.Add(Me.chk_IsEnableVZoom)
        Me.Controls.Add(Me.chk_IsShowVScrollBar)
        Me.Controls.Add(Me.chk_IsShowHScrollBar)
        Me.Controls.Add(Me.chk_IsScrollY2)
        Me.Controls.Add(Me.chk_IsEnableHZoom)
        Me.Controls.Add(Me.lbl_PropertiesHeadline)
        Me.Controls.Add(Me.lbl_PropertiesRect)
        Me.Controls.Add(Me.zgc)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_ZGraphResults"
        Me.Text = "ZGraphResult"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents zgc As ZedGraph.ZedGraphControl
    Friend WithEvents chk_IsEnableVPan As CheckBox
    Friend WithEvents chk_IsEnableHPan As CheckBox
    Friend WithEvents chk_IsZoomOnMouseCenter As CheckBox
    Friend WithEvents chk_IsEnableVZoom As CheckBox
    Friend WithEvents chk_IsShowVScrollBar As CheckBox
    Friend WithEvents chk_IsShowHScrollBar As CheckBox
    Friend WithEvents chk_IsScrollY2 As CheckBox
    Friend WithEvents chk_IsEnableHZoom As CheckBox
    Friend WithEvents lbl_PropertiesHeadline As Label
    Friend WithEvents lbl_PropertiesRect As Label
    Friend WithEvents ToolTip As ToolTip
    Friend WithEvents tc_dgv As TabControl
    Friend WithEvents lbl_CompleteCycleTime As Label
    Friend WithEvents lbl_CompleteCycleTime_s As Label
    Friend WithEvents lbl_CompleteCycleTime_Desc As Label
    Friend WithEvents chk_AlignYaxisZeroLines As CheckBox
    Friend WithEvents btn_SegmentLeft As Button
    Friend WithEvents btn_SegmentRight As Button
    Friend WithEvents chk_HighlightSegementWithinGraph As CheckBox
End Class
