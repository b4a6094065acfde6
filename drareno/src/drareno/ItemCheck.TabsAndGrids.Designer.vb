Namespace drareno
Partial Class ItemCheck
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuAlign_RightCenter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAlign_RightBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSetWrapText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCancelWrapText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExportToPDF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents helpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonOutForm As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents mnuUnmerge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuInsertRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInsertCol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteCol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCleatformat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCleatText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCleatAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRows As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCols As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMerge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents savemobelTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Grid1 As FlexCell.Grid
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Grid2 As FlexCell.Grid
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents DelTempl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents Tool01 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tool02 As System.Windows.Forms.ToolStripButton
End Class
End Namespace
