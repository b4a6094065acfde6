Namespace drareno
Partial Class SpcmsMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents LinkLabel7 As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelJXTJ As System.Windows.Forms.Panel
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents loadSetted As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LinkLabelJCGL As System.Windows.Forms.LinkLabel
    Friend WithEvents ItemDCEdieTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GBBPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBoxHw As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxWoman As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMan As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButtonT As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonI As System.Windows.Forms.RadioButton
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents LinkLabel18 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label_46 As System.Windows.Forms.Label
    Friend WithEvents Label_45 As System.Windows.Forms.Label
    Friend WithEvents Label_06 As System.Windows.Forms.Label
    Friend WithEvents Label_34 As System.Windows.Forms.Label
    Friend WithEvents Label_44 As System.Windows.Forms.Label
    Friend WithEvents Label_43 As System.Windows.Forms.Label
    Friend WithEvents Label_26 As System.Windows.Forms.Label
    Friend WithEvents Label_42 As System.Windows.Forms.Label
    Friend WithEvents Label_41 As System.Windows.Forms.Label
    Friend WithEvents Label_33 As System.Windows.Forms.Label
    Friend WithEvents Label_32 As System.Windows.Forms.Label
    Friend WithEvents Label_27 As System.Windows.Forms.Label
    Friend WithEvents Label_31 As System.Windows.Forms.Label
    Friend WithEvents Label_25 As System.Windows.Forms.Label
    Friend WithEvents Label_24 As System.Windows.Forms.Label
    Friend WithEvents Label_23 As System.Windows.Forms.Label
    Friend WithEvents Label_22 As System.Windows.Forms.Label
    Friend WithEvents Label_21 As System.Windows.Forms.Label
    Friend WithEvents Label_29 As System.Windows.Forms.Label
    Friend WithEvents Label_28 As System.Windows.Forms.Label
    Friend WithEvents Label_14 As System.Windows.Forms.Label
End Class
End Namespace
