<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScalaSpostamenti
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScalaSpostamenti))
        Me.Accetta = New System.Windows.Forms.Button()
        Me.Chiudi = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ScalaText = New System.Windows.Forms.TextBox()
        Me.ResetButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Accetta
        '
        Me.Accetta.Location = New System.Drawing.Point(12, 62)
        Me.Accetta.Name = "Accetta"
        Me.Accetta.Size = New System.Drawing.Size(134, 23)
        Me.Accetta.TabIndex = 0
        Me.Accetta.Text = "Change Scale"
        Me.Accetta.UseVisualStyleBackColor = True
        '
        'Chiudi
        '
        Me.Chiudi.Location = New System.Drawing.Point(324, 62)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.Size = New System.Drawing.Size(134, 23)
        Me.Chiudi.TabIndex = 1
        Me.Chiudi.Text = "Close"
        Me.Chiudi.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(158, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(145, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Scaling Factor in Settlement :"
        '
        'ScalaText
        '
        Me.ScalaText.Location = New System.Drawing.Point(324, 22)
        Me.ScalaText.Name = "ScalaText"
        Me.ScalaText.Size = New System.Drawing.Size(134, 20)
        Me.ScalaText.TabIndex = 3
        '
        'ResetButton
        '
        Me.ResetButton.Location = New System.Drawing.Point(169, 62)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(134, 23)
        Me.ResetButton.TabIndex = 4
        Me.ResetButton.Text = "Reset"
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'ScalaSpostamenti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 97)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.ScalaText)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Chiudi)
        Me.Controls.Add(Me.Accetta)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ScalaSpostamenti"
        Me.Text = "FEAGeotech - Scale of Displacements"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Accetta As System.Windows.Forms.Button
    Friend WithEvents Chiudi As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ScalaText As System.Windows.Forms.TextBox
    Friend WithEvents ResetButton As System.Windows.Forms.Button
End Class
