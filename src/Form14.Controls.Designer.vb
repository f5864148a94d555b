Partial Class Form14
    Inherits System.Windows.Forms.Form

    Friend WithEvents LinkLabel40 As ALNOTOR.LinkLabelEx
    Friend WithEvents LinkLabel24 As ALNOTOR.LinkLabelEx
    Friend WithEvents LinkLabel22 As ALNOTOR.LinkLabelEx
    Friend WithEvents LinkLabel20 As ALNOTOR.LinkLabelEx
    Friend WithEvents LinkLabel19 As ALNOTOR.LinkLabelEx
    Friend WithEvents LinkLabel45 As System.Windows.Forms.LinkLabel
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents LinkLabel21 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2b As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel1b As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox43 As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkLabel3 As ALNOTOR.LinkLabelEx
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel5 As ALNOTOR.LinkLabelEx
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents PBar1 As ALNOTOR.PBar
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList14 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExpandAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollapsAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LinkLabel7 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel8 As System.Windows.Forms.LinkLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ListView8 As ALNOTOR.ListViewEx
    Friend WithEvents GroupBox4 As ALNOTOR.GroupBoxEx
    Friend WithEvents GroupBox6 As ALNOTOR.GroupBoxEx
    Friend WithEvents GroupBox2 As ALNOTOR.GroupBoxEx
    Friend WithEvents GroupBox5 As ALNOTOR.GroupBoxEx
    Friend WithEvents GroupBox11 As ALNOTOR.GroupBoxEx
    Friend WithEvents GroupBox7 As ALNOTOR.GroupBoxEx
    Friend WithEvents GroupBox1 As ALNOTOR.GroupBoxEx

End Class
