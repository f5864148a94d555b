<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form15
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.KeyNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValueNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.SearchInValueDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpandStringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DWordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QWordToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MultyStringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BinaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSplitButton1 = New System.Windows.Forms.ToolStripSplitButton()
        Me.ClearHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ProgressBar1 = New ALNOTOR.PBar()
        Me.ComboBox2 = New ALNOTOR.ComboBoxEx()
        Me.ComboBox5 = New ALNOTOR.ComboBoxEx()
        Me.ListView6 = New ALNOTOR.ListViewEx()
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label41 = New ALNOTOR.LabelEx()
        Me.ComboBox1 = New ALNOTOR.ComboBoxEx()
        Me.CheckBox22 = New ALNOTOR.CheckBoxEx()
        Me.ToolTipEx1 = New ALNOTOR.ToolTipEx(Me.components)
        Me.StatusStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 280
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.Color.White
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripSeparator2, Me.ToolStripButton1, Me.ToolStripSeparator3, Me.ToolStripDropDownButton1, Me.ToolStripSeparator4, Me.ToolStripSplitButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(10, 10, 0, 10)
        Me.ToolStrip1.Size = New System.Drawing.Size(974, 60)
        Me.ToolStrip1.TabIndex = 114
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Margin = New System.Windows.Forms.Padding(0, 0, 15, 0)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.AutoToolTip = False
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Enabled = False
        Me.ToolStripButton2.Image = My.Resources.Resources.checkV2_34
        Me.ToolStripButton2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Margin = New System.Windows.Forms.Padding(0, 0, 15, 1)
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(38, 39)
        Me.ToolStripButton2.Tag = "101"
        Me.ToolStripButton2.Text = "ToolStripButton2"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.AutoToolTip = False
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Enabled = False
        Me.ToolStripButton3.Image = My.Resources.Resources.cancel_34
        Me.ToolStripButton3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Margin = New System.Windows.Forms.Padding(0, 0, 15, 1)
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(38, 39)
        Me.ToolStripButton3.Tag = "201"
        Me.ToolStripButton3.Text = "ToolStripButton3"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Margin = New System.Windows.Forms.Padding(0, 0, 15, 0)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.AutoToolTip = False
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Enabled = False
        Me.ToolStripButton1.Image = My.Resources.Resources.del
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Margin = New System.Windows.Forms.Padding(0, 0, 15, 1)
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(38, 39)
        Me.ToolStripButton1.Tag = "121"
        Me.ToolStripButton1.Text = "ToolStripButton1"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Margin = New System.Windows.Forms.Padding(0, 0, 15, 0)
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.AutoToolTip = False
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KeyNameToolStripMenuItem, Me.ValueNameToolStripMenuItem, Me.ToolStripSeparator5, Me.SearchInValueDataToolStripMenuItem, Me.StringToolStripMenuItem, Me.ExpandStringToolStripMenuItem, Me.DWordToolStripMenuItem, Me.QWordToolStripMenuItem, Me.MultyStringToolStripMenuItem, Me.BinaryToolStripMenuItem, Me.ToolStripSeparator6, Me.ToolStripMenuItem1, Me.ToolStripMenuItem2})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.fset
        Me.ToolStripDropDownButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Margin = New System.Windows.Forms.Padding(0, 0, 15, 1)
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(47, 39)
        Me.ToolStripDropDownButton1.Tag = "80"
        Me.ToolStripDropDownButton1.Text = "ToolStripDropDownButton1"
        '
        'KeyNameToolStripMenuItem
        '
        Me.KeyNameToolStripMenuItem.CheckOnClick = True
        Me.KeyNameToolStripMenuItem.Name = "KeyNameToolStripMenuItem"
        Me.KeyNameToolStripMenuItem.Size = New System.Drawing.Size(387, 22)
        Me.KeyNameToolStripMenuItem.Tag = "133"
        Me.KeyNameToolStripMenuItem.Text = "Key name"
        '
        'ValueNameToolStripMenuItem
        '
        Me.ValueNameToolStripMenuItem.CheckOnClick = True
        Me.ValueNameToolStripMenuItem.Name = "ValueNameToolStripMenuItem"
        Me.ValueNameToolStripMenuItem.Size = New System.Drawing.Size(387, 22)
        Me.ValueNameToolStripMenuItem.Tag = "134"
        Me.ValueNameToolStripMenuItem.Text = "Value name"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(384, 6)
        '
        'SearchInValueDataToolStripMenuItem
        '
        Me.SearchInValueDataToolStripMenuItem.Enabled = False
        Me.SearchInValueDataToolStripMenuItem.Name = "SearchInValueDataToolStripMenuItem"
        Me.SearchInValueDataToolStripMenuItem.Size = New System.Drawing.Size(387, 22)
        Me.SearchInValueDataToolStripMenuItem.Tag = "136"
        Me.SearchInValueDataToolStripMenuItem.Text = "Search in value data:"
        '
        'StringToolStripMenuItem
        '
        Me.StringToolStripMenuItem.CheckOnClick = True
        Me.StringToolStripMenuItem.Name = "StringToolStripMenuItem"
        Me.StringToolStripMenuItem.Size = New System.Drawing.Size(387, 22)
        Me.StringToolStripMenuItem.Tag = "137"
        Me.StringToolStripMenuItem.Text = "String"
        '
        'ExpandStringToolStripMenuItem
        '
        Me.ExpandStringToolStripMenuItem.CheckOnClick = True
        Me.ExpandStringToolStripMenuItem.Name = "ExpandStringToolStripMenuItem"
        Me.ExpandStringToolStripMenuItem.Size = New System.Drawing.Size(387, 22)
        Me.ExpandStringToolStripMenuItem.Tag = "140"
        Me.ExpandStringToolStripMenuItem.Text = "ExpandString"
        '
        'DWordToolStripMenuItem
        '
        Me.DWordToolStripMenuItem.CheckOnClick = True
        Me.DWordToolStripMenuItem.Name = "DWordToolStripMenuItem"
        Me.DWordToolStripMenuItem.Size = New System.Drawing.Size(387, 22)
        Me.DWordToolStripMenuItem.Tag = "138"
        Me.DWordToolStripMenuItem.Text = "DWord"
        '
        'QWordToolStripMenuItem
        '
        Me.QWordToolStripMenuItem.CheckOnClick = True
        Me.QWordToolStripMenuItem.Name = "QWordToolStripMenuItem"
        Me.QWordToolStripMenuItem.Size = New System.Drawing.Size(387, 22)
        Me.QWordToolStripMenuItem.Tag = "139"
        Me.QWordToolStripMenuItem.Text = "QWord"
        '
        'MultyStringToolStripMenuItem
        '
        Me.MultyStringToolStripMenuItem.CheckOnClick = True
        Me.MultyStringToolStripMenuItem.Name = "MultyStringToolStripMenuItem"
        Me.MultyStringToolStripMenuItem.Size = New System.Drawing.Size(387, 22)
        Me.MultyStringToolStripMenuItem.Tag = "141"
        Me.MultyStringToolStripMenuItem.Text = "MultyString"
        '
        'BinaryToolStripMenuItem
        '
        Me.BinaryToolStripMenuItem.CheckOnClick = True
        Me.BinaryToolStripMenuItem.Name = "BinaryToolStripMenuItem"
        Me.BinaryToolStripMenuItem.Size = New System.Drawing.Size(387, 22)
        Me.BinaryToolStripMenuItem.Tag = "142"
        Me.BinaryToolStripMenuItem.Text = "Binary"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(384, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Enabled = False
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(387, 22)
        Me.ToolStripMenuItem1.Text = "Deleting"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.CheckOnClick = True
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(387, 22)
        Me.ToolStripMenuItem2.Text = "Do not delete keys that contain other keys (Recommended)"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Margin = New System.Windows.Forms.Padding(0, 0, 15, 0)
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripSplitButton1
        '
        Me.ToolStripSplitButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearHistoryToolStripMenuItem})
        Me.ToolStripSplitButton1.Image = My.Resources.Resources.si2
        Me.ToolStripSplitButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripSplitButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSplitButton1.Margin = New System.Windows.Forms.Padding(0, 0, 5, 1)
        Me.ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        Me.ToolStripSplitButton1.Size = New System.Drawing.Size(48, 39)
        '
        'ClearHistoryToolStripMenuItem
        '
        Me.ClearHistoryToolStripMenuItem.Name = "ClearHistoryToolStripMenuItem"
        Me.ClearHistoryToolStripMenuItem.Size = New System.Drawing.Size(140, 22)
        Me.ClearHistoryToolStripMenuItem.Tag = "415"
        Me.ClearHistoryToolStripMenuItem.Text = "Clear history"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 471)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(974, 26)
        Me.StatusStrip1.TabIndex = 116
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(52, 21)
        Me.ToolStripStatusLabel1.Text = "Count: 0"
        '
        'Button32
        '
        Me.Button32.BackColor = System.Drawing.Color.White
        Me.Button32.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button32.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.Button32.FlatAppearance.BorderSize = 0
        Me.Button32.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.Button32.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.Button32.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button32.ForeColor = System.Drawing.Color.Black
        Me.Button32.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Button32.Location = New System.Drawing.Point(687, 12)
        Me.Button32.Name = "Button32"
        Me.Button32.Padding = New System.Windows.Forms.Padding(0, 0, 0, 9)
        Me.Button32.Size = New System.Drawing.Size(135, 37)
        Me.Button32.TabIndex = 112
        Me.Button32.TabStop = False
        Me.Button32.Tag = "129"
        Me.Button32.Text = "Start Scan"
        Me.Button32.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button32.UseCompatibleTextRendering = True
        Me.Button32.UseVisualStyleBackColor = False
        '
        'Timer2
        '
        Me.Timer2.Interval = 10
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.tab0c
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(9, 76)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.TabIndex = 120
        Me.PictureBox1.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(20, 20)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.ProgressBar1.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.ProgressBar1.Location = New System.Drawing.Point(306, 341)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(345, 8)
        Me.ProgressBar1.TabIndex = 121
        Me.ProgressBar1.Visible = False
        '
        'ComboBox2
        '
        Me.ComboBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(241, 77)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.SelectItemColor = System.Drawing.Color.CadetBlue
        Me.ComboBox2.Size = New System.Drawing.Size(721, 24)
        Me.ComboBox2.TabIndex = 119
        '
        'ComboBox5
        '
        Me.ComboBox5.BackColor = System.Drawing.Color.White
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Items.AddRange(New Object() {"All Root", "HKEY_CLASSES_ROOT", "HKEY_CURRENT_USER", "HKEY_LOCAL_MACHINE", "HKEY_USERS", "HKEY_CURRENT_CONFIG"})
        Me.ComboBox5.Location = New System.Drawing.Point(39, 77)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.SelectItemColor = System.Drawing.Color.CadetBlue
        Me.ComboBox5.Size = New System.Drawing.Size(196, 24)
        Me.ComboBox5.TabIndex = 117
        '
        'ListView6
        '
        Me.ListView6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView6.BackColor = System.Drawing.Color.White
        Me.ListView6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView6.CheckBoxes = True
        Me.ListView6.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader20})
        Me.ListView6.FullRowSelect = True
        Me.ListView6.HideSelection = False
        Me.ListView6.Location = New System.Drawing.Point(0, 116)
        Me.ListView6.Name = "ListView6"
        Me.ListView6.Size = New System.Drawing.Size(974, 355)
        Me.ListView6.SmallImageList = Me.ImageList1
        Me.ListView6.TabIndex = 100
        Me.ListView6.UseCompatibleStateImageBehavior = False
        Me.ListView6.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Width = 138
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Width = 178
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Width = 147
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Width = 108
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.Color.White
        Me.Label41.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label41.Location = New System.Drawing.Point(303, 304)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(16, 13)
        Me.Label41.TabIndex = 98
        Me.Label41.Text = "..."
        Me.Label41.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(429, 18)
        Me.ComboBox1.MaxDropDownItems = 11
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.SelectItemColor = System.Drawing.Color.CadetBlue
        Me.ComboBox1.Size = New System.Drawing.Size(140, 24)
        Me.ComboBox1.TabIndex = 113
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.BackColor = System.Drawing.Color.White
        Me.CheckBox22.Location = New System.Drawing.Point(623, 18)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(126, 17)
        Me.CheckBox22.TabIndex = 50
        Me.CheckBox22.Tag = "135"
        Me.CheckBox22.Text = "Search whole words*"
        Me.CheckBox22.UseVisualStyleBackColor = False
        '
        'ToolTipEx1
        '
        Me.ToolTipEx1.AutomaticDelay = 350
        Me.ToolTipEx1.AutoPopDelay = 3000
        Me.ToolTipEx1.BackColor = System.Drawing.Color.White
        Me.ToolTipEx1.CustomeFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ToolTipEx1.InitialDelay = 350
        Me.ToolTipEx1.OwnerDraw = True
        Me.ToolTipEx1.ReshowDelay = 70
        '
        'Form15
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(974, 497)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ComboBox5)
        Me.Controls.Add(Me.ListView6)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.CheckBox22)
        Me.Controls.Add(Me.ToolStrip1)
        Me.MinimumSize = New System.Drawing.Size(990, 536)
        Me.Name = "Form15"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form15"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ValueNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KeyNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StringToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DWordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QWordToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExpandStringToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MultyStringToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BinaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchInValueDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripSplitButton1 As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ClearHistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ProgressBar1 As PBar
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox22 As CheckBoxEx
    Friend WithEvents ListView6 As ListViewEx
    Friend WithEvents Label41 As LabelEx
    Friend WithEvents ComboBox1 As ComboBoxEx
    Friend WithEvents ComboBox2 As ComboBoxEx
    Friend WithEvents ComboBox5 As ComboBoxEx
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTipEx1 As ToolTipEx
End Class
