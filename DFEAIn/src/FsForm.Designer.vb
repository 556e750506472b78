<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FsForm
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
        Me.FsTextBox = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ItsTextBox = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.AccettaButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'FsTextBox
        '
        Me.FsTextBox.Location = New System.Drawing.Point(278, 12)
        Me.FsTextBox.Multiline = True
        Me.FsTextBox.Name = "FsTextBox"
        Me.FsTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FsTextBox.Size = New System.Drawing.Size(100, 160)
        Me.FsTextBox.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(260, 35)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Factors of safety (strength reduction), one per line ="
        '
        'ItsTextBox
        '
        Me.ItsTextBox.Location = New System.Drawing.Point(278, 182)
        Me.ItsTextBox.Name = "ItsTextBox"
        Me.ItsTextBox.Size = New System.Drawing.Size(100, 20)
        Me.ItsTextBox.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 182)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(260, 35)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Limit number of iterations for convergence ="
        '
        'AccettaButton
        '
        Me.AccettaButton.Location = New System.Drawing.Point(278, 217)
        Me.AccettaButton.Name = "AccettaButton"
        Me.AccettaButton.Size = New System.Drawing.Size(100, 23)
        Me.AccettaButton.TabIndex = 4
        Me.AccettaButton.Text = "OK"
        Me.AccettaButton.UseVisualStyleBackColor = True
        '
        'FsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(386, 248)
        Me.Controls.Add(Me.AccettaButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ItsTextBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.FsTextBox)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FsForm"
        Me.Text = "Set FS"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ItsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents AccettaButton As System.Windows.Forms.Button
End Class
