''' <summary>Form1: settings loaders, language, look and layout.</summary>
Partial Class Form1

    Public Sub GetSet1()
    End Sub

    Public Sub GetSet2()
    End Sub

    Public Sub GetSet3()
    End Sub

    Public Sub GetSet4()
    End Sub

    Public Sub GetSet9()
    End Sub

    Public Sub GetSet10()
    End Sub

    Public Sub SetLanguage()
        If LanguageBD Is Nothing Then ReDim LanguageBD(450)
    End Sub

    Public Sub SetLanguageAPP()
    End Sub

    Public Sub SetHeaders(ByVal Style As String)
    End Sub

    Public Sub SetPB(ByVal Style As String)
    End Sub

    Public Sub SetBtnPos()
    End Sub

    Public Sub SetCTRL(ByVal TabIndex As Integer)
    End Sub

    Public Sub SetSettingPos()
    End Sub

    Public Sub SetDefColumNoAuto()
    End Sub

    Public Sub ResizedForm()
    End Sub

    Public Sub AdaptControls(ByVal Flag As Boolean)
    End Sub

    Public Sub ChangeBTNstate()
    End Sub

    Public Sub SetLeftTopBTN(ByVal LinkName As String, ByVal RefreshOnly As Boolean)
    End Sub

End Class
