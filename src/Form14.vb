<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form14
    Inherits System.Windows.Forms.Form

    'Требуется для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend keeps these controls reachable from any code in the same assembly. WithEvents turns
    ''' each field into a property, so reassigning it moves Handles-bound event handlers from the
    ''' old control to the new one. A ColumnHeader appears only after it is added to a ListView's
    ''' Columns collection.
    ''' </summary>
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Every field here starts as Nothing, and reading a member of one before a control instance is
    ''' assigned throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents ListView1 As ALNOTOR.ListViewEx
    Friend WithEvents TrackBar1 As ALNOTOR.TrackBarEx
    Friend WithEvents TrackBar2 As ALNOTOR.TrackBarEx
    Friend WithEvents TrackBar3 As ALNOTOR.TrackBarEx
    Friend WithEvents TreeView1 As ALNOTOR.TreeViewEx
    Friend WithEvents CheckBox16 As ALNOTOR.CheckBoxEx
    Friend WithEvents CheckBox29 As ALNOTOR.CheckBoxEx
    Friend WithEvents CheckBox31 As ALNOTOR.CheckBoxEx
    Friend WithEvents CheckBox36 As ALNOTOR.CheckBoxEx
    Friend WithEvents CheckBox35 As ALNOTOR.CheckBoxEx
    Friend WithEvents CheckBox34 As ALNOTOR.CheckBoxEx
    Friend WithEvents CheckBox33 As ALNOTOR.CheckBoxEx
    Friend WithEvents CheckBox32 As ALNOTOR.CheckBoxEx
    Friend WithEvents CheckBox3 As ALNOTOR.CheckBoxEx
    Friend WithEvents CheckBox5 As ALNOTOR.CheckBoxEx
    Friend WithEvents CheckBox13 As ALNOTOR.CheckBoxEx
    Friend WithEvents RadioButton3 As ALNOTOR.RadioButtonEx
    Friend WithEvents RadioButton2 As ALNOTOR.RadioButtonEx
    Friend WithEvents RadioButton1 As ALNOTOR.RadioButtonEx
    Friend WithEvents NumericUpDown2 As ALNOTOR.NumericUpDownEx
    Friend WithEvents NumericUpDown1 As ALNOTOR.NumericUpDownEx
    Friend WithEvents Label28 As ALNOTOR.LabelEx
    Friend WithEvents Label55 As ALNOTOR.LabelEx
    Friend WithEvents Label52 As ALNOTOR.LabelEx
    Friend WithEvents Label53 As ALNOTOR.LabelEx
    Friend WithEvents Label64 As ALNOTOR.LabelEx
    Friend WithEvents Label62 As ALNOTOR.LabelEx
    Friend WithEvents Label59 As ALNOTOR.LabelEx
    Friend WithEvents Label1 As ALNOTOR.LabelEx
    Friend WithEvents Label5 As ALNOTOR.LabelEx
    Friend WithEvents Label8 As ALNOTOR.LabelEx
    Friend WithEvents Label2 As ALNOTOR.LabelEx
    Friend WithEvents Label6 As ALNOTOR.LabelEx
    Friend WithEvents Label9 As ALNOTOR.LabelEx
    ''' <summary>
    ''' The PictureBox, ComboBox, Button and LinkLabel fields use the standard Windows Forms types
    ''' directly, so their behavior comes from the framework rather than from the ALNOTOR types used
    ''' for most other controls.
    ''' </summary>
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A standard ComboBox raises SelectedIndexChanged whenever its selection changes, including
    ''' when code sets the index, so handlers wired to these fields also run during programmatic
    ''' updates.
    ''' </summary>
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelEx1 As ALNOTOR.LabelEx
    Friend WithEvents CheckBox1 As ALNOTOR.CheckBoxEx
    Friend WithEvents Label3 As ALNOTOR.LabelEx
    Friend WithEvents CheckBox6 As ALNOTOR.CheckBoxEx
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelEx3 As ALNOTOR.LabelEx
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelEx2 As ALNOTOR.LabelEx
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents LabelEx4 As ALNOTOR.LabelEx
    Friend WithEvents ComboBox10 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A LinkLabel does not follow any link by itself. Clicking it only raises LinkClicked, so any
    ''' navigation or action depends on a handler attached to this field.
    ''' </summary>
    Friend WithEvents LinkLabel114 As System.Windows.Forms.LinkLabel

End Class
