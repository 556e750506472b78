<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTolleranze
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TolTextBox = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.AccettaButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TolTextBox
        '
        Me.TolTextBox.Location = New System.Drawing.Point(278, 22)
        Me.TolTextBox.Name = "TolTextBox"
        Me.TolTextBox.Size = New System.Drawing.Size(100, 20)
        Me.TolTextBox.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(260, 35)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Value of TOL, tolerance factor for convergence assessment ="
        '
        'AccettaButton
        '
        Me.AccettaButton.Location = New System.Drawing.Point(278, 57)
        Me.AccettaButton.Name = "AccettaButton"
        Me.AccettaButton.Size = New System.Drawing.Size(100, 23)
        Me.AccettaButton.TabIndex = 2
        Me.AccettaButton.Text = "OK"
        Me.AccettaButton.UseVisualStyleBackColor = True
        '
        'FormTolleranze
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(386, 86)
        Me.Controls.Add(Me.AccettaButton)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TolTextBox)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormTolleranze"
        Me.Text = "Tolerance in FEM analysis"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TolTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AccettaButton As System.Windows.Forms.Button
End Class
