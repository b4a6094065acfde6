Namespace drareno
Partial Class ItemCheck
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuExportToHTML As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents editEToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents styleTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents helpHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuQuit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 边框ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNoline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLeftline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRightline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTopline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFootline As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 对齐方式ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuForeColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBackColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAlign_LeftCenter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAlign_LeftTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAlign_LeftBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAlign_CenterTop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAlign_CenterCenter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAlign_CenterBottom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAlign_RightTop As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
