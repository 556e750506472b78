<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddElemForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddElemForm))
        Me.ButtonAccetta = New System.Windows.Forms.Button
        Me.ButtonChiudi = New System.Windows.Forms.Button
        Me.ButtonContinua = New System.Windows.Forms.Button
        Me.BoxTipoSuolo = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ButtonAccetta
        '
        Me.ButtonAccetta.Enabled = False
        Me.ButtonAccetta.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAccetta.Location = New System.Drawing.Point(278, 80)
        Me.ButtonAccetta.Name = "ButtonAccetta"
        Me.ButtonAccetta.Size = New System.Drawing.Size(117, 23)
        Me.ButtonAccetta.TabIndex = 17
        Me.ButtonAccetta.Text = "Accept"
        Me.ButtonAccetta.UseVisualStyleBackColor = True
        '
        'ButtonChiudi
        '
        Me.ButtonChiudi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonChiudi.Location = New System.Drawing.Point(278, 138)
        Me.ButtonChiudi.Name = "ButtonChiudi"
        Me.ButtonChiudi.Size = New System.Drawing.Size(117, 23)
        Me.ButtonChiudi.TabIndex = 16
        Me.ButtonChiudi.Text = "Close"
        Me.ButtonChiudi.UseVisualStyleBackColor = True
        '
        'ButtonContinua
        '
        Me.ButtonContinua.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonContinua.Location = New System.Drawing.Point(278, 30)
        Me.ButtonContinua.Name = "ButtonContinua"
        Me.ButtonContinua.Size = New System.Drawing.Size(117, 23)
        Me.ButtonContinua.TabIndex = 15
        Me.ButtonContinua.Text = "Select Points"
        Me.ButtonContinua.UseVisualStyleBackColor = True
        '
        'BoxTipoSuolo
        '
        Me.BoxTipoSuolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BoxTipoSuolo.Location = New System.Drawing.Point(149, 31)
        Me.BoxTipoSuolo.Name = "BoxTipoSuolo"
        Me.BoxTipoSuolo.Size = New System.Drawing.Size(78, 22)
        Me.BoxTipoSuolo.TabIndex = 14
        Me.BoxTipoSuolo.Text = "1"
        Me.BoxTipoSuolo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(67, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 16)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Soil Type ="
        '
        'AddElemForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 190)
        Me.Controls.Add(Me.ButtonAccetta)
        Me.Controls.Add(Me.ButtonChiudi)
        Me.Controls.Add(Me.ButtonContinua)
        Me.Controls.Add(Me.BoxTipoSuolo)
        Me.Controls.Add(Me.Label3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddElemForm"
        Me.Text = "Add a New Single Element"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonAccetta As System.Windows.Forms.Button
    Friend WithEvents ButtonChiudi As System.Windows.Forms.Button
    Friend WithEvents ButtonContinua As System.Windows.Forms.Button
    Friend WithEvents BoxTipoSuolo As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
