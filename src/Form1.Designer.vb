<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip4 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListTab = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListDC = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageListDCB = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList5ForSrartUp = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList5ForSrartUpB = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList5IconFile = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList5IconFileB = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabelEx1 = New ALNOTOR.LinkLabelEx()
        Me.LinkLabelEx2 = New ALNOTOR.LinkLabelEx()
        Me.LinkLabelEx3 = New ALNOTOR.LinkLabelEx()
        Me.LinkLabelEx4 = New ALNOTOR.LinkLabelEx()
        Me.LinkLabelEx5 = New ALNOTOR.LinkLabelEx()
        Me.LinkLabelEx6 = New ALNOTOR.LinkLabelEx()
        Me.LinkLabelEx7 = New ALNOTOR.LinkLabelEx()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton3 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripDropDownButton4 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel7 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.TabControl1 = New ALNOTOR.VTabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ScanButton = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ProgressBar2 = New ALNOTOR.PBar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox21 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox22 = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureBox23 = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PictureBox24 = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PictureBox25 = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PictureBox26 = New System.Windows.Forms.PictureBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureBox27 = New System.Windows.Forms.PictureBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PictureBox28 = New System.Windows.Forms.PictureBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PictureBox29 = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.PictureBox30 = New System.Windows.Forms.PictureBox()
        Me.ListView1 = New ALNOTOR.ListViewEx()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ListView9 = New ALNOTOR.ListViewEx()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.ProgressBar6 = New ALNOTOR.PBar()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ListView7 = New ALNOTOR.ListViewEx()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.ProgressBar5 = New ALNOTOR.PBar()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.ListView3 = New ALNOTOR.ListViewEx()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.ListView4 = New ALNOTOR.ListViewEx()
        Me.ProgressBar8 = New ALNOTOR.PBar()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.ListView5 = New ALNOTOR.ListViewEx()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.ContextMenuStrip4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Button15.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox30, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem11, Me.ToolStripMenuItem12, Me.ToolStripSeparator7, Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripSeparator8, Me.ToolStripMenuItem5})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(181, 136)
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem11.Tag = "101"
        Me.ToolStripMenuItem11.Text = "Select all"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem12.Tag = "201"
        Me.ToolStripMenuItem12.Text = "Deselect all"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem1.Text = "Add to ignore list"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem2.Tag = "103"
        Me.ToolStripMenuItem2.Text = "Ignored list"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem5.Text = "Settings"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripSeparator9, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(181, 106)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem3.Tag = "101"
        Me.ToolStripMenuItem3.Text = "Select all"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem4.Tag = "201"
        Me.ToolStripMenuItem4.Text = "Deselect all"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem6.Text = "Add to ignore list"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem7.Tag = "103"
        Me.ToolStripMenuItem7.Text = "Ignored list"
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem8, Me.ToolStripMenuItem9})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip3"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(181, 52)
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem8.Tag = "101"
        Me.ToolStripMenuItem8.Text = "Select all"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem9.Tag = "201"
        Me.ToolStripMenuItem9.Text = "Deselect all"
        '
        'ContextMenuStrip4
        '
        Me.ContextMenuStrip4.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem10, Me.ToolStripMenuItem13, Me.ToolStripSeparator10, Me.ToolStripMenuItem14})
        Me.ContextMenuStrip4.Name = "ContextMenuStrip4"
        Me.ContextMenuStrip4.Size = New System.Drawing.Size(181, 82)
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem10.Text = "Enable"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem13.Text = "Disable"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem14.Tag = "121"
        Me.ToolStripMenuItem14.Text = "Delete"
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(20, 20)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageListTab
        '
        Me.ImageListTab.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListTab.ImageSize = New System.Drawing.Size(24, 24)
        Me.ImageListTab.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageListDC
        '
        Me.ImageListDC.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListDC.ImageSize = New System.Drawing.Size(20, 20)
        Me.ImageListDC.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageListDCB
        '
        Me.ImageListDCB.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageListDCB.ImageSize = New System.Drawing.Size(20, 20)
        Me.ImageListDCB.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList5ForSrartUp
        '
        Me.ImageList5ForSrartUp.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList5ForSrartUp.ImageSize = New System.Drawing.Size(20, 20)
        Me.ImageList5ForSrartUp.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList5ForSrartUpB
        '
        Me.ImageList5ForSrartUpB.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList5ForSrartUpB.ImageSize = New System.Drawing.Size(20, 20)
        Me.ImageList5ForSrartUpB.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList5IconFile
        '
        Me.ImageList5IconFile.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList5IconFile.ImageSize = New System.Drawing.Size(20, 20)
        Me.ImageList5IconFile.TransparentColor = System.Drawing.Color.Transparent
        '
        'ImageList5IconFileB
        '
        Me.ImageList5IconFileB.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList5IconFileB.ImageSize = New System.Drawing.Size(20, 20)
        Me.ImageList5IconFileB.TransparentColor = System.Drawing.Color.Transparent
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 350
        Me.ToolTip1.AutoPopDelay = 3000
        Me.ToolTip1.InitialDelay = 350
        Me.ToolTip1.ReshowDelay = 70
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1059, 40)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(243, Byte), Integer))
        Me.Panel2.Controls.Add(Me.LinkLabel2)
        Me.Panel2.Controls.Add(Me.Button12)
        Me.Panel2.Controls.Add(Me.Button8)
        Me.Panel2.Controls.Add(Me.Button7)
        Me.Panel2.Controls.Add(Me.Button6)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Location = New System.Drawing.Point(259, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(800, 40)
        Me.Panel2.TabIndex = 2
        '
        'LinkLabel2
        '
        Me.LinkLabel2.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel2.Location = New System.Drawing.Point(478, 12)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(145, 15)
        Me.LinkLabel2.TabIndex = 3
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Free version - Upgrade"
        Me.LinkLabel2.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.Transparent
        Me.Button12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button12.FlatAppearance.BorderSize = 0
        Me.Button12.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button12.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button12.Location = New System.Drawing.Point(650, 5)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(30, 30)
        Me.Button12.TabIndex = 4
        Me.Button12.TabStop = False
        Me.Button12.Text = "D"
        Me.ToolTip1.SetToolTip(Me.Button12, "Dark theme")
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.Transparent
        Me.Button8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button8.FlatAppearance.BorderSize = 0
        Me.Button8.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button8.Location = New System.Drawing.Point(686, 5)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(30, 30)
        Me.Button8.TabIndex = 5
        Me.Button8.TabStop = False
        Me.Button8.Text = "U"
        Me.ToolTip1.SetToolTip(Me.Button8, "Check for updates")
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.Transparent
        Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button7.FlatAppearance.BorderSize = 0
        Me.Button7.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button7.Location = New System.Drawing.Point(722, 5)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(30, 30)
        Me.Button7.TabIndex = 6
        Me.Button7.TabStop = False
        Me.Button7.Text = "i"
        Me.ToolTip1.SetToolTip(Me.Button7, "About")
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Transparent
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button6.FlatAppearance.BorderSize = 0
        Me.Button6.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button6.Location = New System.Drawing.Point(758, 5)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(30, 30)
        Me.Button6.TabIndex = 7
        Me.Button6.TabStop = False
        Me.Button6.Text = "?"
        Me.ToolTip1.SetToolTip(Me.Button6, "Help")
        Me.Button6.UseVisualStyleBackColor = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.ActiveLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabel1.Location = New System.Drawing.Point(12, 9)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(83, 21)
        Me.LinkLabel1.TabIndex = 8
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "ALNOTOR"
        Me.LinkLabel1.VisitedLinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        '
        'LinkLabelEx1
        '
        Me.LinkLabelEx1.AutoSize = True
        Me.LinkLabelEx1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelEx1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabelEx1.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelEx1.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabelEx1.Location = New System.Drawing.Point(9, 42)
        Me.LinkLabelEx1.Name = "LinkLabelEx1"
        Me.LinkLabelEx1.Padding = New System.Windows.Forms.Padding(29, 8, 0, 8)
        Me.LinkLabelEx1.ShowMoveRect = True
        Me.LinkLabelEx1.ShowSelectRect = True
        Me.LinkLabelEx1.Size = New System.Drawing.Size(134, 33)
        Me.LinkLabelEx1.TabIndex = 9
        Me.LinkLabelEx1.TabStop = True
        Me.LinkLabelEx1.Tag = "202"
        Me.LinkLabelEx1.Text = "Registry Cleaner"
        Me.LinkLabelEx1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabelEx2
        '
        Me.LinkLabelEx2.AutoSize = True
        Me.LinkLabelEx2.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelEx2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabelEx2.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelEx2.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabelEx2.Location = New System.Drawing.Point(165, 42)
        Me.LinkLabelEx2.Name = "LinkLabelEx2"
        Me.LinkLabelEx2.Padding = New System.Windows.Forms.Padding(29, 8, 0, 8)
        Me.LinkLabelEx2.ShowMoveRect = True
        Me.LinkLabelEx2.ShowSelectRect = True
        Me.LinkLabelEx2.Size = New System.Drawing.Size(108, 33)
        Me.LinkLabelEx2.TabIndex = 10
        Me.LinkLabelEx2.TabStop = True
        Me.LinkLabelEx2.Tag = "203"
        Me.LinkLabelEx2.Text = "Disk Cleaner"
        Me.LinkLabelEx2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabelEx3
        '
        Me.LinkLabelEx3.AutoSize = True
        Me.LinkLabelEx3.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelEx3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabelEx3.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelEx3.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabelEx3.Location = New System.Drawing.Point(295, 42)
        Me.LinkLabelEx3.Name = "LinkLabelEx3"
        Me.LinkLabelEx3.Padding = New System.Windows.Forms.Padding(29, 8, 0, 8)
        Me.LinkLabelEx3.ShowMoveRect = True
        Me.LinkLabelEx3.ShowSelectRect = True
        Me.LinkLabelEx3.Size = New System.Drawing.Size(128, 33)
        Me.LinkLabelEx3.TabIndex = 11
        Me.LinkLabelEx3.TabStop = True
        Me.LinkLabelEx3.Tag = "204"
        Me.LinkLabelEx3.Text = "History Cleaner"
        Me.LinkLabelEx3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabelEx4
        '
        Me.LinkLabelEx4.AutoSize = True
        Me.LinkLabelEx4.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelEx4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabelEx4.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelEx4.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabelEx4.Location = New System.Drawing.Point(445, 42)
        Me.LinkLabelEx4.Name = "LinkLabelEx4"
        Me.LinkLabelEx4.Padding = New System.Windows.Forms.Padding(29, 8, 0, 8)
        Me.LinkLabelEx4.ShowMoveRect = True
        Me.LinkLabelEx4.ShowSelectRect = True
        Me.LinkLabelEx4.Size = New System.Drawing.Size(114, 33)
        Me.LinkLabelEx4.TabIndex = 12
        Me.LinkLabelEx4.TabStop = True
        Me.LinkLabelEx4.Tag = "206"
        Me.LinkLabelEx4.Text = "Software Keys"
        Me.LinkLabelEx4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabelEx5
        '
        Me.LinkLabelEx5.AutoSize = True
        Me.LinkLabelEx5.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelEx5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabelEx5.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelEx5.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabelEx5.Location = New System.Drawing.Point(581, 42)
        Me.LinkLabelEx5.Name = "LinkLabelEx5"
        Me.LinkLabelEx5.Padding = New System.Windows.Forms.Padding(29, 8, 0, 8)
        Me.LinkLabelEx5.ShowMoveRect = True
        Me.LinkLabelEx5.ShowSelectRect = True
        Me.LinkLabelEx5.Size = New System.Drawing.Size(128, 33)
        Me.LinkLabelEx5.TabIndex = 13
        Me.LinkLabelEx5.TabStop = True
        Me.LinkLabelEx5.Tag = "207"
        Me.LinkLabelEx5.Text = "Startup Manager"
        Me.LinkLabelEx5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabelEx6
        '
        Me.LinkLabelEx6.AutoSize = True
        Me.LinkLabelEx6.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelEx6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabelEx6.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelEx6.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabelEx6.Location = New System.Drawing.Point(731, 42)
        Me.LinkLabelEx6.Name = "LinkLabelEx6"
        Me.LinkLabelEx6.Padding = New System.Windows.Forms.Padding(29, 8, 0, 8)
        Me.LinkLabelEx6.ShowMoveRect = True
        Me.LinkLabelEx6.ShowSelectRect = True
        Me.LinkLabelEx6.Size = New System.Drawing.Size(141, 33)
        Me.LinkLabelEx6.TabIndex = 14
        Me.LinkLabelEx6.TabStop = True
        Me.LinkLabelEx6.Tag = "208"
        Me.LinkLabelEx6.Text = "Uninstall Manager"
        Me.LinkLabelEx6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabelEx7
        '
        Me.LinkLabelEx7.AutoSize = True
        Me.LinkLabelEx7.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabelEx7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabelEx7.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabelEx7.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LinkLabelEx7.Location = New System.Drawing.Point(894, 42)
        Me.LinkLabelEx7.Name = "LinkLabelEx7"
        Me.LinkLabelEx7.Padding = New System.Windows.Forms.Padding(29, 8, 0, 8)
        Me.LinkLabelEx7.ShowMoveRect = True
        Me.LinkLabelEx7.ShowSelectRect = True
        Me.LinkLabelEx7.Size = New System.Drawing.Size(81, 33)
        Me.LinkLabelEx7.TabIndex = 15
        Me.LinkLabelEx7.TabStop = True
        Me.LinkLabelEx7.Tag = "209"
        Me.LinkLabelEx7.Text = "Advanced"
        Me.LinkLabelEx7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel3.Location = New System.Drawing.Point(0, 40)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(254, 502)
        Me.Panel3.TabIndex = 16
        Me.Panel3.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.White
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripSeparator1, Me.ToolStripDropDownButton1, Me.ToolStripDropDownButton2, Me.ToolStripDropDownButton3, Me.ToolStripDropDownButton4, Me.ToolStripSeparator2, Me.ToolStripButton1, Me.ToolStripSeparator3, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripSeparator4, Me.ToolStripButton7, Me.ToolStripSeparator5, Me.ToolStripLabel7, Me.ToolStripLabel1, Me.ToolStripLabel2, Me.ToolStripLabel5})
        Me.ToolStrip1.Location = New System.Drawing.Point(6, 80)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(5, 0, 10, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(1047, 42)
        Me.ToolStrip1.TabIndex = 17
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton5.Margin = New System.Windows.Forms.Padding(0, 1, 10, 2)
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(38, 39)
        Me.ToolStripButton5.Tag = "101"
        Me.ToolStripButton5.Text = "Select all"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton6.Margin = New System.Windows.Forms.Padding(0, 1, 10, 2)
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(38, 39)
        Me.ToolStripButton6.Tag = "201"
        Me.ToolStripButton6.Text = "Deselect all"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 42)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem17, Me.ToolStripMenuItem15})
        Me.ToolStripDropDownButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripDropDownButton1.Margin = New System.Windows.Forms.Padding(0, 1, 10, 2)
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(47, 39)
        Me.ToolStripDropDownButton1.Text = "Filter"
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Checked = True
        Me.ToolStripMenuItem17.CheckOnClick = True
        Me.ToolStripMenuItem17.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem17.Text = "Show all"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.CheckOnClick = True
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem15.Text = "Selected only"
        '
        'ToolStripDropDownButton2
        '
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem16, Me.ToolStripMenuItem18})
        Me.ToolStripDropDownButton2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripDropDownButton2.Margin = New System.Windows.Forms.Padding(0, 1, 10, 2)
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        Me.ToolStripDropDownButton2.Size = New System.Drawing.Size(47, 39)
        Me.ToolStripDropDownButton2.Text = "Filter"
        Me.ToolStripDropDownButton2.Visible = False
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Checked = True
        Me.ToolStripMenuItem16.CheckOnClick = True
        Me.ToolStripMenuItem16.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem16.Text = "Show all"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.CheckOnClick = True
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem18.Text = "Selected only"
        '
        'ToolStripDropDownButton3
        '
        Me.ToolStripDropDownButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem19, Me.ToolStripMenuItem20})
        Me.ToolStripDropDownButton3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripDropDownButton3.Margin = New System.Windows.Forms.Padding(0, 1, 10, 2)
        Me.ToolStripDropDownButton3.Name = "ToolStripDropDownButton3"
        Me.ToolStripDropDownButton3.Size = New System.Drawing.Size(47, 39)
        Me.ToolStripDropDownButton3.Text = "Filter"
        Me.ToolStripDropDownButton3.Visible = False
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Checked = True
        Me.ToolStripMenuItem19.CheckOnClick = True
        Me.ToolStripMenuItem19.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem19.Text = "Show all"
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.CheckOnClick = True
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem20.Text = "Selected only"
        '
        'ToolStripDropDownButton4
        '
        Me.ToolStripDropDownButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem21, Me.ToolStripMenuItem22})
        Me.ToolStripDropDownButton4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripDropDownButton4.Margin = New System.Windows.Forms.Padding(0, 1, 10, 2)
        Me.ToolStripDropDownButton4.Name = "ToolStripDropDownButton4"
        Me.ToolStripDropDownButton4.Size = New System.Drawing.Size(47, 39)
        Me.ToolStripDropDownButton4.Text = "Filter"
        Me.ToolStripDropDownButton4.Visible = False
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Checked = True
        Me.ToolStripMenuItem21.CheckOnClick = True
        Me.ToolStripMenuItem21.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem21.Text = "Startup entries"
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Checked = True
        Me.ToolStripMenuItem22.CheckOnClick = True
        Me.ToolStripMenuItem22.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem22.Text = "Scheduled tasks"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 42)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.Margin = New System.Windows.Forms.Padding(0, 1, 10, 2)
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(38, 39)
        Me.ToolStripButton1.Tag = "121"
        Me.ToolStripButton1.Text = "Delete"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 42)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton3.Margin = New System.Windows.Forms.Padding(0, 1, 10, 2)
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(38, 39)
        Me.ToolStripButton3.Text = "Refresh"
        Me.ToolStripButton3.Visible = False
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton4.Margin = New System.Windows.Forms.Padding(0, 1, 10, 2)
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(38, 39)
        Me.ToolStripButton4.Tag = "127"
        Me.ToolStripButton4.Text = "Add"
        Me.ToolStripButton4.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 42)
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton7.Margin = New System.Windows.Forms.Padding(0, 1, 10, 2)
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(38, 39)
        Me.ToolStripButton7.Text = "Settings"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 42)
        '
        'ToolStripLabel7
        '
        Me.ToolStripLabel7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripLabel7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripLabel7.Margin = New System.Windows.Forms.Padding(0, 1, 5, 2)
        Me.ToolStripLabel7.Name = "ToolStripLabel7"
        Me.ToolStripLabel7.Size = New System.Drawing.Size(16, 39)
        Me.ToolStripLabel7.Text = "Info"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(143, 39)
        Me.ToolStripLabel1.Text = "Found: 0 | Selected: 0"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(52, 39)
        Me.ToolStripLabel2.Text = "Found: 0"
        Me.ToolStripLabel2.Visible = False
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(52, 39)
        Me.ToolStripLabel5.Text = "Found: 0"
        Me.ToolStripLabel5.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage12)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TabControl1.ImageList = Me.ImageListTab
        Me.TabControl1.ItemSize = New System.Drawing.Size(140, 33)
        Me.TabControl1.Location = New System.Drawing.Point(-1, 124)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.ShowTabHeader = True
        Me.TabControl1.Size = New System.Drawing.Size(1061, 418)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 18
        Me.TabControl1.UseTheme = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.ListView1)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 37)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1053, 377)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Registry Cleaner"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.ScanButton)
        Me.Panel1.Controls.Add(Me.ProgressBar2)
        Me.Panel1.Controls.Add(Me.PictureBox19)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.PictureBox20)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.PictureBox21)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.PictureBox22)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.PictureBox23)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.PictureBox24)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.PictureBox25)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.PictureBox26)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.PictureBox27)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.PictureBox28)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.PictureBox29)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.PictureBox30)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1053, 377)
        Me.Panel1.TabIndex = 19
        '
        'Button15
        '
        Me.Button15.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button15.BackColor = System.Drawing.Color.White
        Me.Button15.Controls.Add(Me.Label16)
        Me.Button15.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button15.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button15.Location = New System.Drawing.Point(813, 81)
        Me.Button15.Name = "Button15"
        Me.Button15.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Button15.Size = New System.Drawing.Size(240, 40)
        Me.Button15.TabIndex = 20
        Me.Button15.TabStop = False
        Me.Button15.Tag = "228"
        Me.Button15.Text = "One Click Scan"
        Me.Button15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label16.Location = New System.Drawing.Point(201, 9)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(33, 21)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "GO"
        '
        'ScanButton
        '
        Me.ScanButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ScanButton.BackColor = System.Drawing.Color.White
        Me.ScanButton.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.ScanButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ScanButton.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ScanButton.Location = New System.Drawing.Point(850, 24)
        Me.ScanButton.Name = "ScanButton"
        Me.ScanButton.Padding = New System.Windows.Forms.Padding(0, 0, 5, 2)
        Me.ScanButton.Size = New System.Drawing.Size(170, 40)
        Me.ScanButton.TabIndex = 21
        Me.ScanButton.TabStop = False
        Me.ScanButton.Tag = "129"
        Me.ScanButton.Text = "Start Scan"
        Me.ScanButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ScanButton.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.BackColor = System.Drawing.Color.White
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(8, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Button2.Size = New System.Drawing.Size(150, 30)
        Me.Button2.TabIndex = 22
        Me.Button2.TabStop = False
        Me.Button2.Text = "Registry backup"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(164, 5)
        Me.Button4.Name = "Button4"
        Me.Button4.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Button4.Size = New System.Drawing.Size(150, 30)
        Me.Button4.TabIndex = 23
        Me.Button4.TabStop = False
        Me.Button4.Text = "Search in registry"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(320, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Button1.Size = New System.Drawing.Size(150, 30)
        Me.Button1.TabIndex = 24
        Me.Button1.TabStop = False
        Me.Button1.Text = "Backup center"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button1.UseVisualStyleBackColor = False
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar2.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.ProgressBar2.Location = New System.Drawing.Point(30, 300)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(562, 10)
        Me.ProgressBar2.TabIndex = 25
        '
        'PictureBox19
        '
        Me.PictureBox19.Location = New System.Drawing.Point(266, 29)
        Me.PictureBox19.Name = "PictureBox19"
        Me.PictureBox19.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox19.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox19.TabIndex = 26
        Me.PictureBox19.TabStop = False
        '
        'Label4
        '
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Location = New System.Drawing.Point(30, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(230, 30)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "       ActiveX/COM"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox20
        '
        Me.PictureBox20.Location = New System.Drawing.Point(266, 73)
        Me.PictureBox20.Name = "PictureBox20"
        Me.PictureBox20.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox20.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox20.TabIndex = 28
        Me.PictureBox20.TabStop = False
        '
        'Label5
        '
        Me.Label5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label5.Location = New System.Drawing.Point(30, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(230, 30)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "       File types"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox21
        '
        Me.PictureBox21.Location = New System.Drawing.Point(266, 117)
        Me.PictureBox21.Name = "PictureBox21"
        Me.PictureBox21.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox21.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox21.TabIndex = 30
        Me.PictureBox21.TabStop = False
        '
        'Label6
        '
        Me.Label6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label6.Location = New System.Drawing.Point(30, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(230, 30)
        Me.Label6.TabIndex = 31
        Me.Label6.Text = "       Application paths"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox22
        '
        Me.PictureBox22.Location = New System.Drawing.Point(266, 161)
        Me.PictureBox22.Name = "PictureBox22"
        Me.PictureBox22.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox22.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox22.TabIndex = 32
        Me.PictureBox22.TabStop = False
        '
        'Label7
        '
        Me.Label7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Location = New System.Drawing.Point(30, 156)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(230, 30)
        Me.Label7.TabIndex = 33
        Me.Label7.Text = "       Startup"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox23
        '
        Me.PictureBox23.Location = New System.Drawing.Point(266, 205)
        Me.PictureBox23.Name = "PictureBox23"
        Me.PictureBox23.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox23.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox23.TabIndex = 34
        Me.PictureBox23.TabStop = False
        '
        'Label8
        '
        Me.Label8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.Location = New System.Drawing.Point(30, 200)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(230, 30)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "       Shared DLLs"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox24
        '
        Me.PictureBox24.Location = New System.Drawing.Point(266, 249)
        Me.PictureBox24.Name = "PictureBox24"
        Me.PictureBox24.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox24.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox24.TabIndex = 36
        Me.PictureBox24.TabStop = False
        '
        'Label9
        '
        Me.Label9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label9.Location = New System.Drawing.Point(30, 244)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(230, 30)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "       Uninstall"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox25
        '
        Me.PictureBox25.Location = New System.Drawing.Point(566, 29)
        Me.PictureBox25.Name = "PictureBox25"
        Me.PictureBox25.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox25.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox25.TabIndex = 38
        Me.PictureBox25.TabStop = False
        '
        'Label10
        '
        Me.Label10.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label10.Location = New System.Drawing.Point(330, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(230, 30)
        Me.Label10.TabIndex = 39
        Me.Label10.Text = "       History lists"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox26
        '
        Me.PictureBox26.Location = New System.Drawing.Point(566, 73)
        Me.PictureBox26.Name = "PictureBox26"
        Me.PictureBox26.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox26.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox26.TabIndex = 40
        Me.PictureBox26.TabStop = False
        '
        'Label11
        '
        Me.Label11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label11.Location = New System.Drawing.Point(330, 68)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(230, 30)
        Me.Label11.TabIndex = 41
        Me.Label11.Text = "       Start menu"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox27
        '
        Me.PictureBox27.Location = New System.Drawing.Point(566, 117)
        Me.PictureBox27.Name = "PictureBox27"
        Me.PictureBox27.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox27.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox27.TabIndex = 42
        Me.PictureBox27.TabStop = False
        '
        'Label12
        '
        Me.Label12.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label12.Location = New System.Drawing.Point(330, 112)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(230, 30)
        Me.Label12.TabIndex = 43
        Me.Label12.Text = "       Fonts"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox28
        '
        Me.PictureBox28.Location = New System.Drawing.Point(566, 161)
        Me.PictureBox28.Name = "PictureBox28"
        Me.PictureBox28.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox28.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox28.TabIndex = 44
        Me.PictureBox28.TabStop = False
        '
        'Label13
        '
        Me.Label13.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label13.Location = New System.Drawing.Point(330, 156)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(230, 30)
        Me.Label13.TabIndex = 45
        Me.Label13.Text = "       Help files"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox29
        '
        Me.PictureBox29.Location = New System.Drawing.Point(566, 205)
        Me.PictureBox29.Name = "PictureBox29"
        Me.PictureBox29.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox29.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox29.TabIndex = 46
        Me.PictureBox29.TabStop = False
        '
        'Label14
        '
        Me.Label14.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label14.Location = New System.Drawing.Point(330, 200)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(230, 30)
        Me.Label14.TabIndex = 47
        Me.Label14.Text = "       Sounds"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox30
        '
        Me.PictureBox30.Location = New System.Drawing.Point(566, 249)
        Me.PictureBox30.Name = "PictureBox30"
        Me.PictureBox30.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox30.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox30.TabIndex = 48
        Me.PictureBox30.TabStop = False
        '
        'Label15
        '
        Me.Label15.Enabled = False
        Me.Label15.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label15.Location = New System.Drawing.Point(330, 244)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(230, 30)
        Me.Label15.TabIndex = 49
        Me.Label15.Text = "       Deep scan"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView1.CheckBoxes = True
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(1053, 377)
        Me.ListView1.SmallImageList = Me.ImageList2
        Me.ListView1.TabIndex = 50
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        Me.ListView1.Visible = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.ProgressBar6)
        Me.TabPage2.Controls.Add(Me.Button39)
        Me.TabPage2.Controls.Add(Me.ListView9)
        Me.TabPage2.ImageIndex = 1
        Me.TabPage2.Location = New System.Drawing.Point(4, 37)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(1053, 377)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Disk Cleaner"
        '
        'ListView9
        '
        Me.ListView9.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView9.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView9.CheckBoxes = True
        Me.ListView9.ContextMenuStrip = Me.ContextMenuStrip2
        Me.ListView9.FullRowSelect = True
        Me.ListView9.HideSelection = False
        Me.ListView9.Location = New System.Drawing.Point(0, 0)
        Me.ListView9.Name = "ListView9"
        Me.ListView9.Size = New System.Drawing.Size(1053, 326)
        Me.ListView9.SmallImageList = Me.ImageListDC
        Me.ListView9.TabIndex = 51
        Me.ListView9.UseCompatibleStateImageBehavior = False
        Me.ListView9.View = System.Windows.Forms.View.Details
        '
        'Button39
        '
        Me.Button39.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button39.BackColor = System.Drawing.Color.White
        Me.Button39.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button39.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button39.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button39.Location = New System.Drawing.Point(873, 334)
        Me.Button39.Name = "Button39"
        Me.Button39.Padding = New System.Windows.Forms.Padding(0, 0, 5, 2)
        Me.Button39.Size = New System.Drawing.Size(170, 36)
        Me.Button39.TabIndex = 52
        Me.Button39.TabStop = False
        Me.Button39.Tag = "129"
        Me.Button39.Text = "Start Scan"
        Me.Button39.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button39.UseVisualStyleBackColor = False
        '
        'ProgressBar6
        '
        Me.ProgressBar6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar6.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.ProgressBar6.Location = New System.Drawing.Point(10, 347)
        Me.ProgressBar6.Name = "ProgressBar6"
        Me.ProgressBar6.Size = New System.Drawing.Size(840, 10)
        Me.ProgressBar6.TabIndex = 53
        Me.ProgressBar6.Visible = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.White
        Me.TabPage3.Controls.Add(Me.ProgressBar5)
        Me.TabPage3.Controls.Add(Me.Button40)
        Me.TabPage3.Controls.Add(Me.ListView7)
        Me.TabPage3.ImageIndex = 2
        Me.TabPage3.Location = New System.Drawing.Point(4, 37)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1053, 377)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "History Cleaner"
        '
        'ListView7
        '
        Me.ListView7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView7.CheckBoxes = True
        Me.ListView7.ContextMenuStrip = Me.ContextMenuStrip3
        Me.ListView7.FullRowSelect = True
        Me.ListView7.HideSelection = False
        Me.ListView7.Location = New System.Drawing.Point(0, 0)
        Me.ListView7.Name = "ListView7"
        Me.ListView7.Size = New System.Drawing.Size(1053, 326)
        Me.ListView7.SmallImageList = Me.ImageList2
        Me.ListView7.TabIndex = 54
        Me.ListView7.UseCompatibleStateImageBehavior = False
        Me.ListView7.View = System.Windows.Forms.View.Details
        '
        'Button40
        '
        Me.Button40.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button40.BackColor = System.Drawing.Color.White
        Me.Button40.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button40.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button40.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button40.Location = New System.Drawing.Point(873, 334)
        Me.Button40.Name = "Button40"
        Me.Button40.Padding = New System.Windows.Forms.Padding(0, 0, 5, 2)
        Me.Button40.Size = New System.Drawing.Size(170, 36)
        Me.Button40.TabIndex = 55
        Me.Button40.TabStop = False
        Me.Button40.Tag = "129"
        Me.Button40.Text = "Start Scan"
        Me.Button40.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button40.UseVisualStyleBackColor = False
        '
        'ProgressBar5
        '
        Me.ProgressBar5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar5.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.ProgressBar5.Location = New System.Drawing.Point(10, 347)
        Me.ProgressBar5.Name = "ProgressBar5"
        Me.ProgressBar5.Size = New System.Drawing.Size(840, 10)
        Me.ProgressBar5.TabIndex = 56
        Me.ProgressBar5.Visible = False
        '
        'TabPage12
        '
        Me.TabPage12.BackColor = System.Drawing.Color.White
        Me.TabPage12.Controls.Add(Me.ListView3)
        Me.TabPage12.ImageIndex = 3
        Me.TabPage12.Location = New System.Drawing.Point(4, 37)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Size = New System.Drawing.Size(1053, 377)
        Me.TabPage12.TabIndex = 3
        Me.TabPage12.Text = "Software Keys"
        '
        'ListView3
        '
        Me.ListView3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView3.FullRowSelect = True
        Me.ListView3.HideSelection = False
        Me.ListView3.Location = New System.Drawing.Point(0, 0)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Size = New System.Drawing.Size(1053, 377)
        Me.ListView3.SmallImageList = Me.ImageList2
        Me.ListView3.TabIndex = 57
        Me.ListView3.UseCompatibleStateImageBehavior = False
        Me.ListView3.View = System.Windows.Forms.View.Details
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.White
        Me.TabPage7.Controls.Add(Me.ProgressBar8)
        Me.TabPage7.Controls.Add(Me.ListView4)
        Me.TabPage7.ImageIndex = 4
        Me.TabPage7.Location = New System.Drawing.Point(4, 37)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(1053, 377)
        Me.TabPage7.TabIndex = 4
        Me.TabPage7.Text = "Startup Manager"
        '
        'ListView4
        '
        Me.ListView4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView4.ContextMenuStrip = Me.ContextMenuStrip4
        Me.ListView4.FullRowSelect = True
        Me.ListView4.HideSelection = False
        Me.ListView4.Location = New System.Drawing.Point(0, 0)
        Me.ListView4.Name = "ListView4"
        Me.ListView4.Size = New System.Drawing.Size(1053, 365)
        Me.ListView4.SmallImageList = Me.ImageList5ForSrartUp
        Me.ListView4.TabIndex = 58
        Me.ListView4.UseCompatibleStateImageBehavior = False
        Me.ListView4.View = System.Windows.Forms.View.Details
        '
        'ProgressBar8
        '
        Me.ProgressBar8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar8.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.ProgressBar8.Location = New System.Drawing.Point(0, 367)
        Me.ProgressBar8.Name = "ProgressBar8"
        Me.ProgressBar8.Size = New System.Drawing.Size(1053, 10)
        Me.ProgressBar8.TabIndex = 59
        Me.ProgressBar8.Visible = False
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.Color.White
        Me.TabPage8.Controls.Add(Me.Button25)
        Me.TabPage8.Controls.Add(Me.ListView5)
        Me.TabPage8.ImageIndex = 5
        Me.TabPage8.Location = New System.Drawing.Point(4, 37)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(1053, 377)
        Me.TabPage8.TabIndex = 5
        Me.TabPage8.Text = "Uninstall Manager"
        '
        'ListView5
        '
        Me.ListView5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView5.FullRowSelect = True
        Me.ListView5.HideSelection = False
        Me.ListView5.Location = New System.Drawing.Point(0, 0)
        Me.ListView5.Name = "ListView5"
        Me.ListView5.Size = New System.Drawing.Size(1053, 326)
        Me.ListView5.SmallImageList = Me.ImageList5IconFile
        Me.ListView5.TabIndex = 60
        Me.ListView5.UseCompatibleStateImageBehavior = False
        Me.ListView5.View = System.Windows.Forms.View.Details
        '
        'Button25
        '
        Me.Button25.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button25.BackColor = System.Drawing.Color.White
        Me.Button25.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button25.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button25.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button25.Location = New System.Drawing.Point(873, 334)
        Me.Button25.Name = "Button25"
        Me.Button25.Padding = New System.Windows.Forms.Padding(0, 0, 5, 2)
        Me.Button25.Size = New System.Drawing.Size(170, 36)
        Me.Button25.TabIndex = 61
        Me.Button25.TabStop = False
        Me.Button25.Text = "Uninstall"
        Me.Button25.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button25.UseVisualStyleBackColor = False
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.Color.White
        Me.TabPage10.Enabled = False
        Me.TabPage10.ImageIndex = 6
        Me.TabPage10.Location = New System.Drawing.Point(4, 37)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(1053, 377)
        Me.TabPage10.TabIndex = 6
        Me.TabPage10.Text = "Advanced"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.StatusStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 542)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(1059, 26)
        Me.StatusStrip1.TabIndex = 62
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(39, 21)
        Me.ToolStripStatusLabel1.Text = "Ready"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(1040, 547)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(10, 15)
        Me.Label1.TabIndex = 63
        Me.Label1.Text = " "
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button9.BackColor = System.Drawing.Color.Transparent
        Me.Button9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button9.FlatAppearance.BorderSize = 0
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button9.Location = New System.Drawing.Point(1027, 126)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(22, 22)
        Me.Button9.TabIndex = 64
        Me.Button9.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Button9, "Close")
        Me.Button9.UseVisualStyleBackColor = False
        Me.Button9.Visible = False
        '
        'Button31
        '
        Me.Button31.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button31.BackColor = System.Drawing.Color.Transparent
        Me.Button31.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button31.FlatAppearance.BorderSize = 0
        Me.Button31.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button31.Location = New System.Drawing.Point(999, 126)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(22, 22)
        Me.Button31.TabIndex = 65
        Me.Button31.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Button31, "Clear")
        Me.Button31.UseVisualStyleBackColor = False
        Me.Button31.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1059, 568)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button31)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.LinkLabelEx1)
        Me.Controls.Add(Me.LinkLabelEx2)
        Me.Controls.Add(Me.LinkLabelEx3)
        Me.Controls.Add(Me.LinkLabelEx4)
        Me.Controls.Add(Me.LinkLabelEx5)
        Me.Controls.Add(Me.LinkLabelEx6)
        Me.Controls.Add(Me.LinkLabelEx7)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1075, 607)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ALNOTOR Free"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.ContextMenuStrip4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Button15.ResumeLayout(False)
        Me.Button15.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox30, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip4 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ImageListTab As System.Windows.Forms.ImageList
    Friend WithEvents ImageListDC As System.Windows.Forms.ImageList
    Friend WithEvents ImageListDCB As System.Windows.Forms.ImageList
    Friend WithEvents ImageList5ForSrartUp As System.Windows.Forms.ImageList
    Friend WithEvents ImageList5ForSrartUpB As System.Windows.Forms.ImageList
    Friend WithEvents ImageList5IconFile As System.Windows.Forms.ImageList
    Friend WithEvents ImageList5IconFileB As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelEx1 As ALNOTOR.LinkLabelEx
    Friend WithEvents LinkLabelEx2 As ALNOTOR.LinkLabelEx
    Friend WithEvents LinkLabelEx3 As ALNOTOR.LinkLabelEx
    Friend WithEvents LinkLabelEx4 As ALNOTOR.LinkLabelEx
    Friend WithEvents LinkLabelEx5 As ALNOTOR.LinkLabelEx
    Friend WithEvents LinkLabelEx6 As ALNOTOR.LinkLabelEx
    Friend WithEvents LinkLabelEx7 As ALNOTOR.LinkLabelEx
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton3 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton4 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel7 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel5 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TabControl1 As ALNOTOR.VTabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ScanButton As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar2 As ALNOTOR.PBar
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox21 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureBox22 As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox23 As System.Windows.Forms.PictureBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PictureBox24 As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureBox25 As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents PictureBox26 As System.Windows.Forms.PictureBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents PictureBox27 As System.Windows.Forms.PictureBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PictureBox28 As System.Windows.Forms.PictureBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents PictureBox29 As System.Windows.Forms.PictureBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents PictureBox30 As System.Windows.Forms.PictureBox
    Friend WithEvents ListView1 As ALNOTOR.ListViewEx
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ListView9 As ALNOTOR.ListViewEx
    Friend WithEvents Button39 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar6 As ALNOTOR.PBar
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents ListView7 As ALNOTOR.ListViewEx
    Friend WithEvents Button40 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar5 As ALNOTOR.PBar
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents ListView3 As ALNOTOR.ListViewEx
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents ListView4 As ALNOTOR.ListViewEx
    Friend WithEvents ProgressBar8 As ALNOTOR.PBar
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents ListView5 As ALNOTOR.ListViewEx
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button31 As System.Windows.Forms.Button
End Class
