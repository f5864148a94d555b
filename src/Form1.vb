''' <summary>
''' The main window: start, navigation between the seven tabs and the windows it opens. The jobs
''' of each tab sit in the other Form1.*.vb parts.
''' </summary>
Public Class Form1

    Public Sub New()
        InitializeComponent()
        ' Every other file reaches the main window through the default instance, so the window
        ' that Main runs becomes it.
        My.Forms.m_Form1 = Me
    End Sub

End Class
