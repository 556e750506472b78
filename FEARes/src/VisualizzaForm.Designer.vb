<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VisualizzaForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VisualizzaForm))
        Me.GrigliaCheck = New System.Windows.Forms.CheckBox
        Me.PuntiCheck = New System.Windows.Forms.CheckBox
        Me.SuoliCheck = New System.Windows.Forms.CheckBox
        Me.VincoliCheck = New System.Windows.Forms.CheckBox
        Me.Close = New System.Windows.Forms.Button
        Me.RisultatiCheck = New System.Windows.Forms.CheckBox
        Me.CarichiCheck = New System.Windows.Forms.CheckBox
        Me.ElementiCheck = New System.Windows.Forms.CheckBox
        Me.NodiChech = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ElNr1Text = New System.Windows.Forms.TextBox
        Me.ElNr2Text = New System.Windows.Forms.TextBox
        Me.NoNr1Text = New System.Windows.Forms.TextBox
        Me.NoNr2Text = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'GrigliaCheck
        '
        Me.GrigliaCheck.AutoSize = True
        Me.GrigliaCheck.Checked = True
        Me.GrigliaCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.GrigliaCheck.Location = New System.Drawing.Point(12, 12)
        Me.GrigliaCheck.Name = "GrigliaCheck"
        Me.GrigliaCheck.Size = New System.Drawing.Size(81, 17)
        Me.GrigliaCheck.TabIndex = 0
        Me.GrigliaCheck.Text = "Overall Grid"
        Me.GrigliaCheck.UseVisualStyleBackColor = True
        '
        'PuntiCheck
        '
        Me.PuntiCheck.AutoSize = True
        Me.PuntiCheck.Checked = True
        Me.PuntiCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.PuntiCheck.Location = New System.Drawing.Point(12, 35)
        Me.PuntiCheck.Name = "PuntiCheck"
        Me.PuntiCheck.Size = New System.Drawing.Size(57, 17)
        Me.PuntiCheck.TabIndex = 1
        Me.PuntiCheck.Text = "Nodes"
        Me.PuntiCheck.UseVisualStyleBackColor = True
        '
        'SuoliCheck
        '
        Me.SuoliCheck.AutoSize = True
        Me.SuoliCheck.Location = New System.Drawing.Point(12, 58)
        Me.SuoliCheck.Name = "SuoliCheck"
        Me.SuoliCheck.Size = New System.Drawing.Size(48, 17)
        Me.SuoliCheck.TabIndex = 2
        Me.SuoliCheck.Text = "Soils"
        Me.SuoliCheck.UseVisualStyleBackColor = True
        '
        'VincoliCheck
        '
        Me.VincoliCheck.AutoSize = True
        Me.VincoliCheck.Location = New System.Drawing.Point(12, 81)
        Me.VincoliCheck.Name = "VincoliCheck"
        Me.VincoliCheck.Size = New System.Drawing.Size(114, 17)
        Me.VincoliCheck.TabIndex = 3
        Me.VincoliCheck.Text = "Blocked Freedoms"
        Me.VincoliCheck.UseVisualStyleBackColor = True
        '
        'Close
        '
        Me.Close.Location = New System.Drawing.Point(12, 150)
        Me.Close.Name = "Close"
        Me.Close.Size = New System.Drawing.Size(190, 23)
        Me.Close.TabIndex = 4
        Me.Close.Text = "O K"
        Me.Close.UseVisualStyleBackColor = True
        '
        'RisultatiCheck
        '
        Me.RisultatiCheck.AutoSize = True
        Me.RisultatiCheck.Checked = True
        Me.RisultatiCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RisultatiCheck.Location = New System.Drawing.Point(12, 127)
        Me.RisultatiCheck.Name = "RisultatiCheck"
        Me.RisultatiCheck.Size = New System.Drawing.Size(108, 17)
        Me.RisultatiCheck.TabIndex = 5
        Me.RisultatiCheck.Text = "Main Results Box"
        Me.RisultatiCheck.UseVisualStyleBackColor = True
        '
        'CarichiCheck
        '
        Me.CarichiCheck.AutoSize = True
        Me.CarichiCheck.Checked = True
        Me.CarichiCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CarichiCheck.Location = New System.Drawing.Point(12, 104)
        Me.CarichiCheck.Name = "CarichiCheck"
        Me.CarichiCheck.Size = New System.Drawing.Size(80, 17)
        Me.CarichiCheck.TabIndex = 6
        Me.CarichiCheck.Text = "Surcharges"
        Me.CarichiCheck.UseVisualStyleBackColor = True
        '
        'ElementiCheck
        '
        Me.ElementiCheck.AutoSize = True
        Me.ElementiCheck.Location = New System.Drawing.Point(379, 31)
        Me.ElementiCheck.Name = "ElementiCheck"
        Me.ElementiCheck.Size = New System.Drawing.Size(109, 17)
        Me.ElementiCheck.TabIndex = 7
        Me.ElementiCheck.Text = "Element Numbers"
        Me.ElementiCheck.UseVisualStyleBackColor = True
        '
        'NodiChech
        '
        Me.NodiChech.AutoSize = True
        Me.NodiChech.Location = New System.Drawing.Point(379, 111)
        Me.NodiChech.Name = "NodiChech"
        Me.NodiChech.Size = New System.Drawing.Size(97, 17)
        Me.NodiChech.TabIndex = 8
        Me.NodiChech.Text = "Node Numbers"
        Me.NodiChech.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(376, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "From"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(376, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "To"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(376, 169)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "To"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(376, 146)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "From"
        '
        'ElNr1Text
        '
        Me.ElNr1Text.Location = New System.Drawing.Point(428, 51)
        Me.ElNr1Text.Name = "ElNr1Text"
        Me.ElNr1Text.Size = New System.Drawing.Size(89, 20)
        Me.ElNr1Text.TabIndex = 13
        '
        'ElNr2Text
        '
        Me.ElNr2Text.Location = New System.Drawing.Point(428, 78)
        Me.ElNr2Text.Name = "ElNr2Text"
        Me.ElNr2Text.Size = New System.Drawing.Size(89, 20)
        Me.ElNr2Text.TabIndex = 14
        '
        'NoNr1Text
        '
        Me.NoNr1Text.Location = New System.Drawing.Point(428, 143)
        Me.NoNr1Text.Name = "NoNr1Text"
        Me.NoNr1Text.Size = New System.Drawing.Size(89, 20)
        Me.NoNr1Text.TabIndex = 15
        '
        'NoNr2Text
        '
        Me.NoNr2Text.Location = New System.Drawing.Point(428, 166)
        Me.NoNr2Text.Name = "NoNr2Text"
        Me.NoNr2Text.Size = New System.Drawing.Size(89, 20)
        Me.NoNr2Text.TabIndex = 16
        '
        'VisualizzaForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(211, 178)
        Me.Controls.Add(Me.NoNr2Text)
        Me.Controls.Add(Me.NoNr1Text)
        Me.Controls.Add(Me.ElNr2Text)
        Me.Controls.Add(Me.ElNr1Text)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NodiChech)
        Me.Controls.Add(Me.ElementiCheck)
        Me.Controls.Add(Me.CarichiCheck)
        Me.Controls.Add(Me.RisultatiCheck)
        Me.Controls.Add(Me.Close)
        Me.Controls.Add(Me.VincoliCheck)
        Me.Controls.Add(Me.SuoliCheck)
        Me.Controls.Add(Me.PuntiCheck)
        Me.Controls.Add(Me.GrigliaCheck)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(227, 216)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(227, 216)
        Me.Name = "VisualizzaForm"
        Me.Text = "FEA Geotech - Visualization"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GrigliaCheck As System.Windows.Forms.CheckBox
    Friend WithEvents PuntiCheck As System.Windows.Forms.CheckBox
    Friend WithEvents SuoliCheck As System.Windows.Forms.CheckBox
    Friend WithEvents VincoliCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Close As System.Windows.Forms.Button
    Friend WithEvents RisultatiCheck As System.Windows.Forms.CheckBox
    Friend WithEvents CarichiCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ElementiCheck As System.Windows.Forms.CheckBox
    Friend WithEvents NodiChech As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ElNr1Text As System.Windows.Forms.TextBox
    Friend WithEvents ElNr2Text As System.Windows.Forms.TextBox
    Friend WithEvents NoNr1Text As System.Windows.Forms.TextBox
    Friend WithEvents NoNr2Text As System.Windows.Forms.TextBox
End Class
