<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EaQuakeForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EaQuakeForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.AsuGVertText = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.VersoBasso = New System.Windows.Forms.Button
        Me.VersoAlto = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.AsuGHorText = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.VersoDx = New System.Windows.Forms.Button
        Me.VersoSx = New System.Windows.Forms.Button
        Me.NoEaQButton = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.Buttonrestore = New System.Windows.Forms.Button
        Me.ElevBottomText = New System.Windows.Forms.TextBox
        Me.STBottomText = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.ElevTopText = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.STTopText = New System.Windows.Forms.TextBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MinMaxElevationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SlopeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CrestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.AsuGVertText)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.VersoBasso)
        Me.GroupBox1.Controls.Add(Me.VersoAlto)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(328, 36)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.GroupBox1.Size = New System.Drawing.Size(307, 109)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Vertical Component"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(167, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Value"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Direction"
        '
        'AsuGVertText
        '
        Me.AsuGVertText.Location = New System.Drawing.Point(167, 75)
        Me.AsuGVertText.Margin = New System.Windows.Forms.Padding(4)
        Me.AsuGVertText.Name = "AsuGVertText"
        Me.AsuGVertText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AsuGVertText.Size = New System.Drawing.Size(125, 22)
        Me.AsuGVertText.TabIndex = 1
        Me.AsuGVertText.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(166, 46)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(44, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "a / g ="
        '
        'VersoBasso
        '
        Me.VersoBasso.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.VersoBasso.Image = My.Resources.Resources.fg
        Me.VersoBasso.Location = New System.Drawing.Point(85, 46)
        Me.VersoBasso.Margin = New System.Windows.Forms.Padding(4)
        Me.VersoBasso.Name = "VersoBasso"
        Me.VersoBasso.Size = New System.Drawing.Size(49, 49)
        Me.VersoBasso.TabIndex = 5
        Me.VersoBasso.Text = " "
        Me.VersoBasso.UseVisualStyleBackColor = False
        '
        'VersoAlto
        '
        Me.VersoAlto.BackColor = System.Drawing.Color.Transparent
        Me.VersoAlto.Image = My.Resources.Resources.fs
        Me.VersoAlto.Location = New System.Drawing.Point(28, 46)
        Me.VersoAlto.Margin = New System.Windows.Forms.Padding(4)
        Me.VersoAlto.Name = "VersoAlto"
        Me.VersoAlto.Size = New System.Drawing.Size(49, 49)
        Me.VersoAlto.TabIndex = 4
        Me.VersoAlto.Text = " "
        Me.VersoAlto.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.AsuGHorText)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.VersoDx)
        Me.GroupBox2.Controls.Add(Me.VersoSx)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(13, 36)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.GroupBox2.Size = New System.Drawing.Size(307, 109)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Horizontal Component"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(167, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Value"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(29, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Direction"
        '
        'AsuGHorText
        '
        Me.AsuGHorText.Location = New System.Drawing.Point(167, 73)
        Me.AsuGHorText.Margin = New System.Windows.Forms.Padding(4)
        Me.AsuGHorText.Name = "AsuGHorText"
        Me.AsuGHorText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AsuGHorText.Size = New System.Drawing.Size(128, 22)
        Me.AsuGHorText.TabIndex = 0
        Me.AsuGHorText.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(166, 44)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(44, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "a / g ="
        '
        'VersoDx
        '
        Me.VersoDx.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.VersoDx.Image = My.Resources.Resources.fd
        Me.VersoDx.Location = New System.Drawing.Point(86, 47)
        Me.VersoDx.Margin = New System.Windows.Forms.Padding(4)
        Me.VersoDx.Name = "VersoDx"
        Me.VersoDx.Size = New System.Drawing.Size(49, 49)
        Me.VersoDx.TabIndex = 2
        Me.VersoDx.Text = " "
        Me.VersoDx.UseVisualStyleBackColor = False
        '
        'VersoSx
        '
        Me.VersoSx.Image = My.Resources.Resources.fsx
        Me.VersoSx.Location = New System.Drawing.Point(29, 47)
        Me.VersoSx.Margin = New System.Windows.Forms.Padding(4)
        Me.VersoSx.Name = "VersoSx"
        Me.VersoSx.Size = New System.Drawing.Size(49, 49)
        Me.VersoSx.TabIndex = 1
        Me.VersoSx.Text = " "
        Me.VersoSx.UseVisualStyleBackColor = True
        '
        'NoEaQButton
        '
        Me.NoEaQButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NoEaQButton.Location = New System.Drawing.Point(42, 422)
        Me.NoEaQButton.Margin = New System.Windows.Forms.Padding(4)
        Me.NoEaQButton.Name = "NoEaQButton"
        Me.NoEaQButton.Size = New System.Drawing.Size(172, 28)
        Me.NoEaQButton.TabIndex = 10
        Me.NoEaQButton.Text = "No Earthquake"
        Me.NoEaQButton.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ButtonOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonOK.Location = New System.Drawing.Point(242, 455)
        Me.ButtonOK.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(172, 28)
        Me.ButtonOK.TabIndex = 12
        Me.ButtonOK.Text = "Save"
        Me.ButtonOK.UseVisualStyleBackColor = False
        '
        'ButtonClose
        '
        Me.ButtonClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonClose.Location = New System.Drawing.Point(448, 455)
        Me.ButtonClose.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(172, 28)
        Me.ButtonClose.TabIndex = 13
        Me.ButtonClose.Text = "Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'Buttonrestore
        '
        Me.Buttonrestore.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Buttonrestore.Location = New System.Drawing.Point(42, 455)
        Me.Buttonrestore.Margin = New System.Windows.Forms.Padding(4)
        Me.Buttonrestore.Name = "Buttonrestore"
        Me.Buttonrestore.Size = New System.Drawing.Size(172, 28)
        Me.Buttonrestore.TabIndex = 11
        Me.Buttonrestore.Text = "Restore"
        Me.Buttonrestore.UseVisualStyleBackColor = True
        '
        'ElevBottomText
        '
        Me.ElevBottomText.Location = New System.Drawing.Point(154, 271)
        Me.ElevBottomText.Name = "ElevBottomText"
        Me.ElevBottomText.Size = New System.Drawing.Size(100, 22)
        Me.ElevBottomText.TabIndex = 4
        '
        'STBottomText
        '
        Me.STBottomText.Location = New System.Drawing.Point(154, 341)
        Me.STBottomText.Name = "STBottomText"
        Me.STBottomText.Size = New System.Drawing.Size(100, 22)
        Me.STBottomText.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(52, 277)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 16)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Elevation (m) ="
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(97, 347)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 16)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Ss*St ="
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(309, 195)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 16)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Elevation (m) ="
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ElevTopText
        '
        Me.ElevTopText.Location = New System.Drawing.Point(411, 189)
        Me.ElevTopText.Name = "ElevTopText"
        Me.ElevTopText.Size = New System.Drawing.Size(100, 22)
        Me.ElevTopText.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(356, 258)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(51, 16)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "Ss*St ="
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'STTopText
        '
        Me.STTopText.Location = New System.Drawing.Point(413, 252)
        Me.STTopText.Name = "STTopText"
        Me.STTopText.Size = New System.Drawing.Size(100, 22)
        Me.STTopText.TabIndex = 3
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(647, 24)
        Me.MenuStrip1.TabIndex = 14
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MinMaxElevationsToolStripMenuItem, Me.SlopeToolStripMenuItem, Me.CrestToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'MinMaxElevationsToolStripMenuItem
        '
        Me.MinMaxElevationsToolStripMenuItem.Name = "MinMaxElevationsToolStripMenuItem"
        Me.MinMaxElevationsToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.MinMaxElevationsToolStripMenuItem.Text = "Min_Max Elevations"
        '
        'SlopeToolStripMenuItem
        '
        Me.SlopeToolStripMenuItem.Name = "SlopeToolStripMenuItem"
        Me.SlopeToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.SlopeToolStripMenuItem.Text = "Slope (Rock)"
        '
        'CrestToolStripMenuItem
        '
        Me.CrestToolStripMenuItem.Name = "CrestToolStripMenuItem"
        Me.CrestToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.CrestToolStripMenuItem.Text = "Crest (Rock)"
        '
        'EaQuakeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(647, 492)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.STTopText)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ElevTopText)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.STBottomText)
        Me.Controls.Add(Me.ElevBottomText)
        Me.Controls.Add(Me.Buttonrestore)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.NoEaQButton)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EaQuakeForm"
        Me.Text = "Definition of Seismic Actions"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents VersoBasso As System.Windows.Forms.Button
    Friend WithEvents VersoAlto As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents VersoDx As System.Windows.Forms.Button
    Friend WithEvents VersoSx As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents AsuGVertText As System.Windows.Forms.TextBox
    Friend WithEvents AsuGHorText As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NoEaQButton As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents Buttonrestore As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ElevBottomText As System.Windows.Forms.TextBox
    Friend WithEvents STBottomText As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ElevTopText As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents STTopText As System.Windows.Forms.TextBox
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MinMaxElevationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SlopeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CrestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
