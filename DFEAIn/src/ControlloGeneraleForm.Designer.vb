<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControlloGeneraleForm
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
        Me.LabelNrElem = New System.Windows.Forms.Label()
        Me.LabelNrPunti = New System.Windows.Forms.Label()
        Me.LabelNrLiberta = New System.Windows.Forms.Label()
        Me.LabelNrCarichi = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'LabelNrElem
        '
        Me.LabelNrElem.AutoSize = True
        Me.LabelNrElem.Location = New System.Drawing.Point(12, 9)
        Me.LabelNrElem.Name = "LabelNrElem"
        Me.LabelNrElem.Size = New System.Drawing.Size(39, 13)
        Me.LabelNrElem.TabIndex = 0
        Me.LabelNrElem.Text = "Label1"
        '
        'LabelNrPunti
        '
        Me.LabelNrPunti.AutoSize = True
        Me.LabelNrPunti.Location = New System.Drawing.Point(12, 31)
        Me.LabelNrPunti.Name = "LabelNrPunti"
        Me.LabelNrPunti.Size = New System.Drawing.Size(39, 13)
        Me.LabelNrPunti.TabIndex = 1
        Me.LabelNrPunti.Text = "Label2"
        '
        'LabelNrLiberta
        '
        Me.LabelNrLiberta.AutoSize = True
        Me.LabelNrLiberta.Location = New System.Drawing.Point(12, 54)
        Me.LabelNrLiberta.Name = "LabelNrLiberta"
        Me.LabelNrLiberta.Size = New System.Drawing.Size(39, 13)
        Me.LabelNrLiberta.TabIndex = 2
        Me.LabelNrLiberta.Text = "Label3"
        '
        'LabelNrCarichi
        '
        Me.LabelNrCarichi.AutoSize = True
        Me.LabelNrCarichi.Location = New System.Drawing.Point(12, 77)
        Me.LabelNrCarichi.Name = "LabelNrCarichi"
        Me.LabelNrCarichi.Size = New System.Drawing.Size(39, 13)
        Me.LabelNrCarichi.TabIndex = 3
        Me.LabelNrCarichi.Text = "Label4"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(32, 129)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Label5"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(32, 187)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Label6"
        '
        'ControlloGeneraleForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(395, 438)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LabelNrCarichi)
        Me.Controls.Add(Me.LabelNrLiberta)
        Me.Controls.Add(Me.LabelNrPunti)
        Me.Controls.Add(Me.LabelNrElem)
        Me.Name = "ControlloGeneraleForm"
        Me.Text = "ControlloGeneraleForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelNrElem As System.Windows.Forms.Label
    Friend WithEvents LabelNrPunti As System.Windows.Forms.Label
    Friend WithEvents LabelNrLiberta As System.Windows.Forms.Label
    Friend WithEvents LabelNrCarichi As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
