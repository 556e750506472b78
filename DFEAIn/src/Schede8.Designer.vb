<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Schede8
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Schede8))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton0 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton
        Me.LayerLabel = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.GamatText = New System.Windows.Forms.TextBox
        Me.GamaSatText = New System.Windows.Forms.TextBox
        Me.PhiText = New System.Windows.Forms.TextBox
        Me.PsiText = New System.Windows.Forms.TextBox
        Me.CoeText = New System.Windows.Forms.TextBox
        Me.NuText = New System.Windows.Forms.TextBox
        Me.EYoungText = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.ResetButton = New System.Windows.Forms.Button
        Me.OKButton = New System.Windows.Forms.Button
        Me.CloseButton = New System.Windows.Forms.Button
        Me.StressChck = New System.Windows.Forms.CheckBox
        Me.ColoreComboBox = New System.Windows.Forms.ComboBox
        Me.ColorLabel = New System.Windows.Forms.Label
        Me.SubmergenceChck = New System.Windows.Forms.CheckBox
        Me.TabCriterion = New System.Windows.Forms.TabControl
        Me.TabMohrCoulomb = New System.Windows.Forms.TabPage
        Me.TabHoekBrown = New System.Windows.Forms.TabPage
        Me.Label20 = New System.Windows.Forms.Label
        Me.EYHBText = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.SciText = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Mitext = New System.Windows.Forms.TextBox
        Me.GSIText = New System.Windows.Forms.TextBox
        Me.DText = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.GroupBoxHB = New System.Windows.Forms.GroupBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.TextGamaHB = New System.Windows.Forms.TextBox
        Me.TextHHB = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.ToolStrip1.SuspendLayout()
        Me.TabCriterion.SuspendLayout()
        Me.TabMohrCoulomb.SuspendLayout()
        Me.TabHoekBrown.SuspendLayout()
        Me.GroupBoxHB.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton0, Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripButton8, Me.ToolStripButton9})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(747, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton0
        '
        Me.ToolStripButton0.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton0.Image = CType(resources.GetObject("ToolStripButton0.Image"), System.Drawing.Image)
        Me.ToolStripButton0.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton0.Name = "ToolStripButton0"
        Me.ToolStripButton0.Size = New System.Drawing.Size(34, 22)
        Me.ToolStripButton0.Text = "--->"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.AutoToolTip = False
        Me.ToolStripButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(67, 22)
        Me.ToolStripButton1.Text = "/ Layer 1 /"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.AutoToolTip = False
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(67, 22)
        Me.ToolStripButton2.Text = "/ Layer 2 /"
        Me.ToolStripButton2.ToolTipText = "/ Layer 2  /"
        Me.ToolStripButton2.Visible = False
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.AutoToolTip = False
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(67, 22)
        Me.ToolStripButton3.Text = "/ Layer 3 /"
        Me.ToolStripButton3.ToolTipText = "/ Layer  3 /"
        Me.ToolStripButton3.Visible = False
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.AutoToolTip = False
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(67, 22)
        Me.ToolStripButton4.Text = "/ Layer 4 /"
        Me.ToolStripButton4.Visible = False
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.AutoToolTip = False
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(70, 22)
        Me.ToolStripButton5.Text = "/ Layer  5 /"
        Me.ToolStripButton5.Visible = False
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.AutoToolTip = False
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(67, 22)
        Me.ToolStripButton6.Text = "/ Layer 6 /"
        Me.ToolStripButton6.Visible = False
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.AutoToolTip = False
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(67, 22)
        Me.ToolStripButton7.Text = "/ Layer 7 /"
        Me.ToolStripButton7.Visible = False
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.AutoToolTip = False
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(67, 22)
        Me.ToolStripButton8.Text = "/ Layer 8 /"
        Me.ToolStripButton8.Visible = False
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(38, 22)
        Me.ToolStripButton9.Text = " >>>"
        Me.ToolStripButton9.Visible = False
        '
        'LayerLabel
        '
        Me.LayerLabel.AutoSize = True
        Me.LayerLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayerLabel.Location = New System.Drawing.Point(30, 45)
        Me.LayerLabel.Name = "LayerLabel"
        Me.LayerLabel.Size = New System.Drawing.Size(115, 20)
        Me.LayerLabel.TabIndex = 1
        Me.LayerLabel.Text = "SOIL TYPE 1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(90, 116)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Natural Unit Weight ="
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(75, 162)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(147, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Saturated Unit Weight ="
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(39, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(145, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Internal Friction Angle ="
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(83, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 16)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Dilation Angle ="
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(109, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 16)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Cohesion ="
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(149, 150)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 16)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Nu ="
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(157, 192)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(27, 16)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "E ="
        '
        'GamatText
        '
        Me.GamatText.Location = New System.Drawing.Point(243, 112)
        Me.GamatText.Name = "GamatText"
        Me.GamatText.Size = New System.Drawing.Size(100, 20)
        Me.GamatText.TabIndex = 9
        '
        'GamaSatText
        '
        Me.GamaSatText.Location = New System.Drawing.Point(243, 158)
        Me.GamaSatText.Name = "GamaSatText"
        Me.GamaSatText.Size = New System.Drawing.Size(100, 20)
        Me.GamaSatText.TabIndex = 10
        '
        'PhiText
        '
        Me.PhiText.Location = New System.Drawing.Point(205, 12)
        Me.PhiText.Name = "PhiText"
        Me.PhiText.Size = New System.Drawing.Size(100, 20)
        Me.PhiText.TabIndex = 11
        '
        'PsiText
        '
        Me.PsiText.Location = New System.Drawing.Point(205, 53)
        Me.PsiText.Name = "PsiText"
        Me.PsiText.Size = New System.Drawing.Size(100, 20)
        Me.PsiText.TabIndex = 12
        '
        'CoeText
        '
        Me.CoeText.Location = New System.Drawing.Point(205, 98)
        Me.CoeText.Name = "CoeText"
        Me.CoeText.Size = New System.Drawing.Size(100, 20)
        Me.CoeText.TabIndex = 13
        '
        'NuText
        '
        Me.NuText.Location = New System.Drawing.Point(205, 146)
        Me.NuText.Name = "NuText"
        Me.NuText.Size = New System.Drawing.Size(100, 20)
        Me.NuText.TabIndex = 14
        '
        'EYoungText
        '
        Me.EYoungText.Location = New System.Drawing.Point(205, 188)
        Me.EYoungText.Name = "EYoungText"
        Me.EYoungText.Size = New System.Drawing.Size(100, 20)
        Me.EYoungText.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(409, 108)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(9, 9)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "3"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(370, 112)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 16)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "(KN/m   )"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(370, 159)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 16)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "(KN/m   )"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(332, 13)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 16)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "(°)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(332, 53)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(20, 16)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "(°)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(332, 98)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 16)
        Me.Label13.TabIndex = 21
        Me.Label13.Text = "(KPa)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(332, 189)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 16)
        Me.Label14.TabIndex = 22
        Me.Label14.Text = "(MPa)"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(409, 158)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(9, 9)
        Me.Label15.TabIndex = 23
        Me.Label15.Text = "3"
        '
        'ResetButton
        '
        Me.ResetButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResetButton.Location = New System.Drawing.Point(521, 286)
        Me.ResetButton.Name = "ResetButton"
        Me.ResetButton.Size = New System.Drawing.Size(195, 23)
        Me.ResetButton.TabIndex = 24
        Me.ResetButton.Text = "Reset Values"
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'OKButton
        '
        Me.OKButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKButton.Location = New System.Drawing.Point(522, 334)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(195, 23)
        Me.OKButton.TabIndex = 25
        Me.OKButton.Text = "O. K. "
        Me.OKButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CloseButton.Location = New System.Drawing.Point(522, 410)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(195, 23)
        Me.CloseButton.TabIndex = 26
        Me.CloseButton.Text = "Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'StressChck
        '
        Me.StressChck.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StressChck.Location = New System.Drawing.Point(521, 190)
        Me.StressChck.MaximumSize = New System.Drawing.Size(200, 50)
        Me.StressChck.Name = "StressChck"
        Me.StressChck.Size = New System.Drawing.Size(200, 50)
        Me.StressChck.TabIndex = 27
        Me.StressChck.Text = "Don't show stress output for this material"
        Me.StressChck.UseVisualStyleBackColor = True
        '
        'ColoreComboBox
        '
        Me.ColoreComboBox.FormattingEnabled = True
        Me.ColoreComboBox.Items.AddRange(New Object() {"Cyan", "Yellow", "Orange", "Red", "Brown", "Green", "Blue", "Violet", "Magenta", "White"})
        Me.ColoreComboBox.Location = New System.Drawing.Point(568, 112)
        Me.ColoreComboBox.Name = "ColoreComboBox"
        Me.ColoreComboBox.Size = New System.Drawing.Size(149, 21)
        Me.ColoreComboBox.TabIndex = 28
        Me.ColoreComboBox.Text = "Select Color "
        '
        'ColorLabel
        '
        Me.ColorLabel.AutoSize = True
        Me.ColorLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColorLabel.Location = New System.Drawing.Point(518, 116)
        Me.ColorLabel.Name = "ColorLabel"
        Me.ColorLabel.Size = New System.Drawing.Size(43, 16)
        Me.ColorLabel.TabIndex = 29
        Me.ColorLabel.Text = "Color:"
        '
        'SubmergenceChck
        '
        Me.SubmergenceChck.AutoSize = True
        Me.SubmergenceChck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubmergenceChck.Location = New System.Drawing.Point(521, 163)
        Me.SubmergenceChck.Name = "SubmergenceChck"
        Me.SubmergenceChck.Size = New System.Drawing.Size(114, 17)
        Me.SubmergenceChck.TabIndex = 30
        Me.SubmergenceChck.Text = "Submerged Soil"
        Me.SubmergenceChck.UseVisualStyleBackColor = True
        '
        'TabCriterion
        '
        Me.TabCriterion.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabCriterion.Controls.Add(Me.TabMohrCoulomb)
        Me.TabCriterion.Controls.Add(Me.TabHoekBrown)
        Me.TabCriterion.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabCriterion.Location = New System.Drawing.Point(34, 190)
        Me.TabCriterion.Multiline = True
        Me.TabCriterion.Name = "TabCriterion"
        Me.TabCriterion.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TabCriterion.SelectedIndex = 0
        Me.TabCriterion.Size = New System.Drawing.Size(452, 244)
        Me.TabCriterion.TabIndex = 31
        '
        'TabMohrCoulomb
        '
        Me.TabMohrCoulomb.Controls.Add(Me.PhiText)
        Me.TabMohrCoulomb.Controls.Add(Me.Label3)
        Me.TabMohrCoulomb.Controls.Add(Me.Label4)
        Me.TabMohrCoulomb.Controls.Add(Me.Label5)
        Me.TabMohrCoulomb.Controls.Add(Me.Label6)
        Me.TabMohrCoulomb.Controls.Add(Me.Label7)
        Me.TabMohrCoulomb.Controls.Add(Me.PsiText)
        Me.TabMohrCoulomb.Controls.Add(Me.CoeText)
        Me.TabMohrCoulomb.Controls.Add(Me.NuText)
        Me.TabMohrCoulomb.Controls.Add(Me.EYoungText)
        Me.TabMohrCoulomb.Controls.Add(Me.Label14)
        Me.TabMohrCoulomb.Controls.Add(Me.Label11)
        Me.TabMohrCoulomb.Controls.Add(Me.Label13)
        Me.TabMohrCoulomb.Controls.Add(Me.Label12)
        Me.TabMohrCoulomb.Location = New System.Drawing.Point(4, 4)
        Me.TabMohrCoulomb.Name = "TabMohrCoulomb"
        Me.TabMohrCoulomb.Padding = New System.Windows.Forms.Padding(3)
        Me.TabMohrCoulomb.Size = New System.Drawing.Size(444, 218)
        Me.TabMohrCoulomb.TabIndex = 0
        Me.TabMohrCoulomb.Text = "Mohr - Coulomb (Soils)                "
        Me.TabMohrCoulomb.UseVisualStyleBackColor = True
        '
        'TabHoekBrown
        '
        Me.TabHoekBrown.Controls.Add(Me.Label20)
        Me.TabHoekBrown.Controls.Add(Me.EYHBText)
        Me.TabHoekBrown.Controls.Add(Me.Label21)
        Me.TabHoekBrown.Controls.Add(Me.SciText)
        Me.TabHoekBrown.Controls.Add(Me.Label16)
        Me.TabHoekBrown.Controls.Add(Me.Label17)
        Me.TabHoekBrown.Controls.Add(Me.Label18)
        Me.TabHoekBrown.Controls.Add(Me.Label19)
        Me.TabHoekBrown.Controls.Add(Me.Mitext)
        Me.TabHoekBrown.Controls.Add(Me.GSIText)
        Me.TabHoekBrown.Controls.Add(Me.DText)
        Me.TabHoekBrown.Controls.Add(Me.Label22)
        Me.TabHoekBrown.Controls.Add(Me.Label23)
        Me.TabHoekBrown.Location = New System.Drawing.Point(4, 4)
        Me.TabHoekBrown.Name = "TabHoekBrown"
        Me.TabHoekBrown.Padding = New System.Windows.Forms.Padding(3)
        Me.TabHoekBrown.Size = New System.Drawing.Size(444, 218)
        Me.TabHoekBrown.TabIndex = 1
        Me.TabHoekBrown.Text = "Hoek-Brown (Rock)"
        Me.TabHoekBrown.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(157, 196)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(27, 16)
        Me.Label20.TabIndex = 36
        Me.Label20.Text = "E ="
        '
        'EYHBText
        '
        Me.EYHBText.Location = New System.Drawing.Point(205, 192)
        Me.EYHBText.Name = "EYHBText"
        Me.EYHBText.Size = New System.Drawing.Size(100, 20)
        Me.EYHBText.TabIndex = 37
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(332, 193)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(44, 16)
        Me.Label21.TabIndex = 38
        Me.Label21.Text = "(MPa)"
        '
        'SciText
        '
        Me.SciText.Location = New System.Drawing.Point(205, 12)
        Me.SciText.Name = "SciText"
        Me.SciText.Size = New System.Drawing.Size(100, 20)
        Me.SciText.TabIndex = 28
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(34, 13)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(150, 16)
        Me.Label16.TabIndex = 23
        Me.Label16.Text = "Compressive Strenght ="
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(86, 54)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(98, 16)
        Me.Label17.TabIndex = 24
        Me.Label17.Text = "Parameter mi ="
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(78, 102)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(106, 16)
        Me.Label18.TabIndex = 25
        Me.Label18.Text = "Parameter GSI ="
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(90, 144)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(94, 16)
        Me.Label19.TabIndex = 26
        Me.Label19.Text = "Parameter D ="
        '
        'Mitext
        '
        Me.Mitext.Location = New System.Drawing.Point(205, 53)
        Me.Mitext.Name = "Mitext"
        Me.Mitext.Size = New System.Drawing.Size(100, 20)
        Me.Mitext.TabIndex = 29
        '
        'GSIText
        '
        Me.GSIText.Location = New System.Drawing.Point(205, 98)
        Me.GSIText.Name = "GSIText"
        Me.GSIText.Size = New System.Drawing.Size(100, 20)
        Me.GSIText.TabIndex = 30
        '
        'DText
        '
        Me.DText.Location = New System.Drawing.Point(205, 146)
        Me.DText.Name = "DText"
        Me.DText.Size = New System.Drawing.Size(100, 20)
        Me.DText.TabIndex = 31
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(332, 13)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(44, 16)
        Me.Label22.TabIndex = 33
        Me.Label22.Text = "(MPa)"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(332, 98)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(28, 16)
        Me.Label23.TabIndex = 35
        Me.Label23.Text = "(%)"
        '
        'GroupBoxHB
        '
        Me.GroupBoxHB.Controls.Add(Me.Label28)
        Me.GroupBoxHB.Controls.Add(Me.Label26)
        Me.GroupBoxHB.Controls.Add(Me.Label27)
        Me.GroupBoxHB.Controls.Add(Me.TextGamaHB)
        Me.GroupBoxHB.Controls.Add(Me.TextHHB)
        Me.GroupBoxHB.Controls.Add(Me.Label25)
        Me.GroupBoxHB.Controls.Add(Me.Label24)
        Me.GroupBoxHB.Location = New System.Drawing.Point(444, 28)
        Me.GroupBoxHB.Name = "GroupBoxHB"
        Me.GroupBoxHB.Size = New System.Drawing.Size(272, 78)
        Me.GroupBoxHB.TabIndex = 32
        Me.GroupBoxHB.TabStop = False
        Me.GroupBoxHB.Text = "Hoek-Brown Criterion"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(210, 21)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(27, 16)
        Me.Label28.TabIndex = 36
        Me.Label28.Text = "(m)"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(247, 45)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(9, 9)
        Me.Label26.TabIndex = 18
        Me.Label26.Text = "3"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(208, 49)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(58, 16)
        Me.Label27.TabIndex = 19
        Me.Label27.Text = "(KN/m   )"
        '
        'TextGamaHB
        '
        Me.TextGamaHB.Location = New System.Drawing.Point(124, 49)
        Me.TextGamaHB.Name = "TextGamaHB"
        Me.TextGamaHB.Size = New System.Drawing.Size(80, 20)
        Me.TextGamaHB.TabIndex = 3
        '
        'TextHHB
        '
        Me.TextHHB.Location = New System.Drawing.Point(124, 19)
        Me.TextHHB.Name = "TextHHB"
        Me.TextHHB.Size = New System.Drawing.Size(80, 20)
        Me.TextHHB.TabIndex = 2
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(23, 52)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(94, 13)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "ReferenceGama ="
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(40, 22)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(77, 13)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Reference H ="
        '
        'Schede8
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(747, 445)
        Me.Controls.Add(Me.GroupBoxHB)
        Me.Controls.Add(Me.TabCriterion)
        Me.Controls.Add(Me.SubmergenceChck)
        Me.Controls.Add(Me.ColorLabel)
        Me.Controls.Add(Me.ColoreComboBox)
        Me.Controls.Add(Me.StressChck)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.ResetButton)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.GamaSatText)
        Me.Controls.Add(Me.GamatText)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LayerLabel)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Schede8"
        Me.Text = "GEO Input"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabCriterion.ResumeLayout(False)
        Me.TabMohrCoulomb.ResumeLayout(False)
        Me.TabMohrCoulomb.PerformLayout()
        Me.TabHoekBrown.ResumeLayout(False)
        Me.TabHoekBrown.PerformLayout()
        Me.GroupBoxHB.ResumeLayout(False)
        Me.GroupBoxHB.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton0 As System.Windows.Forms.ToolStripButton
    Friend WithEvents LayerLabel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GamatText As System.Windows.Forms.TextBox
    Friend WithEvents GamaSatText As System.Windows.Forms.TextBox
    Friend WithEvents PhiText As System.Windows.Forms.TextBox
    Friend WithEvents PsiText As System.Windows.Forms.TextBox
    Friend WithEvents CoeText As System.Windows.Forms.TextBox
    Friend WithEvents NuText As System.Windows.Forms.TextBox
    Friend WithEvents EYoungText As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ResetButton As System.Windows.Forms.Button
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents StressChck As System.Windows.Forms.CheckBox
    Friend WithEvents ColoreComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ColorLabel As System.Windows.Forms.Label
    Friend WithEvents SubmergenceChck As System.Windows.Forms.CheckBox
    Friend WithEvents TabCriterion As System.Windows.Forms.TabControl
    Friend WithEvents TabMohrCoulomb As System.Windows.Forms.TabPage
    Friend WithEvents TabHoekBrown As System.Windows.Forms.TabPage
    Friend WithEvents SciText As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Mitext As System.Windows.Forms.TextBox
    Friend WithEvents GSIText As System.Windows.Forms.TextBox
    Friend WithEvents DText As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents EYHBText As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxHB As System.Windows.Forms.GroupBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextGamaHB As System.Windows.Forms.TextBox
    Friend WithEvents TextHHB As System.Windows.Forms.TextBox
End Class
