<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEASlopeDir
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEASlopeDir))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ButtonINPT = New System.Windows.Forms.Button
        Me.ButtonRn = New System.Windows.Forms.Button
        Me.ButtonRslts = New System.Windows.Forms.Button
        Me.InputBox = New System.Windows.Forms.GroupBox
        Me.SlopeButton = New System.Windows.Forms.RadioButton
        Me.RunBox = New System.Windows.Forms.GroupBox
        Me.CONFIRMButton = New System.Windows.Forms.RadioButton
        Me.HIDEButton = New System.Windows.Forms.RadioButton
        Me.SEEButton = New System.Windows.Forms.RadioButton
        Me.ResultsBox = New System.Windows.Forms.GroupBox
        Me.GRAFButton = New System.Windows.Forms.RadioButton
        Me.SATURAZButton = New System.Windows.Forms.RadioButton
        Me.SPOSTButton = New System.Windows.Forms.RadioButton
        Me.TheEnd = New System.Windows.Forms.Button
        Me.InputBox.SuspendLayout()
        Me.RunBox.SuspendLayout()
        Me.ResultsBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(379, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "FEA SLOPE - A Finite Element Analysis of Slopes"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(12, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(143, 23)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Working Options:"
        '
        'ButtonINPT
        '
        Me.ButtonINPT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonINPT.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ButtonINPT.Location = New System.Drawing.Point(12, 104)
        Me.ButtonINPT.Name = "ButtonINPT"
        Me.ButtonINPT.Size = New System.Drawing.Size(176, 28)
        Me.ButtonINPT.TabIndex = 2
        Me.ButtonINPT.Text = "Input Data"
        Me.ButtonINPT.UseVisualStyleBackColor = True
        '
        'ButtonRn
        '
        Me.ButtonRn.Enabled = False
        Me.ButtonRn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonRn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ButtonRn.Location = New System.Drawing.Point(215, 104)
        Me.ButtonRn.Name = "ButtonRn"
        Me.ButtonRn.Size = New System.Drawing.Size(176, 28)
        Me.ButtonRn.TabIndex = 3
        Me.ButtonRn.Text = "Run F.E.A."
        Me.ButtonRn.UseVisualStyleBackColor = True
        '
        'ButtonRslts
        '
        Me.ButtonRslts.Enabled = False
        Me.ButtonRslts.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonRslts.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ButtonRslts.Location = New System.Drawing.Point(422, 104)
        Me.ButtonRslts.Name = "ButtonRslts"
        Me.ButtonRslts.Size = New System.Drawing.Size(176, 28)
        Me.ButtonRslts.TabIndex = 4
        Me.ButtonRslts.Text = "Results"
        Me.ButtonRslts.UseVisualStyleBackColor = True
        '
        'InputBox
        '
        Me.InputBox.Controls.Add(Me.SlopeButton)
        Me.InputBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.InputBox.Location = New System.Drawing.Point(12, 159)
        Me.InputBox.Name = "InputBox"
        Me.InputBox.Size = New System.Drawing.Size(176, 120)
        Me.InputBox.TabIndex = 5
        Me.InputBox.TabStop = False
        Me.InputBox.Text = "Input Options"
        '
        'SlopeButton
        '
        Me.SlopeButton.AutoSize = True
        Me.SlopeButton.Checked = True
        Me.SlopeButton.Location = New System.Drawing.Point(6, 25)
        Me.SlopeButton.Name = "SlopeButton"
        Me.SlopeButton.Size = New System.Drawing.Size(99, 17)
        Me.SlopeButton.TabIndex = 0
        Me.SlopeButton.TabStop = True
        Me.SlopeButton.Text = "Slope / Stability"
        Me.SlopeButton.UseVisualStyleBackColor = True
        '
        'RunBox
        '
        Me.RunBox.Controls.Add(Me.CONFIRMButton)
        Me.RunBox.Controls.Add(Me.HIDEButton)
        Me.RunBox.Controls.Add(Me.SEEButton)
        Me.RunBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.RunBox.Location = New System.Drawing.Point(215, 159)
        Me.RunBox.Name = "RunBox"
        Me.RunBox.Size = New System.Drawing.Size(176, 120)
        Me.RunBox.TabIndex = 6
        Me.RunBox.TabStop = False
        Me.RunBox.Text = "Computation Options"
        '
        'CONFIRMButton
        '
        Me.CONFIRMButton.AutoSize = True
        Me.CONFIRMButton.Location = New System.Drawing.Point(6, 59)
        Me.CONFIRMButton.Name = "CONFIRMButton"
        Me.CONFIRMButton.Size = New System.Drawing.Size(127, 17)
        Me.CONFIRMButton.TabIndex = 2
        Me.CONFIRMButton.Text = "Confirm Before Leave"
        Me.CONFIRMButton.UseVisualStyleBackColor = True
        '
        'HIDEButton
        '
        Me.HIDEButton.AutoSize = True
        Me.HIDEButton.Location = New System.Drawing.Point(6, 94)
        Me.HIDEButton.Name = "HIDEButton"
        Me.HIDEButton.Size = New System.Drawing.Size(71, 17)
        Me.HIDEButton.TabIndex = 1
        Me.HIDEButton.Text = "Hide Calc"
        Me.HIDEButton.UseVisualStyleBackColor = True
        '
        'SEEButton
        '
        Me.SEEButton.AutoSize = True
        Me.SEEButton.Checked = True
        Me.SEEButton.Location = New System.Drawing.Point(6, 25)
        Me.SEEButton.Name = "SEEButton"
        Me.SEEButton.Size = New System.Drawing.Size(112, 17)
        Me.SEEButton.TabIndex = 0
        Me.SEEButton.TabStop = True
        Me.SEEButton.Text = "See Calc Progress"
        Me.SEEButton.UseVisualStyleBackColor = True
        '
        'ResultsBox
        '
        Me.ResultsBox.Controls.Add(Me.GRAFButton)
        Me.ResultsBox.Controls.Add(Me.SATURAZButton)
        Me.ResultsBox.Controls.Add(Me.SPOSTButton)
        Me.ResultsBox.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ResultsBox.Location = New System.Drawing.Point(422, 159)
        Me.ResultsBox.Name = "ResultsBox"
        Me.ResultsBox.Size = New System.Drawing.Size(176, 120)
        Me.ResultsBox.TabIndex = 7
        Me.ResultsBox.TabStop = False
        Me.ResultsBox.Text = "Output Options"
        '
        'GRAFButton
        '
        Me.GRAFButton.AutoSize = True
        Me.GRAFButton.Location = New System.Drawing.Point(6, 94)
        Me.GRAFButton.Name = "GRAFButton"
        Me.GRAFButton.Size = New System.Drawing.Size(113, 17)
        Me.GRAFButton.TabIndex = 2
        Me.GRAFButton.Text = "FS vs. Settlements"
        Me.GRAFButton.UseVisualStyleBackColor = True
        '
        'SATURAZButton
        '
        Me.SATURAZButton.AutoSize = True
        Me.SATURAZButton.Location = New System.Drawing.Point(6, 59)
        Me.SATURAZButton.Name = "SATURAZButton"
        Me.SATURAZButton.Size = New System.Drawing.Size(105, 17)
        Me.SATURAZButton.TabIndex = 1
        Me.SATURAZButton.Text = "Stress Saturation"
        Me.SATURAZButton.UseVisualStyleBackColor = True
        '
        'SPOSTButton
        '
        Me.SPOSTButton.AutoSize = True
        Me.SPOSTButton.Checked = True
        Me.SPOSTButton.Location = New System.Drawing.Point(6, 25)
        Me.SPOSTButton.Name = "SPOSTButton"
        Me.SPOSTButton.Size = New System.Drawing.Size(94, 17)
        Me.SPOSTButton.TabIndex = 0
        Me.SPOSTButton.TabStop = True
        Me.SPOSTButton.Text = "Displacements"
        Me.SPOSTButton.UseVisualStyleBackColor = True
        '
        'TheEnd
        '
        Me.TheEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TheEnd.ForeColor = System.Drawing.Color.Navy
        Me.TheEnd.Location = New System.Drawing.Point(12, 373)
        Me.TheEnd.Name = "TheEnd"
        Me.TheEnd.Size = New System.Drawing.Size(176, 28)
        Me.TheEnd.TabIndex = 8
        Me.TheEnd.Text = "End"
        Me.TheEnd.UseVisualStyleBackColor = True
        '
        'FEASlopeDir
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(610, 413)
        Me.Controls.Add(Me.TheEnd)
        Me.Controls.Add(Me.ResultsBox)
        Me.Controls.Add(Me.RunBox)
        Me.Controls.Add(Me.InputBox)
        Me.Controls.Add(Me.ButtonRslts)
        Me.Controls.Add(Me.ButtonRn)
        Me.Controls.Add(Me.ButtonINPT)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FEASlopeDir"
        Me.Text = "FEA Slope - DEMO - Sample Engineering - Springfield "
        Me.InputBox.ResumeLayout(False)
        Me.InputBox.PerformLayout()
        Me.RunBox.ResumeLayout(False)
        Me.RunBox.PerformLayout()
        Me.ResultsBox.ResumeLayout(False)
        Me.ResultsBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonINPT As System.Windows.Forms.Button
    Friend WithEvents ButtonRn As System.Windows.Forms.Button
    Friend WithEvents ButtonRslts As System.Windows.Forms.Button
    Friend WithEvents InputBox As System.Windows.Forms.GroupBox
    Friend WithEvents RunBox As System.Windows.Forms.GroupBox
    Friend WithEvents ResultsBox As System.Windows.Forms.GroupBox
    Friend WithEvents SlopeButton As System.Windows.Forms.RadioButton
    Friend WithEvents CONFIRMButton As System.Windows.Forms.RadioButton
    Friend WithEvents HIDEButton As System.Windows.Forms.RadioButton
    Friend WithEvents SEEButton As System.Windows.Forms.RadioButton
    Friend WithEvents GRAFButton As System.Windows.Forms.RadioButton
    Friend WithEvents SATURAZButton As System.Windows.Forms.RadioButton
    Friend WithEvents SPOSTButton As System.Windows.Forms.RadioButton
    Friend WithEvents TheEnd As System.Windows.Forms.Button

End Class
