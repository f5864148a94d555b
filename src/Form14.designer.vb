Partial Class Form14
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.SettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExpandAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CollapsAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList14 = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox4 = New ALNOTOR.GroupBoxEx()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.LinkLabel5 = New ALNOTOR.LinkLabelEx()
        Me.LinkLabel3 = New ALNOTOR.LinkLabelEx()
        Me.LinkLabel40 = New ALNOTOR.LinkLabelEx()
        Me.LinkLabel24 = New ALNOTOR.LinkLabelEx()
        Me.LinkLabel22 = New ALNOTOR.LinkLabelEx()
        Me.LinkLabel20 = New ALNOTOR.LinkLabelEx()
        Me.LinkLabel19 = New ALNOTOR.LinkLabelEx()
        Me.GroupBox1 = New ALNOTOR.GroupBoxEx()
        Me.ComboBox10 = New System.Windows.Forms.ComboBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.ComboBox9 = New System.Windows.Forms.ComboBox()
        Me.LabelEx4 = New ALNOTOR.LabelEx()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.LabelEx2 = New ALNOTOR.LabelEx()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.LabelEx3 = New ALNOTOR.LabelEx()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.LabelEx1 = New ALNOTOR.LabelEx()
        Me.CheckBox1 = New ALNOTOR.CheckBoxEx()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PBar1 = New ALNOTOR.PBar()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New ALNOTOR.LabelEx()
        Me.TrackBar3 = New ALNOTOR.TrackBarEx()
        Me.TrackBar2 = New ALNOTOR.TrackBarEx()
        Me.TrackBar1 = New ALNOTOR.TrackBarEx()
        Me.Label5 = New ALNOTOR.LabelEx()
        Me.Label3 = New ALNOTOR.LabelEx()
        Me.CheckBox6 = New ALNOTOR.CheckBoxEx()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New ALNOTOR.LabelEx()
        Me.GroupBox6 = New ALNOTOR.GroupBoxEx()
        Me.TreeView1 = New ALNOTOR.TreeViewEx()
        Me.LinkLabel45 = New System.Windows.Forms.LinkLabel()
        Me.GroupBox2 = New ALNOTOR.GroupBoxEx()
        Me.LinkLabel114 = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New ALNOTOR.LabelEx()
        Me.CheckBox13 = New ALNOTOR.CheckBoxEx()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.Label28 = New ALNOTOR.LabelEx()
        Me.CheckBox16 = New ALNOTOR.CheckBoxEx()
        Me.CheckBox29 = New ALNOTOR.CheckBoxEx()
        Me.Label55 = New ALNOTOR.LabelEx()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.GroupBox5 = New ALNOTOR.GroupBoxEx()
        Me.LinkLabel8 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.ListView1 = New ALNOTOR.ListViewEx()
        Me.Label6 = New ALNOTOR.LabelEx()
        Me.CheckBox5 = New ALNOTOR.CheckBoxEx()
        Me.CheckBox3 = New ALNOTOR.CheckBoxEx()
        Me.Label52 = New ALNOTOR.LabelEx()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.CheckBox31 = New ALNOTOR.CheckBoxEx()
        Me.Label53 = New ALNOTOR.LabelEx()
        Me.LinkLabel21 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2b = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel1b = New System.Windows.Forms.LinkLabel()
        Me.GroupBox11 = New ALNOTOR.GroupBoxEx()
        Me.Label9 = New ALNOTOR.LabelEx()
        Me.RadioButton3 = New ALNOTOR.RadioButtonEx()
        Me.RadioButton2 = New ALNOTOR.RadioButtonEx()
        Me.RadioButton1 = New ALNOTOR.RadioButtonEx()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Label64 = New ALNOTOR.LabelEx()
        Me.PictureBox43 = New System.Windows.Forms.PictureBox()
        Me.Label62 = New ALNOTOR.LabelEx()
        Me.NumericUpDown2 = New ALNOTOR.NumericUpDownEx()
        Me.CheckBox36 = New ALNOTOR.CheckBoxEx()
        Me.CheckBox35 = New ALNOTOR.CheckBoxEx()
        Me.CheckBox34 = New ALNOTOR.CheckBoxEx()
        Me.CheckBox33 = New ALNOTOR.CheckBoxEx()
        Me.Label59 = New ALNOTOR.LabelEx()
        Me.NumericUpDown1 = New ALNOTOR.NumericUpDownEx()
        Me.CheckBox32 = New ALNOTOR.CheckBoxEx()
        Me.GroupBox7 = New ALNOTOR.GroupBoxEx()
        Me.ListView8 = New ALNOTOR.ListViewEx()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem11, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripSeparator1, Me.ToolStripMenuItem7, Me.ToolStripSeparator5, Me.SettingToolStripMenuItem, Me.ToolStripSeparator2, Me.ExpandAllToolStripMenuItem, Me.CollapsAllToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(141, 204)
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Enabled = False
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(140, 26)
        Me.ToolStripMenuItem11.Text = "---"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(140, 26)
        Me.ToolStripMenuItem5.Text = "Select All"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(140, 26)
        Me.ToolStripMenuItem6.Text = "Deselect All"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(137, 6)
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(140, 26)
        Me.ToolStripMenuItem7.Text = "Default"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(137, 6)
        '
        'SettingToolStripMenuItem
        '
        Me.SettingToolStripMenuItem.Image = My.Resources.Resources.Ft20
        Me.SettingToolStripMenuItem.Name = "SettingToolStripMenuItem"
        Me.SettingToolStripMenuItem.Size = New System.Drawing.Size(140, 26)
        Me.SettingToolStripMenuItem.Text = "Setting"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(137, 6)
        '
        'ExpandAllToolStripMenuItem
        '
        Me.ExpandAllToolStripMenuItem.Name = "ExpandAllToolStripMenuItem"
        Me.ExpandAllToolStripMenuItem.Size = New System.Drawing.Size(140, 26)
        Me.ExpandAllToolStripMenuItem.Text = "Expand All"
        '
        'CollapsAllToolStripMenuItem
        '
        Me.CollapsAllToolStripMenuItem.Name = "CollapsAllToolStripMenuItem"
        Me.CollapsAllToolStripMenuItem.Size = New System.Drawing.Size(140, 26)
        Me.CollapsAllToolStripMenuItem.Text = "Collapse All"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripSeparator3, Me.ToolStripMenuItem3})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(136, 76)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(135, 22)
        Me.ToolStripMenuItem1.Text = "Select All"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(135, 22)
        Me.ToolStripMenuItem2.Text = "Deselect All"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(132, 6)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(135, 22)
        Me.ToolStripMenuItem3.Text = "Default"
        '
        'ImageList14
        '
        Me.ImageList14.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList14.ImageSize = New System.Drawing.Size(20, 20)
        Me.ImageList14.TransparentColor = System.Drawing.Color.Transparent
        '
        'Timer1
        '
        Me.Timer1.Interval = 700
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.BorderColor = System.Drawing.Color.Gainsboro
        Me.GroupBox4.Controls.Add(Me.PictureBox9)
        Me.GroupBox4.Controls.Add(Me.LinkLabel5)
        Me.GroupBox4.Controls.Add(Me.LinkLabel3)
        Me.GroupBox4.Controls.Add(Me.LinkLabel40)
        Me.GroupBox4.Controls.Add(Me.LinkLabel24)
        Me.GroupBox4.Controls.Add(Me.LinkLabel22)
        Me.GroupBox4.Controls.Add(Me.LinkLabel20)
        Me.GroupBox4.Controls.Add(Me.LinkLabel19)
        Me.GroupBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(213, 470)
        Me.GroupBox4.TabIndex = 62
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Tag = ""
        '
        'PictureBox9
        '
        Me.PictureBox9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox9.Location = New System.Drawing.Point(102, 431)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(38, 38)
        Me.PictureBox9.TabIndex = 55
        Me.PictureBox9.TabStop = False
        '
        'LinkLabel5
        '
        Me.LinkLabel5.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel5.BackColor = System.Drawing.Color.White
        Me.LinkLabel5.Font = New System.Drawing.Font("Segoe UI Variable Text", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LinkLabel5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel5.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel5.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel5.Location = New System.Drawing.Point(1, 230)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.LinkLabel5.ShowMoveRect = True
        Me.LinkLabel5.ShowSelectRect = True
        Me.LinkLabel5.Size = New System.Drawing.Size(211, 34)
        Me.LinkLabel5.TabIndex = 54
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Tag = "441"
        Me.LinkLabel5.Text = "One Click Scan"
        Me.LinkLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel5.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'LinkLabel3
        '
        Me.LinkLabel3.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel3.BackColor = System.Drawing.Color.White
        Me.LinkLabel3.Font = New System.Drawing.Font("Segoe UI Variable Text", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LinkLabel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Location = New System.Drawing.Point(1, 275)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.LinkLabel3.ShowMoveRect = True
        Me.LinkLabel3.ShowSelectRect = True
        Me.LinkLabel3.Size = New System.Drawing.Size(211, 34)
        Me.LinkLabel3.TabIndex = 53
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Tag = "427"
        Me.LinkLabel3.Text = "UI"
        Me.LinkLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel3.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'LinkLabel40
        '
        Me.LinkLabel40.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel40.BackColor = System.Drawing.Color.White
        Me.LinkLabel40.Font = New System.Drawing.Font("Segoe UI Variable Text", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LinkLabel40.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel40.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel40.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel40.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel40.Location = New System.Drawing.Point(1, 190)
        Me.LinkLabel40.Name = "LinkLabel40"
        Me.LinkLabel40.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.LinkLabel40.ShowMoveRect = True
        Me.LinkLabel40.ShowSelectRect = True
        Me.LinkLabel40.Size = New System.Drawing.Size(211, 34)
        Me.LinkLabel40.TabIndex = 52
        Me.LinkLabel40.TabStop = True
        Me.LinkLabel40.Tag = "228"
        Me.LinkLabel40.Text = "One Click Scan"
        Me.LinkLabel40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel40.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'LinkLabel24
        '
        Me.LinkLabel24.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel24.BackColor = System.Drawing.Color.White
        Me.LinkLabel24.Font = New System.Drawing.Font("Segoe UI Variable Text", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LinkLabel24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel24.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel24.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel24.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel24.Location = New System.Drawing.Point(1, 148)
        Me.LinkLabel24.Name = "LinkLabel24"
        Me.LinkLabel24.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.LinkLabel24.ShowMoveRect = True
        Me.LinkLabel24.ShowSelectRect = True
        Me.LinkLabel24.Size = New System.Drawing.Size(211, 34)
        Me.LinkLabel24.TabIndex = 48
        Me.LinkLabel24.TabStop = True
        Me.LinkLabel24.Tag = "204"
        Me.LinkLabel24.Text = "History Cleaner"
        Me.LinkLabel24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel24.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'LinkLabel22
        '
        Me.LinkLabel22.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel22.BackColor = System.Drawing.Color.White
        Me.LinkLabel22.Font = New System.Drawing.Font("Segoe UI Variable Text", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LinkLabel22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel22.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel22.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel22.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel22.Location = New System.Drawing.Point(1, 106)
        Me.LinkLabel22.Name = "LinkLabel22"
        Me.LinkLabel22.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.LinkLabel22.ShowMoveRect = True
        Me.LinkLabel22.ShowSelectRect = True
        Me.LinkLabel22.Size = New System.Drawing.Size(211, 34)
        Me.LinkLabel22.TabIndex = 46
        Me.LinkLabel22.TabStop = True
        Me.LinkLabel22.Tag = "203"
        Me.LinkLabel22.Text = "Disk Cleaner"
        Me.LinkLabel22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel22.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'LinkLabel20
        '
        Me.LinkLabel20.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel20.BackColor = System.Drawing.Color.White
        Me.LinkLabel20.Font = New System.Drawing.Font("Segoe UI Variable Text", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LinkLabel20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel20.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel20.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel20.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel20.Location = New System.Drawing.Point(1, 63)
        Me.LinkLabel20.Name = "LinkLabel20"
        Me.LinkLabel20.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.LinkLabel20.ShowMoveRect = True
        Me.LinkLabel20.ShowSelectRect = True
        Me.LinkLabel20.Size = New System.Drawing.Size(211, 34)
        Me.LinkLabel20.TabIndex = 44
        Me.LinkLabel20.TabStop = True
        Me.LinkLabel20.Tag = "202"
        Me.LinkLabel20.Text = "Registry Cleaner"
        Me.LinkLabel20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel20.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'LinkLabel19
        '
        Me.LinkLabel19.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel19.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.LinkLabel19.Font = New System.Drawing.Font("Segoe UI Variable Text", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LinkLabel19.ForeColor = System.Drawing.Color.Black
        Me.LinkLabel19.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel19.isSelectedItem = True
        Me.LinkLabel19.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.LinkLabel19.LinkColor = System.Drawing.Color.MintCream
        Me.LinkLabel19.Location = New System.Drawing.Point(1, 21)
        Me.LinkLabel19.Name = "LinkLabel19"
        Me.LinkLabel19.Padding = New System.Windows.Forms.Padding(35, 0, 0, 0)
        Me.LinkLabel19.ShowMoveRect = True
        Me.LinkLabel19.ShowSelectRect = True
        Me.LinkLabel19.Size = New System.Drawing.Size(211, 34)
        Me.LinkLabel19.TabIndex = 43
        Me.LinkLabel19.TabStop = True
        Me.LinkLabel19.Tag = "100"
        Me.LinkLabel19.Text = "General"
        Me.LinkLabel19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel19.VisitedLinkColor = System.Drawing.Color.White
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BorderColor = System.Drawing.Color.Gainsboro
        Me.GroupBox1.Controls.Add(Me.ComboBox10)
        Me.GroupBox1.Controls.Add(Me.PictureBox10)
        Me.GroupBox1.Controls.Add(Me.ComboBox9)
        Me.GroupBox1.Controls.Add(Me.LabelEx4)
        Me.GroupBox1.Controls.Add(Me.PictureBox8)
        Me.GroupBox1.Controls.Add(Me.PictureBox7)
        Me.GroupBox1.Controls.Add(Me.LabelEx2)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.ComboBox8)
        Me.GroupBox1.Controls.Add(Me.PictureBox6)
        Me.GroupBox1.Controls.Add(Me.LabelEx3)
        Me.GroupBox1.Controls.Add(Me.PictureBox5)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.ComboBox5)
        Me.GroupBox1.Controls.Add(Me.ComboBox2)
        Me.GroupBox1.Controls.Add(Me.LabelEx1)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.PictureBox3)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.PBar1)
        Me.GroupBox1.Controls.Add(Me.ComboBox4)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.TrackBar3)
        Me.GroupBox1.Controls.Add(Me.TrackBar2)
        Me.GroupBox1.Controls.Add(Me.TrackBar1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.CheckBox6)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(224, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(673, 470)
        Me.GroupBox1.TabIndex = 72
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "427"
        Me.GroupBox1.Text = "UI"
        Me.GroupBox1.UseCompatibleTextRendering = True
        Me.GroupBox1.Visible = False
        '
        'ComboBox10
        '
        Me.ComboBox10.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox10.FormattingEnabled = True
        Me.ComboBox10.Items.AddRange(New Object() {"Microsoft Sans Serif", "Segoe UI", "Segoe UI Variable Display", "Segoe UI Variable Text", "Segoe UI Variable Small"})
        Me.ComboBox10.Location = New System.Drawing.Point(281, 333)
        Me.ComboBox10.Name = "ComboBox10"
        Me.ComboBox10.Size = New System.Drawing.Size(196, 23)
        Me.ComboBox10.TabIndex = 90
        '
        'PictureBox10
        '
        Me.PictureBox10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox10.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox10.Location = New System.Drawing.Point(12, 283)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(642, 1)
        Me.PictureBox10.TabIndex = 89
        Me.PictureBox10.TabStop = False
        '
        'ComboBox9
        '
        Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9.FormattingEnabled = True
        Me.ComboBox9.Items.AddRange(New Object() {"Small", "Medium", "Large"})
        Me.ComboBox9.Location = New System.Drawing.Point(31, 333)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(153, 23)
        Me.ComboBox9.TabIndex = 88
        '
        'LabelEx4
        '
        Me.LabelEx4.AutoSize = True
        Me.LabelEx4.Location = New System.Drawing.Point(18, 304)
        Me.LabelEx4.Name = "LabelEx4"
        Me.LabelEx4.Size = New System.Drawing.Size(34, 15)
        Me.LabelEx4.TabIndex = 87
        Me.LabelEx4.Tag = "449"
        Me.LabelEx4.Text = "Font:"
        '
        'PictureBox8
        '
        Me.PictureBox8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox8.Location = New System.Drawing.Point(192, 60)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox8.TabIndex = 86
        Me.PictureBox8.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.BackColor = System.Drawing.Color.CadetBlue
        Me.PictureBox7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox7.Location = New System.Drawing.Point(544, 65)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(14, 14)
        Me.PictureBox7.TabIndex = 85
        Me.PictureBox7.TabStop = False
        '
        'LabelEx2
        '
        Me.LabelEx2.AutoSize = True
        Me.LabelEx2.Location = New System.Drawing.Point(443, 33)
        Me.LabelEx2.Name = "LabelEx2"
        Me.LabelEx2.Size = New System.Drawing.Size(74, 15)
        Me.LabelEx2.TabIndex = 84
        Me.LabelEx2.Tag = "178"
        Me.LabelEx2.Text = "Border color"
        '
        'Button2
        '
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Button2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(566, 62)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(32, 21)
        Me.Button2.TabIndex = 83
        Me.Button2.Text = "••"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ComboBox8
        '
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Items.AddRange(New Object() {"System", "Green", "Blue", "Purple", "USER"})
        Me.ComboBox8.Location = New System.Drawing.Point(457, 61)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(79, 23)
        Me.ComboBox8.TabIndex = 82
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.CadetBlue
        Me.PictureBox6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox6.Location = New System.Drawing.Point(368, 65)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(14, 14)
        Me.PictureBox6.TabIndex = 81
        Me.PictureBox6.TabStop = False
        '
        'LabelEx3
        '
        Me.LabelEx3.AutoSize = True
        Me.LabelEx3.Location = New System.Drawing.Point(267, 33)
        Me.LabelEx3.Name = "LabelEx3"
        Me.LabelEx3.Size = New System.Drawing.Size(81, 15)
        Me.LabelEx3.TabIndex = 77
        Me.LabelEx3.Tag = "177"
        Me.LabelEx3.Text = "Window color"
        '
        'PictureBox5
        '
        Me.PictureBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox5.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox5.Location = New System.Drawing.Point(12, 192)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(642, 1)
        Me.PictureBox5.TabIndex = 75
        Me.PictureBox5.TabStop = False
        '
        'Button3
        '
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Button3.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Location = New System.Drawing.Point(390, 62)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(32, 21)
        Me.Button3.TabIndex = 74
        Me.Button3.Text = "••"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Items.AddRange(New Object() {"System", "Gray", "Green", "Blue", "Purple", "USER"})
        Me.ComboBox5.Location = New System.Drawing.Point(281, 61)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(79, 23)
        Me.ComboBox5.TabIndex = 70
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Classic", "Modern", "Classic & Sidebar", "Modern & Sidebar"})
        Me.ComboBox2.Location = New System.Drawing.Point(31, 61)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(153, 23)
        Me.ComboBox2.TabIndex = 68
        '
        'LabelEx1
        '
        Me.LabelEx1.AutoSize = True
        Me.LabelEx1.Location = New System.Drawing.Point(18, 33)
        Me.LabelEx1.Name = "LabelEx1"
        Me.LabelEx1.Size = New System.Drawing.Size(46, 15)
        Me.LabelEx1.TabIndex = 67
        Me.LabelEx1.Tag = "176"
        Me.LabelEx1.Text = "Theme"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(31, 417)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(159, 19)
        Me.CheckBox1.TabIndex = 65
        Me.CheckBox1.Tag = "400"
        Me.CheckBox1.Text = "Remember window size"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox3.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox3.Location = New System.Drawing.Point(12, 374)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(642, 1)
        Me.PictureBox3.TabIndex = 64
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Location = New System.Drawing.Point(12, 101)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(642, 1)
        Me.PictureBox2.TabIndex = 63
        Me.PictureBox2.TabStop = False
        '
        'Button1
        '
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.WhiteSmoke
        Me.Button1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.WhiteSmoke
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(383, 240)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(32, 21)
        Me.Button1.TabIndex = 49
        Me.Button1.Text = "••"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PBar1
        '
        Me.PBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.PBar1.ForeColor = System.Drawing.Color.DimGray
        Me.PBar1.Location = New System.Drawing.Point(281, 248)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(87, 9)
        Me.PBar1.TabIndex = 48
        Me.PBar1.Value = 100
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"Dark", "Green", "Blue", "Purple", "USER"})
        Me.ComboBox4.Location = New System.Drawing.Point(31, 242)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(153, 23)
        Me.ComboBox4.TabIndex = 47
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(18, 213)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(110, 15)
        Me.Label8.TabIndex = 46
        Me.Label8.Tag = "450"
        Me.Label8.Text = "Progress bar color:"
        '
        'TrackBar3
        '
        Me.TrackBar3.AutoSize = False
        Me.TrackBar3.Location = New System.Drawing.Point(345, 120)
        Me.TrackBar3.Maximum = 25
        Me.TrackBar3.Minimum = -100
        Me.TrackBar3.Name = "TrackBar3"
        Me.TrackBar3.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar3.Size = New System.Drawing.Size(20, 50)
        Me.TrackBar3.TabIndex = 40
        Me.TrackBar3.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'TrackBar2
        '
        Me.TrackBar2.AutoSize = False
        Me.TrackBar2.Location = New System.Drawing.Point(313, 120)
        Me.TrackBar2.Maximum = 50
        Me.TrackBar2.Minimum = -100
        Me.TrackBar2.Name = "TrackBar2"
        Me.TrackBar2.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar2.Size = New System.Drawing.Size(20, 50)
        Me.TrackBar2.TabIndex = 39
        Me.TrackBar2.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.Location = New System.Drawing.Point(280, 120)
        Me.TrackBar1.Maximum = 180
        Me.TrackBar1.Minimum = -180
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar1.Size = New System.Drawing.Size(20, 50)
        Me.TrackBar1.TabIndex = 38
        Me.TrackBar1.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(232, 168)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(179, 18)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "H: 10;  S: 55;  L: 50;"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 392)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 15)
        Me.Label3.TabIndex = 26
        Me.Label3.Tag = "446"
        Me.Label3.Text = "Others"
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(31, 443)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(222, 19)
        Me.CheckBox6.TabIndex = 25
        Me.CheckBox6.Tag = "447"
        Me.CheckBox6.Text = "Disable auto-stretch columns in lists"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Default", "Flat Gray", "Green", "Purple", "USER"})
        Me.ComboBox1.Location = New System.Drawing.Point(31, 147)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(153, 23)
        Me.ComboBox1.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 119)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 15)
        Me.Label1.TabIndex = 13
        Me.Label1.Tag = "428"
        Me.Label1.Text = "Header picture:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.BorderColor = System.Drawing.Color.Gainsboro
        Me.GroupBox6.Controls.Add(Me.TreeView1)
        Me.GroupBox6.Controls.Add(Me.LinkLabel45)
        Me.GroupBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(224, 12)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox6.Size = New System.Drawing.Size(673, 470)
        Me.GroupBox6.TabIndex = 64
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Tag = "203"
        Me.GroupBox6.Text = "Disk Cleaner"
        Me.GroupBox6.Visible = False
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.BackColor = System.Drawing.Color.White
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView1.CheckBoxes = True
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TreeView1.Indent = 19
        Me.TreeView1.ItemHeight = 22
        Me.TreeView1.Location = New System.Drawing.Point(0, 33)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.ShowLines = False
        Me.TreeView1.Size = New System.Drawing.Size(672, 435)
        Me.TreeView1.TabIndex = 88
        '
        'LinkLabel45
        '
        Me.LinkLabel45.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel45.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel45.AutoSize = True
        Me.LinkLabel45.BackColor = System.Drawing.Color.White
        Me.LinkLabel45.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel45.Image = My.Resources.Resources.el
        Me.LinkLabel45.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LinkLabel45.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel45.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel45.Location = New System.Drawing.Point(447, -4)
        Me.LinkLabel45.Name = "LinkLabel45"
        Me.LinkLabel45.Padding = New System.Windows.Forms.Padding(21, 2, 0, 7)
        Me.LinkLabel45.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.LinkLabel45.Size = New System.Drawing.Size(88, 24)
        Me.LinkLabel45.TabIndex = 50
        Me.LinkLabel45.TabStop = True
        Me.LinkLabel45.Tag = "103"
        Me.LinkLabel45.Text = "Ignored list"
        Me.LinkLabel45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LinkLabel45.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BorderColor = System.Drawing.Color.Gainsboro
        Me.GroupBox2.Controls.Add(Me.LinkLabel114)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.CheckBox13)
        Me.GroupBox2.Controls.Add(Me.LinkLabel4)
        Me.GroupBox2.Controls.Add(Me.Label28)
        Me.GroupBox2.Controls.Add(Me.CheckBox16)
        Me.GroupBox2.Controls.Add(Me.CheckBox29)
        Me.GroupBox2.Controls.Add(Me.Label55)
        Me.GroupBox2.Controls.Add(Me.ComboBox6)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(224, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(673, 470)
        Me.GroupBox2.TabIndex = 61
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "100"
        Me.GroupBox2.Text = "General"
        '
        'LinkLabel114
        '
        Me.LinkLabel114.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel114.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel114.BackColor = System.Drawing.Color.White
        Me.LinkLabel114.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LinkLabel114.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel114.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel114.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.LinkLabel114.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel114.Location = New System.Drawing.Point(28, 407)
        Me.LinkLabel114.Name = "LinkLabel114"
        Me.LinkLabel114.Size = New System.Drawing.Size(155, 20)
        Me.LinkLabel114.TabIndex = 52
        Me.LinkLabel114.TabStop = True
        Me.LinkLabel114.Tag = "427"
        Me.LinkLabel114.Text = "UI"
        Me.LinkLabel114.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel114.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 206)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 15)
        Me.Label2.TabIndex = 51
        Me.Label2.Tag = "118"
        Me.Label2.Text = "Backups:"
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(31, 235)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(206, 19)
        Me.CheckBox13.TabIndex = 50
        Me.CheckBox13.Tag = "123"
        Me.CheckBox13.Text = "Creating backups before deleting"
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'LinkLabel4
        '
        Me.LinkLabel4.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel4.BackColor = System.Drawing.Color.White
        Me.LinkLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LinkLabel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel4.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.LinkLabel4.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel4.Location = New System.Drawing.Point(28, 440)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(155, 20)
        Me.LinkLabel4.TabIndex = 49
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Tag = "436"
        Me.LinkLabel4.Text = "Activation Center"
        Me.LinkLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel4.Visible = False
        Me.LinkLabel4.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(18, 107)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(108, 15)
        Me.Label28.TabIndex = 6
        Me.Label28.Tag = "384"
        Me.Label28.Text = "Check for updates:"
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Enabled = False
        Me.CheckBox16.Location = New System.Drawing.Point(31, 163)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(308, 19)
        Me.CheckBox16.TabIndex = 5
        Me.CheckBox16.Tag = "386"
        Me.CheckBox16.Text = "Disable caheck new content if instaled latest version"
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'CheckBox29
        '
        Me.CheckBox29.AutoSize = True
        Me.CheckBox29.Location = New System.Drawing.Point(31, 136)
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox29.Size = New System.Drawing.Size(130, 19)
        Me.CheckBox29.TabIndex = 4
        Me.CheckBox29.Tag = "385"
        Me.CheckBox29.Text = "Auto Check Update"
        Me.CheckBox29.UseVisualStyleBackColor = True
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(18, 33)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(66, 15)
        Me.Label55.TabIndex = 3
        Me.Label55.Text = "Language:"
        '
        'ComboBox6
        '
        Me.ComboBox6.BackColor = System.Drawing.Color.White
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(31, 61)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(248, 23)
        Me.ComboBox6.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.BorderColor = System.Drawing.Color.Gainsboro
        Me.GroupBox5.Controls.Add(Me.LinkLabel8)
        Me.GroupBox5.Controls.Add(Me.LinkLabel7)
        Me.GroupBox5.Controls.Add(Me.PictureBox4)
        Me.GroupBox5.Controls.Add(Me.ListView1)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.CheckBox5)
        Me.GroupBox5.Controls.Add(Me.CheckBox3)
        Me.GroupBox5.Controls.Add(Me.Label52)
        Me.GroupBox5.Controls.Add(Me.ComboBox7)
        Me.GroupBox5.Controls.Add(Me.CheckBox31)
        Me.GroupBox5.Controls.Add(Me.Label53)
        Me.GroupBox5.Controls.Add(Me.LinkLabel21)
        Me.GroupBox5.Controls.Add(Me.LinkLabel2b)
        Me.GroupBox5.Controls.Add(Me.LinkLabel1b)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(224, 12)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(673, 470)
        Me.GroupBox5.TabIndex = 63
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Tag = "202"
        Me.GroupBox5.Text = "Registry Cleaner"
        Me.GroupBox5.UseCompatibleTextRendering = True
        Me.GroupBox5.Visible = False
        '
        'LinkLabel8
        '
        Me.LinkLabel8.ActiveLinkColor = System.Drawing.Color.White
        Me.LinkLabel8.BackColor = System.Drawing.Color.CadetBlue
        Me.LinkLabel8.DisabledLinkColor = System.Drawing.Color.White
        Me.LinkLabel8.ForeColor = System.Drawing.Color.White
        Me.LinkLabel8.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel8.LinkColor = System.Drawing.Color.White
        Me.LinkLabel8.Location = New System.Drawing.Point(306, 337)
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel8.Size = New System.Drawing.Size(72, 19)
        Me.LinkLabel8.TabIndex = 58
        Me.LinkLabel8.TabStop = True
        Me.LinkLabel8.Text = "Premium"
        Me.LinkLabel8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LinkLabel8.Visible = False
        Me.LinkLabel8.VisitedLinkColor = System.Drawing.Color.White
        '
        'LinkLabel7
        '
        Me.LinkLabel7.ActiveLinkColor = System.Drawing.Color.White
        Me.LinkLabel7.BackColor = System.Drawing.Color.CadetBlue
        Me.LinkLabel7.DisabledLinkColor = System.Drawing.Color.White
        Me.LinkLabel7.ForeColor = System.Drawing.Color.White
        Me.LinkLabel7.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel7.LinkColor = System.Drawing.Color.White
        Me.LinkLabel7.Location = New System.Drawing.Point(225, 337)
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.Size = New System.Drawing.Size(72, 19)
        Me.LinkLabel7.TabIndex = 57
        Me.LinkLabel7.TabStop = True
        Me.LinkLabel7.Text = "Premium"
        Me.LinkLabel7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LinkLabel7.Visible = False
        Me.LinkLabel7.VisitedLinkColor = System.Drawing.Color.White
        '
        'PictureBox4
        '
        Me.PictureBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox4.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox4.Location = New System.Drawing.Point(12, 182)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(642, 1)
        Me.PictureBox4.TabIndex = 63
        Me.PictureBox4.TabStop = False
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView1.CheckBoxes = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(23, 34)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(509, 145)
        Me.ListView1.TabIndex = 54
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.List
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(385, 337)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 15)
        Me.Label6.TabIndex = 60
        Me.Label6.Text = "Label6"
        Me.Label6.Visible = False
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(23, 241)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(525, 19)
        Me.CheckBox5.TabIndex = 56
        Me.CheckBox5.Tag = "444"
        Me.CheckBox5.Text = "Exception files and folders without the full path in the categories ActіveX/COM " & _
    "and File Types"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(23, 221)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(150, 19)
        Me.CheckBox3.TabIndex = 55
        Me.CheckBox3.Tag = "440"
        Me.CheckBox3.Text = "Ignore path for log files"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'Label52
        '
        Me.Label52.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label52.ForeColor = System.Drawing.Color.Black
        Me.Label52.Location = New System.Drawing.Point(494, 446)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(172, 17)
        Me.Label52.TabIndex = 53
        Me.Label52.Tag = "171"
        Me.Label52.Text = "*"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ComboBox7
        '
        Me.ComboBox7.BackColor = System.Drawing.Color.White
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(112, 274)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(64, 23)
        Me.ComboBox7.TabIndex = 50
        '
        'CheckBox31
        '
        Me.CheckBox31.AutoSize = True
        Me.CheckBox31.Location = New System.Drawing.Point(23, 201)
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox31.Size = New System.Drawing.Size(157, 19)
        Me.CheckBox31.TabIndex = 52
        Me.CheckBox31.Tag = "169"
        Me.CheckBox31.Text = "Ignore removable drives"
        Me.CheckBox31.UseVisualStyleBackColor = True
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(20, 277)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(82, 15)
        Me.Label53.TabIndex = 51
        Me.Label53.Tag = "117"
        Me.Label53.Text = "Thread count:"
        '
        'LinkLabel21
        '
        Me.LinkLabel21.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel21.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel21.AutoSize = True
        Me.LinkLabel21.BackColor = System.Drawing.Color.White
        Me.LinkLabel21.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel21.Image = My.Resources.Resources.el
        Me.LinkLabel21.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel21.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel21.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel21.Location = New System.Drawing.Point(538, 139)
        Me.LinkLabel21.Name = "LinkLabel21"
        Me.LinkLabel21.Padding = New System.Windows.Forms.Padding(21, 3, 0, 5)
        Me.LinkLabel21.Size = New System.Drawing.Size(88, 23)
        Me.LinkLabel21.TabIndex = 49
        Me.LinkLabel21.TabStop = True
        Me.LinkLabel21.Tag = "103"
        Me.LinkLabel21.Text = "Ignored list"
        Me.LinkLabel21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LinkLabel21.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'LinkLabel2b
        '
        Me.LinkLabel2b.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel2b.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel2b.AutoSize = True
        Me.LinkLabel2b.BackColor = System.Drawing.Color.White
        Me.LinkLabel2b.DisabledLinkColor = System.Drawing.Color.DeepSkyBlue
        Me.LinkLabel2b.Image = My.Resources.Resources.unsel
        Me.LinkLabel2b.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel2b.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2b.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2b.Location = New System.Drawing.Point(536, 64)
        Me.LinkLabel2b.Name = "LinkLabel2b"
        Me.LinkLabel2b.Padding = New System.Windows.Forms.Padding(23, 3, 0, 5)
        Me.LinkLabel2b.Size = New System.Drawing.Size(94, 23)
        Me.LinkLabel2b.TabIndex = 43
        Me.LinkLabel2b.TabStop = True
        Me.LinkLabel2b.Tag = "201"
        Me.LinkLabel2b.Text = "Deselect all"
        Me.LinkLabel2b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LinkLabel2b.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'LinkLabel1b
        '
        Me.LinkLabel1b.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel1b.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1b.AutoSize = True
        Me.LinkLabel1b.BackColor = System.Drawing.Color.White
        Me.LinkLabel1b.ForeColor = System.Drawing.Color.Black
        Me.LinkLabel1b.Image = My.Resources.Resources.sel16
        Me.LinkLabel1b.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel1b.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1b.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1b.Location = New System.Drawing.Point(536, 34)
        Me.LinkLabel1b.Name = "LinkLabel1b"
        Me.LinkLabel1b.Padding = New System.Windows.Forms.Padding(23, 3, 0, 5)
        Me.LinkLabel1b.Size = New System.Drawing.Size(80, 23)
        Me.LinkLabel1b.TabIndex = 42
        Me.LinkLabel1b.TabStop = True
        Me.LinkLabel1b.Tag = "101"
        Me.LinkLabel1b.Text = "Select all"
        Me.LinkLabel1b.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LinkLabel1b.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'GroupBox11
        '
        Me.GroupBox11.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox11.BorderColor = System.Drawing.Color.Gainsboro
        Me.GroupBox11.Controls.Add(Me.Label9)
        Me.GroupBox11.Controls.Add(Me.RadioButton3)
        Me.GroupBox11.Controls.Add(Me.RadioButton2)
        Me.GroupBox11.Controls.Add(Me.RadioButton1)
        Me.GroupBox11.Controls.Add(Me.LinkLabel6)
        Me.GroupBox11.Controls.Add(Me.PictureBox1)
        Me.GroupBox11.Controls.Add(Me.ComboBox3)
        Me.GroupBox11.Controls.Add(Me.Label64)
        Me.GroupBox11.Controls.Add(Me.PictureBox43)
        Me.GroupBox11.Controls.Add(Me.Label62)
        Me.GroupBox11.Controls.Add(Me.NumericUpDown2)
        Me.GroupBox11.Controls.Add(Me.CheckBox36)
        Me.GroupBox11.Controls.Add(Me.CheckBox35)
        Me.GroupBox11.Controls.Add(Me.CheckBox34)
        Me.GroupBox11.Controls.Add(Me.CheckBox33)
        Me.GroupBox11.Controls.Add(Me.Label59)
        Me.GroupBox11.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox11.Controls.Add(Me.CheckBox32)
        Me.GroupBox11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox11.Location = New System.Drawing.Point(224, 12)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(673, 470)
        Me.GroupBox11.TabIndex = 71
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Tag = "228"
        Me.GroupBox11.Text = "One Click Scan"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(22, 319)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(134, 15)
        Me.Label9.TabIndex = 71
        Me.Label9.Tag = "443"
        Me.Label9.Text = "Work progress window:"
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(32, 387)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(93, 19)
        Me.RadioButton3.TabIndex = 70
        Me.RadioButton3.Tag = "448"
        Me.RadioButton3.Text = "Do not show"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(32, 364)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(149, 19)
        Me.RadioButton2.TabIndex = 69
        Me.RadioButton2.Tag = "445"
        Me.RadioButton2.Text = "Show during operation"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(32, 341)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(155, 19)
        Me.RadioButton1.TabIndex = 68
        Me.RadioButton1.Tag = "439"
        Me.RadioButton1.Text = "Show at the end of work"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'LinkLabel6
        '
        Me.LinkLabel6.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel6.AutoSize = True
        Me.LinkLabel6.BackColor = System.Drawing.Color.White
        Me.LinkLabel6.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LinkLabel6.Image = My.Resources.Resources.time
        Me.LinkLabel6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel6.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel6.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel6.Location = New System.Drawing.Point(212, 32)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Padding = New System.Windows.Forms.Padding(24, 5, 0, 5)
        Me.LinkLabel6.Size = New System.Drawing.Size(126, 30)
        Me.LinkLabel6.TabIndex = 67
        Me.LinkLabel6.TabStop = True
        Me.LinkLabel6.Tag = "442"
        Me.LinkLabel6.Text = "Set schedule"
        Me.LinkLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LinkLabel6.Visible = False
        Me.LinkLabel6.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(12, 306)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(642, 1)
        Me.PictureBox1.TabIndex = 65
        Me.PictureBox1.TabStop = False
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(22, 36)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(177, 23)
        Me.ComboBox3.TabIndex = 64
        Me.ComboBox3.Visible = False
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(22, 152)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(101, 15)
        Me.Label64.TabIndex = 63
        Me.Label64.Tag = "214"
        Me.Label64.Text = "Automatic delete:"
        '
        'PictureBox43
        '
        Me.PictureBox43.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox43.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox43.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox43.Location = New System.Drawing.Point(12, 140)
        Me.PictureBox43.Name = "PictureBox43"
        Me.PictureBox43.Size = New System.Drawing.Size(642, 1)
        Me.PictureBox43.TabIndex = 62
        Me.PictureBox43.TabStop = False
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Enabled = False
        Me.Label62.Location = New System.Drawing.Point(108, 270)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(104, 15)
        Me.Label62.TabIndex = 60
        Me.Label62.Tag = "218"
        Me.Label62.Text = "Max count rescan"
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.BackColor = System.Drawing.Color.White
        Me.NumericUpDown2.BorderColor = System.Drawing.Color.Gray
        Me.NumericUpDown2.ButtonHighlightColor = System.Drawing.Color.DarkGray
        Me.NumericUpDown2.Enabled = False
        Me.NumericUpDown2.Location = New System.Drawing.Point(53, 266)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(49, 21)
        Me.NumericUpDown2.TabIndex = 59
        Me.NumericUpDown2.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'CheckBox36
        '
        Me.CheckBox36.AutoSize = True
        Me.CheckBox36.Location = New System.Drawing.Point(32, 238)
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox36.Size = New System.Drawing.Size(312, 19)
        Me.CheckBox36.TabIndex = 58
        Me.CheckBox36.Tag = "217"
        Me.CheckBox36.Text = "Rescan some cegegories if need in Registry Cleaner"
        Me.CheckBox36.UseVisualStyleBackColor = True
        '
        'CheckBox35
        '
        Me.CheckBox35.AutoSize = True
        Me.CheckBox35.Location = New System.Drawing.Point(32, 110)
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox35.Size = New System.Drawing.Size(109, 19)
        Me.CheckBox35.TabIndex = 5
        Me.CheckBox35.Tag = "204"
        Me.CheckBox35.Text = "History Cleaner"
        Me.CheckBox35.UseVisualStyleBackColor = True
        '
        'CheckBox34
        '
        Me.CheckBox34.AutoSize = True
        Me.CheckBox34.Location = New System.Drawing.Point(32, 86)
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox34.Size = New System.Drawing.Size(96, 19)
        Me.CheckBox34.TabIndex = 4
        Me.CheckBox34.Tag = "203"
        Me.CheckBox34.Text = "Disk Cleaner"
        Me.CheckBox34.UseVisualStyleBackColor = True
        '
        'CheckBox33
        '
        Me.CheckBox33.AutoSize = True
        Me.CheckBox33.Location = New System.Drawing.Point(32, 63)
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox33.Size = New System.Drawing.Size(116, 19)
        Me.CheckBox33.TabIndex = 3
        Me.CheckBox33.Tag = "202"
        Me.CheckBox33.Text = "Registry Cleaner"
        Me.CheckBox33.UseVisualStyleBackColor = True
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Enabled = False
        Me.Label59.Location = New System.Drawing.Point(107, 205)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(198, 15)
        Me.Label59.TabIndex = 2
        Me.Label59.Tag = "216"
        Me.Label59.Text = "Delay in Seconds to start the delete"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.BackColor = System.Drawing.Color.White
        Me.NumericUpDown1.BorderColor = System.Drawing.Color.Gray
        Me.NumericUpDown1.ButtonHighlightColor = System.Drawing.Color.DarkGray
        Me.NumericUpDown1.Enabled = False
        Me.NumericUpDown1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.NumericUpDown1.Location = New System.Drawing.Point(53, 201)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(48, 21)
        Me.NumericUpDown1.TabIndex = 1
        Me.NumericUpDown1.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'CheckBox32
        '
        Me.CheckBox32.AutoSize = True
        Me.CheckBox32.Location = New System.Drawing.Point(32, 174)
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32.Size = New System.Drawing.Size(173, 19)
        Me.CheckBox32.TabIndex = 0
        Me.CheckBox32.Tag = "215"
        Me.CheckBox32.Text = "Automatik delete after scan"
        Me.CheckBox32.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.BorderColor = System.Drawing.Color.Gainsboro
        Me.GroupBox7.Controls.Add(Me.ListView8)
        Me.GroupBox7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(224, 12)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox7.Size = New System.Drawing.Size(673, 470)
        Me.GroupBox7.TabIndex = 65
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Tag = "204"
        Me.GroupBox7.Text = "History Cleaner"
        Me.GroupBox7.Visible = False
        '
        'ListView8
        '
        Me.ListView8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView8.BackColor = System.Drawing.Color.White
        Me.ListView8.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView8.CheckBoxes = True
        Me.ListView8.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2})
        Me.ListView8.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView8.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView8.HideSelection = False
        Me.ListView8.Location = New System.Drawing.Point(19, 32)
        Me.ListView8.Name = "ListView8"
        Me.ListView8.Size = New System.Drawing.Size(653, 436)
        Me.ListView8.TabIndex = 87
        Me.ListView8.UseCompatibleStateImageBehavior = False
        Me.ListView8.View = System.Windows.Forms.View.SmallIcon
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Width = 200
        '
        'Form14
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(909, 493)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.GroupBox7)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(925, 532)
        Me.Name = "Form14"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Form14"
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
