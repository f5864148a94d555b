''' <summary>
''' Drives the main window through start-up, tab navigation and the licence check. The first test
''' expects the window to be the My.Forms default instance, shown, with seven tabs (the last one
''' disabled) and the Data and Backup folders in place. The second calls the private link click
''' handler by reflection for six links in reverse order and expects each to open its tab and mark
''' itself selected, while choosing the seventh tab leaves tab 0 selected. The third runs the
''' private CheckLicence against an invented key and expects the free edition to stay on.
''' </summary>
Public Class MainWindowTests

    <Fact>
    Public Sub StartMakesTheShownWindowTheDefaultInstance()
        Dim f As Form1 = TestApp.Start()
        Assert.Same(f, Global.ALNOTOR.My.MyProject.Forms.Form1)
        Assert.True(f.Visible)
        Assert.Equal(7, AppLoadComplete)
        Assert.Equal(7, f.TabControl1.TabPages.Count)
        Assert.False(f.TabControl1.TabPages(6).Enabled)
        Assert.True(Directory.Exists(AppPath() & "Data") And Directory.Exists(AppPath() & "Backup"))
    End Sub

    <Fact>
    Public Sub EachLinkShowsItsTabAndTheLockedTabStaysClosed()
        Dim f As Form1 = TestApp.Start()
        Dim links() As LinkLabelEx = {f.LinkLabelEx1, f.LinkLabelEx2, f.LinkLabelEx3, f.LinkLabelEx4, f.LinkLabelEx5, f.LinkLabelEx6}
        For i As Integer = 5 To 0 Step -1
            links(i).Select()
            Dim click = GetType(Form1).GetMethod("LinkLabelEx_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            click.Invoke(f, {links(i), EventArgs.Empty})
            TestApp.Pump()
            Assert.Equal(i, f.TabControl1.SelectedIndex)
            Assert.True(links(i).isSelectedItem)
        Next
        f.TabControl1.SelectedIndex = 6
        Assert.Equal(0, f.TabControl1.SelectedIndex)
    End Sub

    <Fact>
    Public Sub FreeEditionStaysFreeWithAMadeUpKey()
        Dim f As Form1 = TestApp.Start()
        writeINI(LPatch, "Data", "UserName", "Test User", False)
        writeINI(LPatch, "Data", "Product key", "ABCDE-FGHIJ-KLMNO-PQRST-UVWXY-Z1234-56789", False)
        writeINI(LPatch, "Data", "HardwareKey", "123;456", False)
        Dim check = GetType(Form1).GetMethod("CheckLicence", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        check.Invoke(f, Nothing)
        ' The licence file is removed before the assertions, so a failing check does not leave the
        ' invented licence behind.
        File.Delete(LPatch)
        Assert.True(DeleteItemsErr)
        Assert.True(f.LinkLabel2.Visible)
        Assert.True(f.Text.Length > 10)
    End Sub

End Class
