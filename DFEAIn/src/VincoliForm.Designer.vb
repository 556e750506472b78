<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VincoliForm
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows
    'Può essere modificata in Progettazione Windows.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VincoliForm))
        Me.AccettaButton = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.CloseButton = New System.Windows.Forms.Button
        Me.PtoLiberoButton = New System.Windows.Forms.Button
        Me.BloccaXYButton = New System.Windows.Forms.Button
        Me.BloccaYButton = New System.Windows.Forms.Button
        Me.BloccaXButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'AccettaButton
        '
        Me.AccettaButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AccettaButton.Location = New System.Drawing.Point(141, 233)
        Me.AccettaButton.Name = "AccettaButton"
        Me.AccettaButton.Size = New System.Drawing.Size(169, 23)
        Me.AccettaButton.TabIndex = 4
        Me.AccettaButton.Text = "O. K."
        Me.AccettaButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(89, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(143, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Restrained X Freedom"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(89, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Restrained Y Freedom"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(89, 130)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(188, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Restrained X and Y Freedoms"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(89, 184)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 16)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Free Node"
        '
        'CloseButton
        '
        Me.CloseButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.Location = New System.Drawing.Point(141, 274)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(169, 23)
        Me.CloseButton.TabIndex = 9
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'PtoLiberoButton
        '
        Me.PtoLiberoButton.BackColor = System.Drawing.Color.White
        Me.PtoLiberoButton.BackgroundImage = My.Resources.Resources.Nodo_Libero
        Me.PtoLiberoButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PtoLiberoButton.Location = New System.Drawing.Point(12, 171)
        Me.PtoLiberoButton.Name = "PtoLiberoButton"
        Me.PtoLiberoButton.Size = New System.Drawing.Size(38, 38)
        Me.PtoLiberoButton.TabIndex = 3
        Me.PtoLiberoButton.UseVisualStyleBackColor = False
        '
        'BloccaXYButton
        '
        Me.BloccaXYButton.BackColor = System.Drawing.Color.White
        Me.BloccaXYButton.BackgroundImage = My.Resources.Resources.Bloc_H_V
        Me.BloccaXYButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BloccaXYButton.Location = New System.Drawing.Point(12, 117)
        Me.BloccaXYButton.Name = "BloccaXYButton"
        Me.BloccaXYButton.Size = New System.Drawing.Size(38, 38)
        Me.BloccaXYButton.TabIndex = 2
        Me.BloccaXYButton.UseVisualStyleBackColor = False
        '
        'BloccaYButton
        '
        Me.BloccaYButton.BackColor = System.Drawing.Color.White
        Me.BloccaYButton.BackgroundImage = My.Resources.Resources.Freccia_V
        Me.BloccaYButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BloccaYButton.Location = New System.Drawing.Point(12, 64)
        Me.BloccaYButton.Name = "BloccaYButton"
        Me.BloccaYButton.Size = New System.Drawing.Size(38, 38)
        Me.BloccaYButton.TabIndex = 1
        Me.BloccaYButton.UseVisualStyleBackColor = False
        '
        'BloccaXButton
        '
        Me.BloccaXButton.BackColor = System.Drawing.Color.White
        Me.BloccaXButton.BackgroundImage = My.Resources.Resources.Freccia_H
        Me.BloccaXButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.BloccaXButton.Location = New System.Drawing.Point(12, 12)
        Me.BloccaXButton.Name = "BloccaXButton"
        Me.BloccaXButton.Size = New System.Drawing.Size(38, 38)
        Me.BloccaXButton.TabIndex = 0
        Me.BloccaXButton.UseVisualStyleBackColor = False
        '
        'VincoliForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(322, 321)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.AccettaButton)
        Me.Controls.Add(Me.PtoLiberoButton)
        Me.Controls.Add(Me.BloccaXYButton)
        Me.Controls.Add(Me.BloccaYButton)
        Me.Controls.Add(Me.BloccaXButton)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VincoliForm"
        Me.Text = "Freedom Form"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BloccaXButton As System.Windows.Forms.Button
    Friend WithEvents BloccaYButton As System.Windows.Forms.Button
    Friend WithEvents BloccaXYButton As System.Windows.Forms.Button
    Friend WithEvents PtoLiberoButton As System.Windows.Forms.Button
    Friend WithEvents AccettaButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CloseButton As System.Windows.Forms.Button
End Class
