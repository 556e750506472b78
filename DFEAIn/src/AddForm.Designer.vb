<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddForm))
        Me.PointButton = New System.Windows.Forms.Button
        Me.ElementButton = New System.Windows.Forms.Button
        Me.GridButton = New System.Windows.Forms.Button
        Me.RestrainButton = New System.Windows.Forms.Button
        Me.SoilButton = New System.Windows.Forms.Button
        Me.GWButton = New System.Windows.Forms.Button
        Me.EaQButton = New System.Windows.Forms.Button
        Me.FSButton = New System.Windows.Forms.Button
        Me.SurchargeButton = New System.Windows.Forms.Button
        Me.NrSoilText = New System.Windows.Forms.TextBox
        Me.EditPoint = New System.Windows.Forms.Button
        Me.ForcesButton = New System.Windows.Forms.Button
        Me.BuildTriangleButton = New System.Windows.Forms.Button
        Me.OverlapButton = New System.Windows.Forms.Button
        Me.ButtonDividi = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'PointButton
        '
        Me.PointButton.Location = New System.Drawing.Point(12, 12)
        Me.PointButton.Name = "PointButton"
        Me.PointButton.Size = New System.Drawing.Size(98, 23)
        Me.PointButton.TabIndex = 0
        Me.PointButton.Text = "New Point"
        Me.PointButton.UseVisualStyleBackColor = True
        '
        'ElementButton
        '
        Me.ElementButton.Location = New System.Drawing.Point(12, 51)
        Me.ElementButton.Name = "ElementButton"
        Me.ElementButton.Size = New System.Drawing.Size(98, 23)
        Me.ElementButton.TabIndex = 1
        Me.ElementButton.Text = "New Element"
        Me.ElementButton.UseVisualStyleBackColor = True
        '
        'GridButton
        '
        Me.GridButton.Location = New System.Drawing.Point(210, 51)
        Me.GridButton.Name = "GridButton"
        Me.GridButton.Size = New System.Drawing.Size(98, 23)
        Me.GridButton.TabIndex = 2
        Me.GridButton.Text = "Add Mesh"
        Me.GridButton.UseVisualStyleBackColor = True
        '
        'RestrainButton
        '
        Me.RestrainButton.Location = New System.Drawing.Point(12, 92)
        Me.RestrainButton.Name = "RestrainButton"
        Me.RestrainButton.Size = New System.Drawing.Size(98, 23)
        Me.RestrainButton.TabIndex = 3
        Me.RestrainButton.Text = "Restraints"
        Me.RestrainButton.UseVisualStyleBackColor = True
        '
        'SoilButton
        '
        Me.SoilButton.Location = New System.Drawing.Point(210, 207)
        Me.SoilButton.Name = "SoilButton"
        Me.SoilButton.Size = New System.Drawing.Size(98, 23)
        Me.SoilButton.TabIndex = 4
        Me.SoilButton.Text = "Geotech"
        Me.SoilButton.UseVisualStyleBackColor = True
        '
        'GWButton
        '
        Me.GWButton.Location = New System.Drawing.Point(12, 169)
        Me.GWButton.Name = "GWButton"
        Me.GWButton.Size = New System.Drawing.Size(98, 23)
        Me.GWButton.TabIndex = 5
        Me.GWButton.Text = "Stress Type"
        Me.GWButton.UseVisualStyleBackColor = True
        '
        'EaQButton
        '
        Me.EaQButton.Location = New System.Drawing.Point(210, 131)
        Me.EaQButton.Name = "EaQButton"
        Me.EaQButton.Size = New System.Drawing.Size(98, 23)
        Me.EaQButton.TabIndex = 6
        Me.EaQButton.Text = "EaQuake"
        Me.EaQButton.UseVisualStyleBackColor = True
        '
        'FSButton
        '
        Me.FSButton.Location = New System.Drawing.Point(210, 169)
        Me.FSButton.Name = "FSButton"
        Me.FSButton.Size = New System.Drawing.Size(98, 23)
        Me.FSButton.TabIndex = 7
        Me.FSButton.Text = "Set FS"
        Me.FSButton.UseVisualStyleBackColor = True
        '
        'SurchargeButton
        '
        Me.SurchargeButton.Location = New System.Drawing.Point(210, 92)
        Me.SurchargeButton.Name = "SurchargeButton"
        Me.SurchargeButton.Size = New System.Drawing.Size(98, 23)
        Me.SurchargeButton.TabIndex = 8
        Me.SurchargeButton.Text = "Surcharge"
        Me.SurchargeButton.UseVisualStyleBackColor = True
        '
        'NrSoilText
        '
        Me.NrSoilText.Location = New System.Drawing.Point(323, 209)
        Me.NrSoilText.Name = "NrSoilText"
        Me.NrSoilText.Size = New System.Drawing.Size(74, 20)
        Me.NrSoilText.TabIndex = 9
        '
        'EditPoint
        '
        Me.EditPoint.Location = New System.Drawing.Point(210, 12)
        Me.EditPoint.Name = "EditPoint"
        Me.EditPoint.Size = New System.Drawing.Size(98, 23)
        Me.EditPoint.TabIndex = 10
        Me.EditPoint.Text = "Edit Point"
        Me.EditPoint.UseVisualStyleBackColor = True
        '
        'ForcesButton
        '
        Me.ForcesButton.Location = New System.Drawing.Point(12, 312)
        Me.ForcesButton.Name = "ForcesButton"
        Me.ForcesButton.Size = New System.Drawing.Size(98, 23)
        Me.ForcesButton.TabIndex = 11
        Me.ForcesButton.Text = "Forces"
        Me.ForcesButton.UseVisualStyleBackColor = True
        '
        'BuildTriangleButton
        '
        Me.BuildTriangleButton.Location = New System.Drawing.Point(12, 131)
        Me.BuildTriangleButton.Name = "BuildTriangleButton"
        Me.BuildTriangleButton.Size = New System.Drawing.Size(98, 23)
        Me.BuildTriangleButton.TabIndex = 12
        Me.BuildTriangleButton.Text = "Build Triangle(s)"
        Me.BuildTriangleButton.UseVisualStyleBackColor = True
        '
        'OverlapButton
        '
        Me.OverlapButton.Location = New System.Drawing.Point(13, 207)
        Me.OverlapButton.Name = "OverlapButton"
        Me.OverlapButton.Size = New System.Drawing.Size(97, 23)
        Me.OverlapButton.TabIndex = 13
        Me.OverlapButton.Text = "Overlap 2 Points"
        Me.OverlapButton.UseVisualStyleBackColor = True
        '
        'ButtonDividi
        '
        Me.ButtonDividi.Location = New System.Drawing.Point(13, 245)
        Me.ButtonDividi.Name = "ButtonDividi"
        Me.ButtonDividi.Size = New System.Drawing.Size(97, 23)
        Me.ButtonDividi.TabIndex = 14
        Me.ButtonDividi.Text = "More Rows/Cols"
        Me.ButtonDividi.UseVisualStyleBackColor = True
        '
        'AddForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(409, 280)
        Me.Controls.Add(Me.ButtonDividi)
        Me.Controls.Add(Me.OverlapButton)
        Me.Controls.Add(Me.BuildTriangleButton)
        Me.Controls.Add(Me.ForcesButton)
        Me.Controls.Add(Me.EditPoint)
        Me.Controls.Add(Me.NrSoilText)
        Me.Controls.Add(Me.SurchargeButton)
        Me.Controls.Add(Me.FSButton)
        Me.Controls.Add(Me.EaQButton)
        Me.Controls.Add(Me.GWButton)
        Me.Controls.Add(Me.SoilButton)
        Me.Controls.Add(Me.RestrainButton)
        Me.Controls.Add(Me.GridButton)
        Me.Controls.Add(Me.ElementButton)
        Me.Controls.Add(Me.PointButton)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(425, 318)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(425, 318)
        Me.Name = "AddForm"
        Me.Text = "Add FEA Component"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PointButton As System.Windows.Forms.Button
    Friend WithEvents ElementButton As System.Windows.Forms.Button
    Friend WithEvents GridButton As System.Windows.Forms.Button
    Friend WithEvents RestrainButton As System.Windows.Forms.Button
    Friend WithEvents SoilButton As System.Windows.Forms.Button
    Friend WithEvents GWButton As System.Windows.Forms.Button
    Friend WithEvents EaQButton As System.Windows.Forms.Button
    Friend WithEvents FSButton As System.Windows.Forms.Button
    Friend WithEvents SurchargeButton As System.Windows.Forms.Button
    Friend WithEvents NrSoilText As System.Windows.Forms.TextBox
    Friend WithEvents EditPoint As System.Windows.Forms.Button
    Friend WithEvents ForcesButton As System.Windows.Forms.Button
    Friend WithEvents BuildTriangleButton As System.Windows.Forms.Button
    Friend WithEvents OverlapButton As System.Windows.Forms.Button
    Friend WithEvents ButtonDividi As System.Windows.Forms.Button
End Class
