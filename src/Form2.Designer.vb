<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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
        Me.Label1 = New LabelEx()
        Me.Label2 = New LabelEx()
        Me.Label3 = New LabelEx()
        Me.LinkLabel42 = New System.Windows.Forms.LinkLabel()
        Me.GoButton = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New ALNOTOR.PBar()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.CadetBlue
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(587, 42)
        Me.Label1.TabIndex = 39
        Me.Label1.Tag = ""
        Me.Label1.Text = "For deleted selected <?> error in registry"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 159)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(565, 21)
        Me.Label2.TabIndex = 40
        Me.Label2.Tag = "149"
        Me.Label2.Text = "Press button ""Go"" for start delete errors"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.CadetBlue
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(587, 42)
        Me.Label3.TabIndex = 71
        Me.Label3.Tag = "263"
        Me.Label3.Text = "Возможно, остались ссылки на удаленные ключи. Для полной зачистки, возможно, потр" & _
    "ебуется новый поиск по некоторым ключам реестра."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LinkLabel42
        '
        Me.LinkLabel42.ActiveLinkColor = System.Drawing.Color.Black
        Me.LinkLabel42.AutoSize = True
        Me.LinkLabel42.BackColor = System.Drawing.Color.White
        Me.LinkLabel42.DisabledLinkColor = System.Drawing.Color.Black
        Me.LinkLabel42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LinkLabel42.ForeColor = System.Drawing.Color.Black
        Me.LinkLabel42.Image = My.Resources.Resources.Find2
        Me.LinkLabel42.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel42.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel42.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel42.Location = New System.Drawing.Point(198, 96)
        Me.LinkLabel42.Name = "LinkLabel42"
        Me.LinkLabel42.Padding = New System.Windows.Forms.Padding(32, 5, 0, 7)
        Me.LinkLabel42.Size = New System.Drawing.Size(172, 28)
        Me.LinkLabel42.TabIndex = 72
        Me.LinkLabel42.TabStop = True
        Me.LinkLabel42.Tag = "264"
        Me.LinkLabel42.Text = "Начать новый поиск"
        Me.LinkLabel42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel42.VisitedLinkColor = System.Drawing.Color.Black
        '
        'GoButton
        '
        Me.GoButton.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GoButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.GoButton.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.GoButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GoButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GoButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GoButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.GoButton.ForeColor = System.Drawing.Color.Black
        Me.GoButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GoButton.Location = New System.Drawing.Point(201, 228)
        Me.GoButton.Name = "GoButton"
        Me.GoButton.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.GoButton.Size = New System.Drawing.Size(174, 40)
        Me.GoButton.TabIndex = 41
        Me.GoButton.Tag = "150"
        Me.GoButton.Text = "Go"
        Me.GoButton.UseCompatibleTextRendering = True
        Me.GoButton.UseVisualStyleBackColor = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.ProgressBar1.ForeColor = System.Drawing.Color.DimGray
        Me.ProgressBar1.Location = New System.Drawing.Point(10, 186)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(567, 8)
        Me.ProgressBar1.TabIndex = 74
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(587, 290)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.LinkLabel42)
        Me.Controls.Add(Me.GoButton)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form2"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = ""
        Me.Text = "Clear Registry Errors"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GoButton As System.Windows.Forms.Button
    Friend WithEvents LinkLabel42 As System.Windows.Forms.LinkLabel
    Friend WithEvents ProgressBar1 As ALNOTOR.PBar
    Friend WithEvents Label1 As ALNOTOR.LabelEx
    Friend WithEvents Label2 As ALNOTOR.LabelEx
    Friend WithEvents Label3 As ALNOTOR.LabelEx
End Class
