<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Principale
    Inherits System.Windows.Forms.Form

    'Form sovrascrive il metodo Dispose per pulire l'elenco dei componenti.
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
    'Non modificare nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Principale))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintSynthOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EndToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbsoluteSettlementsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RelativeSettlementsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SlopeProfileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MAXSettlementsVsSafetyFactorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RelaviveSettlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AbsoluteSettlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnimationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResoluctionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HighToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MediumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WorkingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripCompareAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripAnimation = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackToFEASlopeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScalingFactorForDisplacementsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NextPhase = New System.Windows.Forms.Button()
        Me.PreviousPhase = New System.Windows.Forms.Button()
        Me.FEARESPanel = New System.Windows.Forms.Panel()
        Me.FEARES06Label = New System.Windows.Forms.Label()
        Me.FEARES05Label = New System.Windows.Forms.Label()
        Me.FEARES04Label = New System.Windows.Forms.Label()
        Me.FEARES03Label = New System.Windows.Forms.Label()
        Me.FEARES02Label = New System.Windows.Forms.Label()
        Me.FEARES01Label = New System.Windows.Forms.Label()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.FEARESPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ToolStripMenuItem1, Me.WorkingToolStripMenuItem, Me.ActionToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(851, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintSynthOutputToolStripMenuItem, Me.EndToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'PrintSynthOutputToolStripMenuItem
        '
        Me.PrintSynthOutputToolStripMenuItem.Name = "PrintSynthOutputToolStripMenuItem"
        Me.PrintSynthOutputToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.PrintSynthOutputToolStripMenuItem.Text = "Print Synth Output"
        '
        'EndToolStripMenuItem
        '
        Me.EndToolStripMenuItem.Name = "EndToolStripMenuItem"
        Me.EndToolStripMenuItem.Size = New System.Drawing.Size(173, 22)
        Me.EndToolStripMenuItem.Text = "End"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DoToolStripMenuItem, Me.AnalysisToolStripMenuItem, Me.MAXSettlementsVsSafetyFactorToolStripMenuItem, Me.AnimationToolStripMenuItem, Me.ResoluctionToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(46, 20)
        Me.ToolStripMenuItem1.Text = "See..."
        '
        'DoToolStripMenuItem
        '
        Me.DoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AbsoluteSettlementsToolStripMenuItem, Me.RelativeSettlementsToolStripMenuItem, Me.SlopeProfileToolStripMenuItem})
        Me.DoToolStripMenuItem.Name = "DoToolStripMenuItem"
        Me.DoToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.DoToolStripMenuItem.Text = "Settlements"
        '
        'AbsoluteSettlementsToolStripMenuItem
        '
        Me.AbsoluteSettlementsToolStripMenuItem.Name = "AbsoluteSettlementsToolStripMenuItem"
        Me.AbsoluteSettlementsToolStripMenuItem.Size = New System.Drawing.Size(335, 22)
        Me.AbsoluteSettlementsToolStripMenuItem.Text = "Absolute Settlements from FEA"
        '
        'RelativeSettlementsToolStripMenuItem
        '
        Me.RelativeSettlementsToolStripMenuItem.Name = "RelativeSettlementsToolStripMenuItem"
        Me.RelativeSettlementsToolStripMenuItem.Size = New System.Drawing.Size(335, 22)
        Me.RelativeSettlementsToolStripMenuItem.Text = "Relative Settlements (Respect to Reference Phase)"
        '
        'SlopeProfileToolStripMenuItem
        '
        Me.SlopeProfileToolStripMenuItem.Checked = True
        Me.SlopeProfileToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SlopeProfileToolStripMenuItem.Name = "SlopeProfileToolStripMenuItem"
        Me.SlopeProfileToolStripMenuItem.Size = New System.Drawing.Size(335, 22)
        Me.SlopeProfileToolStripMenuItem.Text = "Slope Profile (Respect to Reference Phase)"
        '
        'AnalysisToolStripMenuItem
        '
        Me.AnalysisToolStripMenuItem.Name = "AnalysisToolStripMenuItem"
        Me.AnalysisToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.AnalysisToolStripMenuItem.Text = "Stress Saturation"
        '
        'MAXSettlementsVsSafetyFactorToolStripMenuItem
        '
        Me.MAXSettlementsVsSafetyFactorToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RelaviveSettlToolStripMenuItem, Me.AbsoluteSettlToolStripMenuItem})
        Me.MAXSettlementsVsSafetyFactorToolStripMenuItem.Name = "MAXSettlementsVsSafetyFactorToolStripMenuItem"
        Me.MAXSettlementsVsSafetyFactorToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.MAXSettlementsVsSafetyFactorToolStripMenuItem.Text = "MAX Settlements Vs S. R. Factor"
        '
        'RelaviveSettlToolStripMenuItem
        '
        Me.RelaviveSettlToolStripMenuItem.Name = "RelaviveSettlToolStripMenuItem"
        Me.RelaviveSettlToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.RelaviveSettlToolStripMenuItem.Text = "Relative Settl."
        '
        'AbsoluteSettlToolStripMenuItem
        '
        Me.AbsoluteSettlToolStripMenuItem.Name = "AbsoluteSettlToolStripMenuItem"
        Me.AbsoluteSettlToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.AbsoluteSettlToolStripMenuItem.Text = "Absolute Settl"
        '
        'AnimationToolStripMenuItem
        '
        Me.AnimationToolStripMenuItem.Name = "AnimationToolStripMenuItem"
        Me.AnimationToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.AnimationToolStripMenuItem.Text = "Visualize"
        '
        'ResoluctionToolStripMenuItem
        '
        Me.ResoluctionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HighToolStripMenuItem, Me.MediumToolStripMenuItem, Me.LowToolStripMenuItem})
        Me.ResoluctionToolStripMenuItem.Name = "ResoluctionToolStripMenuItem"
        Me.ResoluctionToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
        Me.ResoluctionToolStripMenuItem.Text = "Resolution"
        '
        'HighToolStripMenuItem
        '
        Me.HighToolStripMenuItem.Name = "HighToolStripMenuItem"
        Me.HighToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.HighToolStripMenuItem.Text = "High"
        '
        'MediumToolStripMenuItem
        '
        Me.MediumToolStripMenuItem.Name = "MediumToolStripMenuItem"
        Me.MediumToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.MediumToolStripMenuItem.Text = "Medium"
        '
        'LowToolStripMenuItem
        '
        Me.LowToolStripMenuItem.Name = "LowToolStripMenuItem"
        Me.LowToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.LowToolStripMenuItem.Text = "Low"
        '
        'WorkingToolStripMenuItem
        '
        Me.WorkingToolStripMenuItem.CheckOnClick = True
        Me.WorkingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripCompareAll, Me.ToolStripSelection, Me.ToolStripAnimation})
        Me.WorkingToolStripMenuItem.Name = "WorkingToolStripMenuItem"
        Me.WorkingToolStripMenuItem.Size = New System.Drawing.Size(55, 20)
        Me.WorkingToolStripMenuItem.Text = "Phases"
        '
        'ToolStripCompareAll
        '
        Me.ToolStripCompareAll.Checked = True
        Me.ToolStripCompareAll.CheckOnClick = True
        Me.ToolStripCompareAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripCompareAll.Name = "ToolStripCompareAll"
        Me.ToolStripCompareAll.Size = New System.Drawing.Size(174, 22)
        Me.ToolStripCompareAll.Text = "Compare All Steps"
        '
        'ToolStripSelection
        '
        Me.ToolStripSelection.CheckOnClick = True
        Me.ToolStripSelection.Name = "ToolStripSelection"
        Me.ToolStripSelection.Size = New System.Drawing.Size(174, 22)
        Me.ToolStripSelection.Text = "Compare Selection"
        Me.ToolStripSelection.Visible = False
        '
        'ToolStripAnimation
        '
        Me.ToolStripAnimation.CheckOnClick = True
        Me.ToolStripAnimation.Name = "ToolStripAnimation"
        Me.ToolStripAnimation.Size = New System.Drawing.Size(174, 22)
        Me.ToolStripAnimation.Text = "Animation"
        '
        'ActionToolStripMenuItem
        '
        Me.ActionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NextToolStripMenuItem, Me.ZoomToolStripMenuItem, Me.PrintFormToolStripMenuItem, Me.BackToFEASlopeToolStripMenuItem, Me.ScalingFactorForDisplacementsToolStripMenuItem})
        Me.ActionToolStripMenuItem.Name = "ActionToolStripMenuItem"
        Me.ActionToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.ActionToolStripMenuItem.Text = "Actions"
        '
        'NextToolStripMenuItem
        '
        Me.NextToolStripMenuItem.Name = "NextToolStripMenuItem"
        Me.NextToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.NextToolStripMenuItem.Text = "Start / Restart"
        '
        'ZoomToolStripMenuItem
        '
        Me.ZoomToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WindowToolStripMenuItem, Me.AllToolStripMenuItem, Me.InToolStripMenuItem, Me.OutToolStripMenuItem})
        Me.ZoomToolStripMenuItem.Name = "ZoomToolStripMenuItem"
        Me.ZoomToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.ZoomToolStripMenuItem.Text = "Zoom"
        '
        'WindowToolStripMenuItem
        '
        Me.WindowToolStripMenuItem.Name = "WindowToolStripMenuItem"
        Me.WindowToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.WindowToolStripMenuItem.Text = "Window"
        '
        'AllToolStripMenuItem
        '
        Me.AllToolStripMenuItem.Name = "AllToolStripMenuItem"
        Me.AllToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.AllToolStripMenuItem.Text = "Limits"
        '
        'InToolStripMenuItem
        '
        Me.InToolStripMenuItem.Name = "InToolStripMenuItem"
        Me.InToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.InToolStripMenuItem.Text = "In"
        '
        'OutToolStripMenuItem
        '
        Me.OutToolStripMenuItem.Name = "OutToolStripMenuItem"
        Me.OutToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.OutToolStripMenuItem.Text = "Out"
        '
        'PrintFormToolStripMenuItem
        '
        Me.PrintFormToolStripMenuItem.Name = "PrintFormToolStripMenuItem"
        Me.PrintFormToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.PrintFormToolStripMenuItem.Text = "Print Form"
        '
        'BackToFEASlopeToolStripMenuItem
        '
        Me.BackToFEASlopeToolStripMenuItem.Name = "BackToFEASlopeToolStripMenuItem"
        Me.BackToFEASlopeToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.BackToFEASlopeToolStripMenuItem.Text = "Back to FEA_Slope"
        '
        'ScalingFactorForDisplacementsToolStripMenuItem
        '
        Me.ScalingFactorForDisplacementsToolStripMenuItem.Name = "ScalingFactorForDisplacementsToolStripMenuItem"
        Me.ScalingFactorForDisplacementsToolStripMenuItem.Size = New System.Drawing.Size(246, 22)
        Me.ScalingFactorForDisplacementsToolStripMenuItem.Text = "Scaling Factor for Displacements"
        '
        'NextPhase
        '
        Me.NextPhase.Location = New System.Drawing.Point(698, 1)
        Me.NextPhase.Name = "NextPhase"
        Me.NextPhase.Size = New System.Drawing.Size(75, 23)
        Me.NextPhase.TabIndex = 1
        Me.NextPhase.Text = "Next >"
        Me.NextPhase.UseVisualStyleBackColor = True
        '
        'PreviousPhase
        '
        Me.PreviousPhase.Location = New System.Drawing.Point(617, 1)
        Me.PreviousPhase.Name = "PreviousPhase"
        Me.PreviousPhase.Size = New System.Drawing.Size(75, 23)
        Me.PreviousPhase.TabIndex = 2
        Me.PreviousPhase.Text = "< Prev."
        Me.PreviousPhase.UseVisualStyleBackColor = True
        '
        'FEARESPanel
        '
        Me.FEARESPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.FEARESPanel.Controls.Add(Me.FEARES06Label)
        Me.FEARESPanel.Controls.Add(Me.FEARES05Label)
        Me.FEARESPanel.Controls.Add(Me.FEARES04Label)
        Me.FEARESPanel.Controls.Add(Me.FEARES03Label)
        Me.FEARESPanel.Controls.Add(Me.FEARES02Label)
        Me.FEARESPanel.Controls.Add(Me.FEARES01Label)
        Me.FEARESPanel.Location = New System.Drawing.Point(561, 48)
        Me.FEARESPanel.Name = "FEARESPanel"
        Me.FEARESPanel.Size = New System.Drawing.Size(267, 109)
        Me.FEARESPanel.TabIndex = 0
        '
        'FEARES06Label
        '
        Me.FEARES06Label.AutoSize = True
        Me.FEARES06Label.Location = New System.Drawing.Point(14, 90)
        Me.FEARES06Label.Name = "FEARES06Label"
        Me.FEARES06Label.Size = New System.Drawing.Size(16, 13)
        Me.FEARES06Label.TabIndex = 3
        Me.FEARES06Label.Text = "---"
        '
        'FEARES05Label
        '
        Me.FEARES05Label.AutoSize = True
        Me.FEARES05Label.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FEARES05Label.Location = New System.Drawing.Point(14, 75)
        Me.FEARES05Label.Name = "FEARES05Label"
        Me.FEARES05Label.Size = New System.Drawing.Size(16, 13)
        Me.FEARES05Label.TabIndex = 5
        Me.FEARES05Label.Text = "---"
        '
        'FEARES04Label
        '
        Me.FEARES04Label.AutoSize = True
        Me.FEARES04Label.Location = New System.Drawing.Point(14, 60)
        Me.FEARES04Label.Name = "FEARES04Label"
        Me.FEARES04Label.Size = New System.Drawing.Size(16, 13)
        Me.FEARES04Label.TabIndex = 3
        Me.FEARES04Label.Text = "---"
        '
        'FEARES03Label
        '
        Me.FEARES03Label.AutoSize = True
        Me.FEARES03Label.Location = New System.Drawing.Point(14, 45)
        Me.FEARES03Label.Name = "FEARES03Label"
        Me.FEARES03Label.Size = New System.Drawing.Size(16, 13)
        Me.FEARES03Label.TabIndex = 4
        Me.FEARES03Label.Text = "---"
        '
        'FEARES02Label
        '
        Me.FEARES02Label.AutoSize = True
        Me.FEARES02Label.Location = New System.Drawing.Point(14, 30)
        Me.FEARES02Label.Name = "FEARES02Label"
        Me.FEARES02Label.Size = New System.Drawing.Size(16, 13)
        Me.FEARES02Label.TabIndex = 3
        Me.FEARES02Label.Text = "---"
        '
        'FEARES01Label
        '
        Me.FEARES01Label.AutoSize = True
        Me.FEARES01Label.Location = New System.Drawing.Point(14, 15)
        Me.FEARES01Label.Name = "FEARES01Label"
        Me.FEARES01Label.Size = New System.Drawing.Size(16, 13)
        Me.FEARES01Label.TabIndex = 0
        Me.FEARES01Label.Text = "---"
        '
        'PageSetupDialog1
        '
        Me.PageSetupDialog1.Document = Me.PrintDocument1
        '
        'PrintDocument1
        '
        Me.PrintDocument1.DocumentName = "Main_Results"
        '
        'PrintDialog1
        '
        Me.PrintDialog1.AllowCurrentPage = True
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPreview
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'Principale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(851, 524)
        Me.Controls.Add(Me.FEARESPanel)
        Me.Controls.Add(Me.PreviousPhase)
        Me.Controls.Add(Me.NextPhase)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(100, 100)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Principale"
        Me.Text = "FEAGeotech - Finite Element Analysis of Slopes"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.FEARESPanel.ResumeLayout(False)
        Me.FEARESPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalysisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbsoluteSettlementsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RelativeSettlementsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SlopeProfileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MAXSettlementsVsSafetyFactorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WorkingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripCompareAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripAnimation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintFormToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackToFEASlopeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnimationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NextPhase As System.Windows.Forms.Button
    Friend WithEvents PreviousPhase As System.Windows.Forms.Button
    Friend WithEvents FEARESPanel As System.Windows.Forms.Panel
    Friend WithEvents FEARES04Label As System.Windows.Forms.Label
    Friend WithEvents FEARES03Label As System.Windows.Forms.Label
    Friend WithEvents FEARES02Label As System.Windows.Forms.Label
    Friend WithEvents FEARES01Label As System.Windows.Forms.Label
    Friend WithEvents FEARES05Label As System.Windows.Forms.Label
    Friend WithEvents FEARES06Label As System.Windows.Forms.Label
    Friend WithEvents ScalingFactorForDisplacementsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents ResoluctionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HighToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MediumToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RelaviveSettlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbsoluteSettlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintSynthOutputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
