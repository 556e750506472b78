<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEAInput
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
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EndToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VisualizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToleranceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ControlloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChangeElementsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TriangoloToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ActionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZoomAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZoomInToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZoomOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZoomWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckMeshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RunFEAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.EditToolStripMenuItem, Me.ActionToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1016, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.NewToolStripMenuItem, Me.EndToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Text = "File"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.NewToolStripMenuItem.Text = "New"
        '
        'EndToolStripMenuItem
        '
        Me.EndToolStripMenuItem.Name = "EndToolStripMenuItem"
        Me.EndToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.EndToolStripMenuItem.Text = "End"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VisualizeToolStripMenuItem, Me.ToleranceToolStripMenuItem, Me.ControlloToolStripMenuItem})
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'VisualizeToolStripMenuItem
        '
        Me.VisualizeToolStripMenuItem.Name = "VisualizeToolStripMenuItem"
        Me.VisualizeToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.VisualizeToolStripMenuItem.Text = "Visualize"
        '
        'ToleranceToolStripMenuItem
        '
        Me.ToleranceToolStripMenuItem.Name = "ToleranceToolStripMenuItem"
        Me.ToleranceToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ToleranceToolStripMenuItem.Text = "Tolerance"
        '
        'ControlloToolStripMenuItem
        '
        Me.ControlloToolStripMenuItem.Name = "ControlloToolStripMenuItem"
        Me.ControlloToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ControlloToolStripMenuItem.Text = "Model Counts"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem, Me.ChangeElementsToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.TriangoloToolStripMenuItem, Me.UndoToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.AddToolStripMenuItem.Text = "Add"
        '
        'ChangeElementsToolStripMenuItem
        '
        Me.ChangeElementsToolStripMenuItem.Name = "ChangeElementsToolStripMenuItem"
        Me.ChangeElementsToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ChangeElementsToolStripMenuItem.Text = "Change Elements"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'TriangoloToolStripMenuItem
        '
        Me.TriangoloToolStripMenuItem.Name = "TriangoloToolStripMenuItem"
        Me.TriangoloToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.TriangoloToolStripMenuItem.Text = "Single Triangle"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.UndoToolStripMenuItem.Text = "Undo"
        '
        'ActionToolStripMenuItem
        '
        Me.ActionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZoomAllToolStripMenuItem, Me.ZoomInToolStripMenuItem, Me.ZoomOutToolStripMenuItem, Me.ZoomWindowToolStripMenuItem, Me.CheckMeshToolStripMenuItem, Me.RunFEAToolStripMenuItem})
        Me.ActionToolStripMenuItem.Name = "ActionToolStripMenuItem"
        Me.ActionToolStripMenuItem.Text = "Action"
        '
        'ZoomAllToolStripMenuItem
        '
        Me.ZoomAllToolStripMenuItem.Name = "ZoomAllToolStripMenuItem"
        Me.ZoomAllToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ZoomAllToolStripMenuItem.Text = "Zoom All"
        '
        'ZoomInToolStripMenuItem
        '
        Me.ZoomInToolStripMenuItem.Name = "ZoomInToolStripMenuItem"
        Me.ZoomInToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ZoomInToolStripMenuItem.Text = "Zoom In"
        '
        'ZoomOutToolStripMenuItem
        '
        Me.ZoomOutToolStripMenuItem.Name = "ZoomOutToolStripMenuItem"
        Me.ZoomOutToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ZoomOutToolStripMenuItem.Text = "Zoom Out"
        '
        'ZoomWindowToolStripMenuItem
        '
        Me.ZoomWindowToolStripMenuItem.Name = "ZoomWindowToolStripMenuItem"
        Me.ZoomWindowToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ZoomWindowToolStripMenuItem.Text = "Zoom Window"
        '
        'CheckMeshToolStripMenuItem
        '
        Me.CheckMeshToolStripMenuItem.Name = "CheckMeshToolStripMenuItem"
        Me.CheckMeshToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.CheckMeshToolStripMenuItem.Text = "Check Mesh"
        '
        'RunFEAToolStripMenuItem
        '
        Me.RunFEAToolStripMenuItem.Name = "RunFEAToolStripMenuItem"
        Me.RunFEAToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.RunFEAToolStripMenuItem.Text = "Run FEA"
        Me.RunFEAToolStripMenuItem.Enabled = False
        '
        'FEAInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1016, 700)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FEAInput"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FEA Slope - 2013 - Finite Element Analysis of Slopes - Input"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VisualizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToleranceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ControlloToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangeElementsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TriangoloToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomInToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZoomWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckMeshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RunFEAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
