Namespace drareno
Partial Class Itemprocess
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBox_Num As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBox_C_Num As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStripButton_num_set As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelCheck_NUm As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menu_weiji As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menu_fangui As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer7 As System.Windows.Forms.SplitContainer
    Friend WithEvents Btn_end As System.Windows.Forms.Button
    Friend WithEvents Btn_first As System.Windows.Forms.Button
    Friend WithEvents Btn_next As System.Windows.Forms.Button
    Friend WithEvents Btn_back As System.Windows.Forms.Button
    Friend WithEvents CheckBox_team As System.Windows.Forms.CheckBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Labe_allteam As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents go_num As System.Windows.Forms.ComboBox
    Friend WithEvents Netlabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel11 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel9 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel8 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Promotion_typeLine As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents net_state As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripMenuJZItem As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents Stujz As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tuantiJZ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel12 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Tool_ItemPXFS As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripMenuItemDX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSX As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tool_ItemSJGS As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents Promotion_type As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Menu_DQ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_DNS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Menu_DNF As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
