<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMoreRowCols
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ButtonVedi = New System.Windows.Forms.Button
        Me.ButtonRidefinisci = New System.Windows.Forms.Button
        Me.ButtonChiudi = New System.Windows.Forms.Button
        Me.ButtonCercaElem = New System.Windows.Forms.Button
        Me.RadioOrizz = New System.Windows.Forms.RadioButton
        Me.RadioVert = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'ButtonVedi
        '
        Me.ButtonVedi.Location = New System.Drawing.Point(12, 566)
        Me.ButtonVedi.Name = "ButtonVedi"
        Me.ButtonVedi.Size = New System.Drawing.Size(125, 23)
        Me.ButtonVedi.TabIndex = 0
        Me.ButtonVedi.Text = "Watch Selection"
        Me.ButtonVedi.UseVisualStyleBackColor = True
        '
        'ButtonRidefinisci
        '
        Me.ButtonRidefinisci.Location = New System.Drawing.Point(143, 566)
        Me.ButtonRidefinisci.Name = "ButtonRidefinisci"
        Me.ButtonRidefinisci.Size = New System.Drawing.Size(125, 23)
        Me.ButtonRidefinisci.TabIndex = 1
        Me.ButtonRidefinisci.Text = "Divide!"
        Me.ButtonRidefinisci.UseVisualStyleBackColor = True
        '
        'ButtonChiudi
        '
        Me.ButtonChiudi.Location = New System.Drawing.Point(347, 566)
        Me.ButtonChiudi.Name = "ButtonChiudi"
        Me.ButtonChiudi.Size = New System.Drawing.Size(125, 23)
        Me.ButtonChiudi.TabIndex = 2
        Me.ButtonChiudi.Text = "Close"
        Me.ButtonChiudi.UseVisualStyleBackColor = True
        '
        'ButtonCercaElem
        '
        Me.ButtonCercaElem.Location = New System.Drawing.Point(265, 12)
        Me.ButtonCercaElem.Name = "ButtonCercaElem"
        Me.ButtonCercaElem.Size = New System.Drawing.Size(125, 23)
        Me.ButtonCercaElem.TabIndex = 3
        Me.ButtonCercaElem.Text = "Search Row / Col"
        Me.ButtonCercaElem.UseVisualStyleBackColor = True
        '
        'RadioOrizz
        '
        Me.RadioOrizz.AutoSize = True
        Me.RadioOrizz.Location = New System.Drawing.Point(383, 327)
        Me.RadioOrizz.Name = "RadioOrizz"
        Me.RadioOrizz.Size = New System.Drawing.Size(14, 13)
        Me.RadioOrizz.TabIndex = 4
        Me.RadioOrizz.TabStop = True
        Me.RadioOrizz.UseVisualStyleBackColor = True
        '
        'RadioVert
        '
        Me.RadioVert.AutoSize = True
        Me.RadioVert.Location = New System.Drawing.Point(383, 462)
        Me.RadioVert.Name = "RadioVert"
        Me.RadioVert.Size = New System.Drawing.Size(14, 13)
        Me.RadioVert.TabIndex = 5
        Me.RadioVert.TabStop = True
        Me.RadioVert.UseVisualStyleBackColor = True
        '
        'FormMoreRowCols
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.Suddivisioni
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(484, 601)
        Me.Controls.Add(Me.RadioVert)
        Me.Controls.Add(Me.RadioOrizz)
        Me.Controls.Add(Me.ButtonCercaElem)
        Me.Controls.Add(Me.ButtonChiudi)
        Me.Controls.Add(Me.ButtonRidefinisci)
        Me.Controls.Add(Me.ButtonVedi)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(500, 639)
        Me.MinimumSize = New System.Drawing.Size(500, 0)
        Me.Name = "FormMoreRowCols"
        Me.Text = "More Rows / Columns"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonVedi As System.Windows.Forms.Button
    Friend WithEvents ButtonRidefinisci As System.Windows.Forms.Button
    Friend WithEvents ButtonChiudi As System.Windows.Forms.Button
    Friend WithEvents ButtonCercaElem As System.Windows.Forms.Button
    Friend WithEvents RadioOrizz As System.Windows.Forms.RadioButton
    Friend WithEvents RadioVert As System.Windows.Forms.RadioButton
End Class
