' Drives the real frmMain against the contact store stand-in, with contacts.txt in a folder of the test's own.
Public Class frmMainTests

    ''' <summary>
    ''' Rows 0 and 2 differ only in the letter case of FileAs, rows 1 and 3 are identical, and each
    ''' run of tabs leaves the fields between them empty, so every row still splits into five
    ''' fields.
    ''' </summary>
    Private Shared ReadOnly arrStore() As String = {
        "Smith, John" & vbTab & "555-1" & vbTab & "john@x.org" & vbTab & "555-2" & vbTab & "555-3",
        "Doe, Jane" & vbTab & vbTab & "jane@x.org" & vbTab & vbTab,
        "SMITH, JOHN" & vbTab & "555-1" & vbTab & "john@x.org" & vbTab & "555-2" & vbTab & "555-3",
        "Doe, Jane" & vbTab & vbTab & "jane@x.org" & vbTab & vbTab,
        "Roe, Richard" & vbTab & vbTab & vbTab & vbTab & "555-9"}

    ' Clicks Go on a store of the given lines, answers every message box with answer,
    ' and returns the store afterwards; intDialogs counts the message boxes shown.
    Private Shared Function RunGo(ByVal arrLines() As String, ByVal answer As DialogResult, ByRef intDialogs As Integer) As String()
        ' Each run gets a fresh random folder as working directory, because the store reads and
        ' rewrites contacts.txt relative to it; runs cannot see each other's files.
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        File.WriteAllLines("contacts.txt", arrLines)
        Dim frm As New frmMain
        frm.Show()
        Dim intShown As Integer = 0
        ' A Windows Forms timer ticks on the UI thread, so it still fires while a modal dialog
        ' pumps messages inside PerformClick; each tick answers one open form other than frm.
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 For Each f As Form In Application.OpenForms
                                     If f IsNot frm Then
                                         intShown += 1
                                         f.DialogResult = answer
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        ' PerformClick raises Click synchronously, so this returns only after Go has finished and
        ' every dialog has been answered.
        frm.Menu.MenuItems(0).PerformClick()
        tmr.Stop()
        frm.Close()
        intDialogs = intShown
        ' The file reflects each removal, since the store rewrites it whenever an item is removed.
        Return File.ReadAllLines("contacts.txt")
    End Function

    <Fact>
    Public Sub StartShowsInstructionsAndMenu()
        Using frm As New frmMain
            frm.Show()
            Assert.Contains("Press 'Go' to start", frm.Controls("lblInfo").Text)
            Assert.Equal("Go", frm.Menu.MenuItems(0).Text)
            Assert.Equal("Exit", frm.Menu.MenuItems(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub GoYesRemovesLaterDuplicatesIgnoringCase()
        Dim intDialogs As Integer
        ' Rows 2 and 3 are the later copies of rows 0 and 1, so only they go, and rows 0, 1 and 4
        ' stay in their order.
        Assert.Equal(New String() {arrStore(0), arrStore(1), arrStore(4)}, RunGo(arrStore, DialogResult.Yes, intDialogs))
        Assert.Equal(2, intDialogs)
    End Sub

    <Fact>
    Public Sub GoNoLeavesStoreUnchanged()
        Dim intDialogs As Integer
        Assert.Equal(arrStore, RunGo(arrStore, DialogResult.No, intDialogs))
        Assert.Equal(2, intDialogs)
    End Sub

    <Fact>
    Public Sub GoWithoutDuplicatesOnlyTellsSo()
        ' Same FileAs, home, email and business, but another mobile number: not a duplicate.
        Dim arrLines() As String = {arrStore(0), arrStore(0).Replace("555-3", "555-4"), arrStore(4)}
        Dim intDialogs As Integer
        Assert.Equal(arrLines, RunGo(arrLines, DialogResult.Yes, intDialogs))
        Assert.Equal(1, intDialogs)
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgramLoop()
        ' The background thread cannot keep the test process alive, and the 30-second Join is true
        ' only if Exit ends Application.Run's loop.
        Dim thr As New Threading.Thread(Sub()
                                            Dim frm As New frmMain
                                            AddHandler frm.Shown, Sub() frm.Menu.MenuItems(1).PerformClick()
                                            Application.Run(frm)
                                        End Sub) With {.IsBackground = True}
        thr.Start()
        Assert.True(thr.Join(30000))
    End Sub

End Class
