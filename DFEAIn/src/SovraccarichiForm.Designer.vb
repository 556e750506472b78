<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SovraccarichiForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SovraccarichiForm))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextQ1 = New System.Windows.Forms.TextBox
        Me.TextQ2 = New System.Windows.Forms.TextBox
        Me.Accetta = New System.Windows.Forms.Button
        Me.Chiudi = New System.Windows.Forms.Button
        Me.Seleziona = New System.Windows.Forms.Button
        Me.HLoadsRadio = New System.Windows.Forms.RadioButton
        Me.VLoadsRadio = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(53, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "q1 (KPa) ="
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(259, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(69, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "q2 (KPa) ="
        '
        'TextQ1
        '
        Me.TextQ1.Location = New System.Drawing.Point(128, 28)
        Me.TextQ1.Name = "TextQ1"
        Me.TextQ1.Size = New System.Drawing.Size(85, 20)
        Me.TextQ1.TabIndex = 3
        '
        'TextQ2
        '
        Me.TextQ2.Location = New System.Drawing.Point(334, 31)
        Me.TextQ2.Name = "TextQ2"
        Me.TextQ2.Size = New System.Drawing.Size(85, 20)
        Me.TextQ2.TabIndex = 4
        '
        'Accetta
        '
        Me.Accetta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Accetta.ForeColor = System.Drawing.Color.Black
        Me.Accetta.Location = New System.Drawing.Point(128, 320)
        Me.Accetta.Name = "Accetta"
        Me.Accetta.Size = New System.Drawing.Size(85, 25)
        Me.Accetta.TabIndex = 5
        Me.Accetta.Text = "Accept"
        Me.Accetta.UseVisualStyleBackColor = True
        '
        'Chiudi
        '
        Me.Chiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Chiudi.ForeColor = System.Drawing.Color.Black
        Me.Chiudi.Location = New System.Drawing.Point(334, 320)
        Me.Chiudi.Name = "Chiudi"
        Me.Chiudi.Size = New System.Drawing.Size(85, 25)
        Me.Chiudi.TabIndex = 6
        Me.Chiudi.Text = "Close"
        Me.Chiudi.UseVisualStyleBackColor = True
        '
        'Seleziona
        '
        Me.Seleziona.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Seleziona.ForeColor = System.Drawing.Color.Blue
        Me.Seleziona.Location = New System.Drawing.Point(128, 253)
        Me.Seleziona.Name = "Seleziona"
        Me.Seleziona.Size = New System.Drawing.Size(85, 51)
        Me.Seleziona.TabIndex = 7
        Me.Seleziona.Text = "Select Element(s)"
        Me.Seleziona.UseVisualStyleBackColor = True
        '
        'HLoadsRadio
        '
        Me.HLoadsRadio.AutoSize = True
        Me.HLoadsRadio.BackColor = System.Drawing.SystemColors.Control
        Me.HLoadsRadio.Location = New System.Drawing.Point(12, 42)
        Me.HLoadsRadio.Name = "HLoadsRadio"
        Me.HLoadsRadio.Size = New System.Drawing.Size(104, 17)
        Me.HLoadsRadio.TabIndex = 8
        Me.HLoadsRadio.TabStop = True
        Me.HLoadsRadio.Text = "Horizontal Loads"
        Me.HLoadsRadio.UseVisualStyleBackColor = False
        '
        'VLoadsRadio
        '
        Me.VLoadsRadio.AutoSize = True
        Me.VLoadsRadio.BackColor = System.Drawing.SystemColors.Control
        Me.VLoadsRadio.Location = New System.Drawing.Point(12, 19)
        Me.VLoadsRadio.Name = "VLoadsRadio"
        Me.VLoadsRadio.Size = New System.Drawing.Size(92, 17)
        Me.VLoadsRadio.TabIndex = 9
        Me.VLoadsRadio.TabStop = True
        Me.VLoadsRadio.Text = "Vertical Loads"
        Me.VLoadsRadio.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.VLoadsRadio)
        Me.GroupBox1.Controls.Add(Me.HLoadsRadio)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 245)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(122, 77)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        '
        'SovraccarichiForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Sovraccarichi_Distr_35
        Me.ClientSize = New System.Drawing.Size(468, 365)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Seleziona)
        Me.Controls.Add(Me.Chiudi)
        Me.Controls.Add(Me.Accetta)
        Me.Controls.Add(Me.TextQ2)
        Me.Controls.Add(Me.TextQ1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.ForeColor = System.Drawing.Color.Blue
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SovraccarichiForm"
        Me.Text = "Uniformly Distributed Loads on Elements"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextQ1 As System.Windows.Forms.TextBox
    Friend WithEvents TextQ2 As System.Windows.Forms.TextBox
    Friend WithEvents Accetta As System.Windows.Forms.Button
    Friend WithEvents Chiudi As System.Windows.Forms.Button
    Friend WithEvents Seleziona As System.Windows.Forms.Button
    Friend WithEvents HLoadsRadio As System.Windows.Forms.RadioButton
    Friend WithEvents VLoadsRadio As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
