<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GeoFalda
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GeoFalda))
        Me.NoGWT = New System.Windows.Forms.RadioButton
        Me.SiGWT = New System.Windows.Forms.RadioButton
        Me.LabelNrSoils = New System.Windows.Forms.Label
        Me.NrSuoliText = New System.Windows.Forms.TextBox
        Me.SoilDefButton = New System.Windows.Forms.Button
        Me.ButtonAccetta = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LabelResistenze = New System.Windows.Forms.Label
        Me.LabelForze = New System.Windows.Forms.Label
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'NoGWT
        '
        Me.NoGWT.AutoSize = True
        Me.NoGWT.Checked = True
        Me.NoGWT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NoGWT.Location = New System.Drawing.Point(129, 38)
        Me.NoGWT.Margin = New System.Windows.Forms.Padding(4)
        Me.NoGWT.Name = "NoGWT"
        Me.NoGWT.Size = New System.Drawing.Size(169, 20)
        Me.NoGWT.TabIndex = 1
        Me.NoGWT.TabStop = True
        Me.NoGWT.Text = "No Ground Water Table"
        Me.NoGWT.UseVisualStyleBackColor = True
        '
        'SiGWT
        '
        Me.SiGWT.AutoSize = True
        Me.SiGWT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SiGWT.Location = New System.Drawing.Point(129, 84)
        Me.SiGWT.Margin = New System.Windows.Forms.Padding(4)
        Me.SiGWT.Name = "SiGWT"
        Me.SiGWT.Size = New System.Drawing.Size(125, 20)
        Me.SiGWT.TabIndex = 2
        Me.SiGWT.Text = "G.W.T. Detected"
        Me.SiGWT.UseVisualStyleBackColor = True
        '
        'LabelNrSoils
        '
        Me.LabelNrSoils.AutoSize = True
        Me.LabelNrSoils.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelNrSoils.Location = New System.Drawing.Point(366, 37)
        Me.LabelNrSoils.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelNrSoils.Name = "LabelNrSoils"
        Me.LabelNrSoils.Size = New System.Drawing.Size(75, 16)
        Me.LabelNrSoils.TabIndex = 3
        Me.LabelNrSoils.Text = "Nr. of Soils:"
        '
        'NrSuoliText
        '
        Me.NrSuoliText.Location = New System.Drawing.Point(448, 31)
        Me.NrSuoliText.Name = "NrSuoliText"
        Me.NrSuoliText.Size = New System.Drawing.Size(61, 22)
        Me.NrSuoliText.TabIndex = 4
        Me.NrSuoliText.Text = "1"
        '
        'SoilDefButton
        '
        Me.SoilDefButton.Location = New System.Drawing.Point(369, 81)
        Me.SoilDefButton.Name = "SoilDefButton"
        Me.SoilDefButton.Size = New System.Drawing.Size(140, 23)
        Me.SoilDefButton.TabIndex = 5
        Me.SoilDefButton.Text = "Soil Definition"
        Me.SoilDefButton.UseVisualStyleBackColor = True
        '
        'ButtonAccetta
        '
        Me.ButtonAccetta.Location = New System.Drawing.Point(578, 30)
        Me.ButtonAccetta.Name = "ButtonAccetta"
        Me.ButtonAccetta.Size = New System.Drawing.Size(140, 23)
        Me.ButtonAccetta.TabIndex = 6
        Me.ButtonAccetta.Text = "O. K."
        Me.ButtonAccetta.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(578, 81)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(140, 23)
        Me.ButtonClose.TabIndex = 7
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = Global.DFEAIn.My.Resources.Resources.FaldaModel1
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.LabelResistenze)
        Me.Panel1.Controls.Add(Me.LabelForze)
        Me.Panel1.Controls.Add(Me.RadioButton4)
        Me.Panel1.Controls.Add(Me.RadioButton3)
        Me.Panel1.Controls.Add(Me.RadioButton2)
        Me.Panel1.Controls.Add(Me.RadioButton1)
        Me.Panel1.Location = New System.Drawing.Point(44, 186)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(674, 498)
        Me.Panel1.TabIndex = 0
        '
        'LabelResistenze
        '
        Me.LabelResistenze.AutoSize = True
        Me.LabelResistenze.BackColor = System.Drawing.Color.White
        Me.LabelResistenze.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelResistenze.Location = New System.Drawing.Point(81, 400)
        Me.LabelResistenze.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelResistenze.Name = "LabelResistenze"
        Me.LabelResistenze.Size = New System.Drawing.Size(181, 16)
        Me.LabelResistenze.TabIndex = 5
        Me.LabelResistenze.Text = "Resistances: Effective Stress"
        '
        'LabelForze
        '
        Me.LabelForze.AutoSize = True
        Me.LabelForze.BackColor = System.Drawing.Color.White
        Me.LabelForze.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelForze.Location = New System.Drawing.Point(81, 370)
        Me.LabelForze.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelForze.Name = "LabelForze"
        Me.LabelForze.Size = New System.Drawing.Size(128, 16)
        Me.LabelForze.TabIndex = 4
        Me.LabelForze.Text = "Forces: Total Stress"
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.BackColor = System.Drawing.Color.White
        Me.RadioButton4.Location = New System.Drawing.Point(373, 328)
        Me.RadioButton4.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(136, 20)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "Submerged Slope"
        Me.RadioButton4.UseVisualStyleBackColor = False
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.BackColor = System.Drawing.Color.White
        Me.RadioButton3.Location = New System.Drawing.Point(84, 213)
        Me.RadioButton3.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(111, 20)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "Submergence"
        Me.RadioButton3.UseVisualStyleBackColor = False
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.BackColor = System.Drawing.Color.White
        Me.RadioButton2.Location = New System.Drawing.Point(373, 126)
        Me.RadioButton2.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(130, 20)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Submerged GWL"
        Me.RadioButton2.UseVisualStyleBackColor = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.BackColor = System.Drawing.Color.White
        Me.RadioButton1.Location = New System.Drawing.Point(84, 29)
        Me.RadioButton1.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(191, 20)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "Perched Water / Moist Soils"
        Me.RadioButton1.UseVisualStyleBackColor = False
        '
        'GeoFalda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(761, 704)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonAccetta)
        Me.Controls.Add(Me.SoilDefButton)
        Me.Controls.Add(Me.NrSuoliText)
        Me.Controls.Add(Me.LabelNrSoils)
        Me.Controls.Add(Me.SiGWT)
        Me.Controls.Add(Me.NoGWT)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GeoFalda"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.[Show]
        Me.Text = "Input Geotechnical Environment"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents NoGWT As System.Windows.Forms.RadioButton
    Friend WithEvents SiGWT As System.Windows.Forms.RadioButton
    Friend WithEvents LabelResistenze As System.Windows.Forms.Label
    Friend WithEvents LabelForze As System.Windows.Forms.Label
    Friend WithEvents LabelNrSoils As System.Windows.Forms.Label
    Friend WithEvents NrSuoliText As System.Windows.Forms.TextBox
    Friend WithEvents SoilDefButton As System.Windows.Forms.Button
    Friend WithEvents ButtonAccetta As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
End Class
