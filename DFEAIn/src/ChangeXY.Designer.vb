<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangeXY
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ChangeXY))
        Me.LabelPoint = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.XText = New System.Windows.Forms.TextBox
        Me.YText = New System.Windows.Forms.TextBox
        Me.Change = New System.Windows.Forms.Button
        Me.Close = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LabelPoint
        '
        Me.LabelPoint.AutoSize = True
        Me.LabelPoint.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelPoint.Location = New System.Drawing.Point(28, 27)
        Me.LabelPoint.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelPoint.Name = "LabelPoint"
        Me.LabelPoint.Size = New System.Drawing.Size(78, 20)
        Me.LabelPoint.TabIndex = 0
        Me.LabelPoint.Text = "Point Nr."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(29, 85)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "X ="
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(29, 142)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Y ="
        '
        'XText
        '
        Me.XText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XText.Location = New System.Drawing.Point(73, 83)
        Me.XText.Margin = New System.Windows.Forms.Padding(4)
        Me.XText.Name = "XText"
        Me.XText.Size = New System.Drawing.Size(132, 22)
        Me.XText.TabIndex = 3
        '
        'YText
        '
        Me.YText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YText.Location = New System.Drawing.Point(73, 142)
        Me.YText.Margin = New System.Windows.Forms.Padding(4)
        Me.YText.Name = "YText"
        Me.YText.Size = New System.Drawing.Size(132, 22)
        Me.YText.TabIndex = 4
        '
        'Change
        '
        Me.Change.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Change.Location = New System.Drawing.Point(233, 77)
        Me.Change.Margin = New System.Windows.Forms.Padding(4)
        Me.Change.Name = "Change"
        Me.Change.Size = New System.Drawing.Size(133, 28)
        Me.Change.TabIndex = 5
        Me.Change.Text = "Change"
        Me.Change.UseVisualStyleBackColor = True
        '
        'Close
        '
        Me.Close.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Close.Location = New System.Drawing.Point(233, 134)
        Me.Close.Margin = New System.Windows.Forms.Padding(4)
        Me.Close.Name = "Close"
        Me.Close.Size = New System.Drawing.Size(133, 28)
        Me.Close.TabIndex = 6
        Me.Close.Text = "Close"
        Me.Close.UseVisualStyleBackColor = True
        '
        'ChangeXY
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(375, 177)
        Me.Controls.Add(Me.Close)
        Me.Controls.Add(Me.Change)
        Me.Controls.Add(Me.YText)
        Me.Controls.Add(Me.XText)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LabelPoint)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ChangeXY"
        Me.Text = "Change Co-ordinates XY"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelPoint As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents XText As System.Windows.Forms.TextBox
    Friend WithEvents YText As System.Windows.Forms.TextBox
    Friend WithEvents Change As System.Windows.Forms.Button
    Friend WithEvents Close As System.Windows.Forms.Button
End Class
