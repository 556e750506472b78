<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ChangeInXY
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
        Me.LabelPunto = New System.Windows.Forms.Label()
        Me.LabelCoordinate = New System.Windows.Forms.Label()
        Me.LabelSpostamento = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LabelPunto
        '
        Me.LabelPunto.AutoSize = True
        Me.LabelPunto.Location = New System.Drawing.Point(12, 12)
        Me.LabelPunto.Name = "LabelPunto"
        Me.LabelPunto.Size = New System.Drawing.Size(60, 13)
        Me.LabelPunto.TabIndex = 0
        Me.LabelPunto.Text = "Node Nr."
        '
        'LabelCoordinate
        '
        Me.LabelCoordinate.AutoSize = True
        Me.LabelCoordinate.Location = New System.Drawing.Point(12, 37)
        Me.LabelCoordinate.Name = "LabelCoordinate"
        Me.LabelCoordinate.Size = New System.Drawing.Size(60, 13)
        Me.LabelCoordinate.TabIndex = 1
        Me.LabelCoordinate.Text = "X =   Y ="
        '
        'LabelSpostamento
        '
        Me.LabelSpostamento.AutoSize = True
        Me.LabelSpostamento.Location = New System.Drawing.Point(12, 62)
        Me.LabelSpostamento.Name = "LabelSpostamento"
        Me.LabelSpostamento.Size = New System.Drawing.Size(60, 13)
        Me.LabelSpostamento.TabIndex = 2
        Me.LabelSpostamento.Text = "Displ. X =   Y ="
        '
        'ChangeInXY
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(260, 90)
        Me.Controls.Add(Me.LabelSpostamento)
        Me.Controls.Add(Me.LabelCoordinate)
        Me.Controls.Add(Me.LabelPunto)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.ShowInTaskbar = False
        Me.Name = "ChangeInXY"
        Me.Text = "FEAGeotech - Node"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelPunto As System.Windows.Forms.Label
    Friend WithEvents LabelCoordinate As System.Windows.Forms.Label
    Friend WithEvents LabelSpostamento As System.Windows.Forms.Label
End Class
