''' <summary>Starts the program's main window once, as GlobalVar.Main does, for every test.</summary>
Public Module TestApp
    Private Started As Boolean

    Public Function Start() As Form1
        If Not Started Then
            Started = True
            Control.CheckForIllegalCrossThreadCalls = False
            ' The first-run notice is modal: it counts as seen.
            Directory.CreateDirectory(AppPath() & "Data")
            writeINI(AppPath() & ConfPatch, "General", "Start", "1", False)
            Dim f As New Form1
            f.Show()
            Application.DoEvents()
        End If
        Return Global.ALNOTOR.My.MyProject.Forms.Form1
    End Function

    ''' <summary>Lets the window handle what is waiting in its queue.</summary>
    Public Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub
End Module
