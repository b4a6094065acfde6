Namespace drareno
Partial Class SpcmsMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents Label_07 As System.Windows.Forms.Label
    Friend WithEvents Label_35 As System.Windows.Forms.Label
    Friend WithEvents ButtonSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label_36 As System.Windows.Forms.Label
    Friend WithEvents Label_2A As System.Windows.Forms.Label
    Friend WithEvents Label_47 As System.Windows.Forms.Label
    Friend WithEvents Label_08 As System.Windows.Forms.Label
    Friend WithEvents ButtonPart As System.Windows.Forms.Button
End Class
End Namespace
