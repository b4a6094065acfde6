Namespace drareno
Partial Class SpcmsMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents LinkLabel15 As System.Windows.Forms.LinkLabel
    Friend WithEvents PeldafenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YDHGLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bsxxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents statusBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FoldersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents XMQDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CJLRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FZCJToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DWJFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PJLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QQGLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FZGLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fzxmglToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents jlglToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dwglToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents xmtbToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zxcxdToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents toexcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents inexcelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ckbmbToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents setxdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents zxcToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YDHJLGLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InputLSJLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SysItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ACANITEMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileWordMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button02 As System.Windows.Forms.Button
    Friend WithEvents Button01 As System.Windows.Forms.Button
End Class
End Namespace
