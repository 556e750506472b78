Imports System.Math
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Elem2Triangoli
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
    Me.RadioTriangolo1 = New System.Windows.Forms.RadioButton
    Me.RadioTriangolo2 = New System.Windows.Forms.RadioButton
    Me.Button1 = New System.Windows.Forms.Button
    Me.Button2 = New System.Windows.Forms.Button
    Me.RadioTriangolo3 = New System.Windows.Forms.RadioButton
    Me.LabelTriangolo1 = New System.Windows.Forms.Label
    Me.PanelTriaB = New System.Windows.Forms.Panel
    Me.PanelTriaC = New System.Windows.Forms.Panel
    Me.Panel1 = New System.Windows.Forms.Panel
    Me.Button3 = New System.Windows.Forms.Button
    Me.PanelTriaB.SuspendLayout()
    Me.PanelTriaC.SuspendLayout()
    Me.Panel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'RadioTriangolo1
    '
    Me.RadioTriangolo1.AutoSize = True
    Me.RadioTriangolo1.BackColor = System.Drawing.Color.White
    Me.RadioTriangolo1.Location = New System.Drawing.Point(214, 186)
    Me.RadioTriangolo1.Name = "RadioTriangolo1"
    Me.RadioTriangolo1.Size = New System.Drawing.Size(73, 17)
    Me.RadioTriangolo1.TabIndex = 0
    Me.RadioTriangolo1.Text = "CASE ""A"""
    Me.RadioTriangolo1.UseVisualStyleBackColor = False
    '
    'RadioTriangolo2
    '
    Me.RadioTriangolo2.AutoSize = True
    Me.RadioTriangolo2.BackColor = System.Drawing.Color.White
    Me.RadioTriangolo2.Location = New System.Drawing.Point(17, 6)
    Me.RadioTriangolo2.Name = "RadioTriangolo2"
    Me.RadioTriangolo2.Size = New System.Drawing.Size(73, 17)
    Me.RadioTriangolo2.TabIndex = 1
    Me.RadioTriangolo2.Text = "CASE ""B"""
    Me.RadioTriangolo2.UseVisualStyleBackColor = False
    '
    'Button1
    '
    Me.Button1.Location = New System.Drawing.Point(10, 554)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(167, 23)
    Me.Button1.TabIndex = 2
    Me.Button1.Text = "Change and Save"
    Me.Button1.UseVisualStyleBackColor = True
    '
    'Button2
    '
    Me.Button2.Location = New System.Drawing.Point(183, 554)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(133, 23)
    Me.Button2.TabIndex = 3
    Me.Button2.Text = "Only Close"
    Me.Button2.UseVisualStyleBackColor = True
    '
    'RadioTriangolo3
    '
    Me.RadioTriangolo3.AutoSize = True
    Me.RadioTriangolo3.BackColor = System.Drawing.Color.White
    Me.RadioTriangolo3.Location = New System.Drawing.Point(19, 12)
    Me.RadioTriangolo3.Name = "RadioTriangolo3"
    Me.RadioTriangolo3.Size = New System.Drawing.Size(73, 17)
    Me.RadioTriangolo3.TabIndex = 4
    Me.RadioTriangolo3.TabStop = True
    Me.RadioTriangolo3.Text = "CASE ""C"""
    Me.RadioTriangolo3.UseVisualStyleBackColor = False
    '
    'LabelTriangolo1
    '
    Me.LabelTriangolo1.Location = New System.Drawing.Point(187, 0)
    Me.LabelTriangolo1.Name = "LabelTriangolo1"
    Me.LabelTriangolo1.Size = New System.Drawing.Size(100, 52)
    Me.LabelTriangolo1.TabIndex = 5
    Me.LabelTriangolo1.Text = "Please select in order Points A, B and C"
    Me.LabelTriangolo1.TextAlign = System.Drawing.ContentAlignment.TopRight
    Me.LabelTriangolo1.Visible = False
    '
    'PanelTriaB
    '
    Me.PanelTriaB.BackColor = System.Drawing.Color.Transparent
    Me.PanelTriaB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.PanelTriaB.Controls.Add(Me.RadioTriangolo2)
    Me.PanelTriaB.Location = New System.Drawing.Point(12, 235)
    Me.PanelTriaB.Name = "PanelTriaB"
    Me.PanelTriaB.Size = New System.Drawing.Size(133, 282)
    Me.PanelTriaB.TabIndex = 6
    '
    'PanelTriaC
    '
    Me.PanelTriaC.BackColor = System.Drawing.Color.Transparent
    Me.PanelTriaC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.PanelTriaC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.PanelTriaC.Controls.Add(Me.RadioTriangolo3)
    Me.PanelTriaC.Location = New System.Drawing.Point(183, 235)
    Me.PanelTriaC.Name = "PanelTriaC"
    Me.PanelTriaC.Size = New System.Drawing.Size(133, 282)
    Me.PanelTriaC.TabIndex = 7
    '
    'Panel1
    '
    Me.Panel1.BackColor = System.Drawing.Color.Transparent
    Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Panel1.Controls.Add(Me.LabelTriangolo1)
    Me.Panel1.Controls.Add(Me.RadioTriangolo1)
    Me.Panel1.Location = New System.Drawing.Point(12, 12)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(304, 217)
    Me.Panel1.TabIndex = 8
    '
    'Button3
    '
    Me.Button3.Location = New System.Drawing.Point(10, 525)
    Me.Button3.Name = "Button3"
    Me.Button3.Size = New System.Drawing.Size(167, 23)
    Me.Button3.TabIndex = 9
    Me.Button3.Text = "Select Element or Points"
    Me.Button3.UseVisualStyleBackColor = True
    '
    'Elem2Triangoli
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackgroundImage = My.Resources.Resources.ElementiTriangolari
    Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.ClientSize = New System.Drawing.Size(328, 584)
    Me.Controls.Add(Me.Button3)
    Me.Controls.Add(Me.Panel1)
    Me.Controls.Add(Me.Button2)
    Me.Controls.Add(Me.Button1)
    Me.Controls.Add(Me.PanelTriaC)
    Me.Controls.Add(Me.PanelTriaB)
    Me.DoubleBuffered = True
    Me.MaximizeBox = False
    Me.Name = "Elem2Triangoli"
    Me.Text = "Element Adjusting / Breaking"
    Me.PanelTriaB.ResumeLayout(False)
    Me.PanelTriaB.PerformLayout()
    Me.PanelTriaC.ResumeLayout(False)
    Me.PanelTriaC.PerformLayout()
    Me.Panel1.ResumeLayout(False)
    Me.Panel1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents RadioTriangolo1 As System.Windows.Forms.RadioButton
  Friend WithEvents RadioTriangolo2 As System.Windows.Forms.RadioButton
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents Button2 As System.Windows.Forms.Button
  Friend WithEvents RadioTriangolo3 As System.Windows.Forms.RadioButton
  Friend WithEvents LabelTriangolo1 As System.Windows.Forms.Label
  Friend WithEvents PanelTriaB As System.Windows.Forms.Panel
  Friend WithEvents PanelTriaC As System.Windows.Forms.Panel
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
