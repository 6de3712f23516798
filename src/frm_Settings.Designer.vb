<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_Settings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Settings))
        Me.chk_ActivateMoreConversionOptions = New System.Windows.Forms.CheckBox()
        Me.lbl_Volatile_Rect = New System.Windows.Forms.Label()
        Me.lbl_Volatile_Headline = New System.Windows.Forms.Label()
        Me.chk_VerboseWhileRunningSig2Dig = New System.Windows.Forms.CheckBox()
        Me.chk_LDeterminationInTheMiddle = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'chk_ActivateMoreConversionOptions
        '
        Me.chk_ActivateMoreConversionOptions.AutoSize = True
        Me.chk_ActivateMoreConversionOptions.Location = New System.Drawing.Point(9, 25)
        Me.chk_ActivateMoreConversionOptions.Name = "chk_ActivateMoreConversionOptions"
        Me.chk_ActivateMoreConversionOptions.Size = New System.Drawing.Size(183, 17)
        Me.chk_ActivateMoreConversionOptions.TabIndex = 525
        Me.chk_ActivateMoreConversionOptions.Text = "Activate more conversion options"
        Me.chk_ActivateMoreConversionOptions.UseVisualStyleBackColor = True
        '
        'lbl_Volatile_Rect
        '
        Me.lbl_Volatile_Rect.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_Volatile_Rect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_Volatile_Rect.Location = New System.Drawing.Point(3, 10)
        Me.lbl_Volatile_Rect.Name = "lbl_Volatile_Rect"
        Me.lbl_Volatile_Rect.Size = New System.Drawing.Size(260, 278)
        Me.lbl_Volatile_Rect.TabIndex = 531
        '
        'lbl_Volatile_Headline
        '
        Me.lbl_Volatile_Headline.AutoSize = True
        Me.lbl_Volatile_Headline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Volatile_Headline.Location = New System.Drawing.Point(6, 3)
        Me.lbl_Volatile_Headline.Name = "lbl_Volatile_Headline"
        Me.lbl_Volatile_Headline.Size = New System.Drawing.Size(120, 13)
        Me.lbl_Volatile_Headline.TabIndex = 532
        Me.lbl_Volatile_Headline.Text = "Settings are volatile"
        '
        'chk_VerboseWhileRunningSig2Dig
        '
        Me.chk_VerboseWhileRunningSig2Dig.AutoSize = True
        Me.chk_VerboseWhileRunningSig2Dig.Location = New System.Drawing.Point(9, 70)
        Me.chk_VerboseWhileRunningSig2Dig.Name = "chk_VerboseWhileRunningSig2Dig"
        Me.chk_VerboseWhileRunningSig2Dig.Size = New System.Drawing.Size(170, 17)
        Me.chk_VerboseWhileRunningSig2Dig.TabIndex = 533
        Me.chk_VerboseWhileRunningSig2Dig.Text = "Verbose while running Sig2Dig"
        Me.chk_VerboseWhileRunningSig2Dig.UseVisualStyleBackColor = True
        '
        'chk_LDeterminationInTheMiddle
        '
        Me.chk_LDeterminationInTheMiddle.AutoSize = True
        Me.chk_LDeterminationInTheMiddle.Location = New System.Drawing.Point(9, 48)
        Me.chk_LDeterminationInTheMiddle.Name = "chk_LDeterminationInTheMiddle"
        Me.chk_LDeterminationInTheMiddle.Size = New System.Drawing.Size(160, 17)
        Me.chk_LDeterminationInTheMiddle.TabIndex = 534
        Me.chk_LDeterminationInTheMiddle.Text = "L determination in the middle"
        Me.chk_LDeterminationInTheMiddle.UseVisualStyleBackColor = True
        '
        'frm_Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(270, 293)
        Me.Controls.Add(Me.chk_LDeterminationInTheMiddle)
        Me.Controls.Add(Me.chk_VerboseWhileRunningSig2Dig)
        Me.Controls.Add(Me.lbl_Volatile_Headline)
        Me.Controls.Add(Me.chk_ActivateMoreConversionOptions)
        Me.Controls.Add(Me.lbl_Volatile_Rect)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_Settings"
        Me.Text = "frm_Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chk_ActivateMoreConversionOptions As CheckBox
    Friend WithEvents lbl_Volatile_Rect As Label
    Friend WithEvents lbl_Volatile_Headline As Label
    Friend WithEvents chk_VerboseWhileRunningSig2Dig As CheckBox
    Friend WithEvents chk_LDeterminationInTheMiddle As CheckBox
End Class
