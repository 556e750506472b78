<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ForzeForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ForzeForm))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextFh = New System.Windows.Forms.TextBox
        Me.TextFv = New System.Windows.Forms.TextBox
        Me.ButtonAccetta = New System.Windows.Forms.Button
        Me.ButtonChiudi = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(48, 317)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "FH (KN) ="
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(49, 352)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "FV (KN) ="
        '
        'TextFh
        '
        Me.TextFh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextFh.Location = New System.Drawing.Point(121, 311)
        Me.TextFh.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextFh.Name = "TextFh"
        Me.TextFh.Size = New System.Drawing.Size(104, 22)
        Me.TextFh.TabIndex = 2
        '
        'TextFv
        '
        Me.TextFv.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextFv.Location = New System.Drawing.Point(121, 346)
        Me.TextFv.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TextFv.Name = "TextFv"
        Me.TextFv.Size = New System.Drawing.Size(104, 22)
        Me.TextFv.TabIndex = 3
        '
        'ButtonAccetta
        '
        Me.ButtonAccetta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAccetta.ForeColor = System.Drawing.Color.Black
        Me.ButtonAccetta.Location = New System.Drawing.Point(284, 311)
        Me.ButtonAccetta.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ButtonAccetta.Name = "ButtonAccetta"
        Me.ButtonAccetta.Size = New System.Drawing.Size(137, 28)
        Me.ButtonAccetta.TabIndex = 4
        Me.ButtonAccetta.Text = "Accept"
        Me.ButtonAccetta.UseVisualStyleBackColor = True
        '
        'ButtonChiudi
        '
        Me.ButtonChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonChiudi.ForeColor = System.Drawing.Color.Black
        Me.ButtonChiudi.Location = New System.Drawing.Point(284, 347)
        Me.ButtonChiudi.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ButtonChiudi.Name = "ButtonChiudi"
        Me.ButtonChiudi.Size = New System.Drawing.Size(137, 28)
        Me.ButtonChiudi.TabIndex = 5
        Me.ButtonChiudi.Text = "Close"
        Me.ButtonChiudi.UseVisualStyleBackColor = True
        '
        'ForzeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.ForzeModel3
        Me.ClientSize = New System.Drawing.Size(440, 388)
        Me.Controls.Add(Me.ButtonChiudi)
        Me.Controls.Add(Me.ButtonAccetta)
        Me.Controls.Add(Me.TextFv)
        Me.Controls.Add(Me.TextFh)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ForzeForm"
        Me.Text = "Forces on Node(s)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextFh As System.Windows.Forms.TextBox
    Friend WithEvents TextFv As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAccetta As System.Windows.Forms.Button
    Friend WithEvents ButtonChiudi As System.Windows.Forms.Button
End Class
