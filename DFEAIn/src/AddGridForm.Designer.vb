<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddGridForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddGridForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BoxNrRighe = New System.Windows.Forms.TextBox()
        Me.BoxNrColonne = New System.Windows.Forms.TextBox()
        Me.BoxTipoSuolo = New System.Windows.Forms.TextBox()
        Me.ButtonContinua = New System.Windows.Forms.Button()
        Me.ButtonChiudi = New System.Windows.Forms.Button()
        Me.ButtonAccetta = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(65, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nr of Rows ="
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(72, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Nr of Cols ="
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(72, 136)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Soil Type ="
        '
        'BoxNrRighe
        '
        Me.BoxNrRighe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxNrRighe.Location = New System.Drawing.Point(160, 30)
        Me.BoxNrRighe.Name = "BoxNrRighe"
        Me.BoxNrRighe.Size = New System.Drawing.Size(78, 22)
        Me.BoxNrRighe.TabIndex = 3
        Me.BoxNrRighe.Text = "5"
        Me.BoxNrRighe.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BoxNrColonne
        '
        Me.BoxNrColonne.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxNrColonne.Location = New System.Drawing.Point(160, 80)
        Me.BoxNrColonne.Name = "BoxNrColonne"
        Me.BoxNrColonne.Size = New System.Drawing.Size(78, 22)
        Me.BoxNrColonne.TabIndex = 4
        Me.BoxNrColonne.Text = "5"
        Me.BoxNrColonne.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BoxTipoSuolo
        '
        Me.BoxTipoSuolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxTipoSuolo.Location = New System.Drawing.Point(160, 130)
        Me.BoxTipoSuolo.Name = "BoxTipoSuolo"
        Me.BoxTipoSuolo.Size = New System.Drawing.Size(78, 22)
        Me.BoxTipoSuolo.TabIndex = 5
        Me.BoxTipoSuolo.Text = "1"
        Me.BoxTipoSuolo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ButtonContinua
        '
        Me.ButtonContinua.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonContinua.Location = New System.Drawing.Point(289, 29)
        Me.ButtonContinua.Name = "ButtonContinua"
        Me.ButtonContinua.Size = New System.Drawing.Size(117, 23)
        Me.ButtonContinua.TabIndex = 6
        Me.ButtonContinua.Text = "Select Points"
        Me.ButtonContinua.UseVisualStyleBackColor = True
        '
        'ButtonChiudi
        '
        Me.ButtonChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonChiudi.Location = New System.Drawing.Point(289, 177)
        Me.ButtonChiudi.Name = "ButtonChiudi"
        Me.ButtonChiudi.Size = New System.Drawing.Size(117, 23)
        Me.ButtonChiudi.TabIndex = 7
        Me.ButtonChiudi.Text = "Close"
        Me.ButtonChiudi.UseVisualStyleBackColor = True
        '
        'ButtonAccetta
        '
        Me.ButtonAccetta.Enabled = False
        Me.ButtonAccetta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAccetta.Location = New System.Drawing.Point(289, 79)
        Me.ButtonAccetta.Name = "ButtonAccetta"
        Me.ButtonAccetta.Size = New System.Drawing.Size(117, 23)
        Me.ButtonAccetta.TabIndex = 8
        Me.ButtonAccetta.Text = "Accept"
        Me.ButtonAccetta.UseVisualStyleBackColor = True
        '
        'AddGridForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 230)
        Me.Controls.Add(Me.ButtonAccetta)
        Me.Controls.Add(Me.ButtonChiudi)
        Me.Controls.Add(Me.ButtonContinua)
        Me.Controls.Add(Me.BoxTipoSuolo)
        Me.Controls.Add(Me.BoxNrColonne)
        Me.Controls.Add(Me.BoxNrRighe)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddGridForm"
        Me.Text = "Add a New Grid of Elements"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents BoxNrRighe As System.Windows.Forms.TextBox
    Friend WithEvents BoxNrColonne As System.Windows.Forms.TextBox
    Friend WithEvents BoxTipoSuolo As System.Windows.Forms.TextBox
    Friend WithEvents ButtonContinua As System.Windows.Forms.Button
    Friend WithEvents ButtonChiudi As System.Windows.Forms.Button
    Friend WithEvents ButtonAccetta As System.Windows.Forms.Button
End Class
