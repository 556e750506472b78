<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SicuroForm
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.YESButton = New System.Windows.Forms.Button
        Me.NOButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Confirm Operation?"
        '
        'YESButton
        '
        Me.YESButton.Location = New System.Drawing.Point(145, 31)
        Me.YESButton.Name = "YESButton"
        Me.YESButton.Size = New System.Drawing.Size(75, 23)
        Me.YESButton.TabIndex = 1
        Me.YESButton.Text = "YES"
        Me.YESButton.UseVisualStyleBackColor = True
        '
        'NOButton
        '
        Me.NOButton.Location = New System.Drawing.Point(226, 31)
        Me.NOButton.Name = "NOButton"
        Me.NOButton.Size = New System.Drawing.Size(75, 23)
        Me.NOButton.TabIndex = 2
        Me.NOButton.Text = "NO"
        Me.NOButton.UseVisualStyleBackColor = True
        '
        'SicuroForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(309, 66)
        Me.Controls.Add(Me.NOButton)
        Me.Controls.Add(Me.YESButton)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SicuroForm"
        Me.Text = "Chech For Operation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents YESButton As System.Windows.Forms.Button
    Friend WithEvents NOButton As System.Windows.Forms.Button
End Class
