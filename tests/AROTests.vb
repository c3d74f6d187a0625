''' <summary>
''' Each job of ARO, run from the form as the program opens it. HOME is a scratch folder
''' (tests.runsettings), so Documents is HOME and Music is HOME/Music.
''' </summary>
<Collection("Forms")>
Public Class AROTests
    Implements IDisposable

    Private ReadOnly home As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
    Private ReadOnly aro As ARO
    Private WithEvents boxTimer As New Timer With {.Interval = 50}
    Private ReadOnly answers As New Queue(Of String)
    Private answered As Integer
    Private Declare Function seteuid Lib "libc" (ByVal euid As Integer) As Integer

    Public Sub New()
        If Directory.Exists(home) Then Directory.Delete(home, True)
        Directory.CreateDirectory(home)
        ' The program runs its workers' events on the form's thread, as Application.Run would.
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Application_ARO.My.Forms.Main.Show()
        Application_ARO.My.Forms.Main.btnaro.PerformClick()
        aro = Application_ARO.My.Forms.ARO
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        aro.Close()
        Application_ARO.My.Forms.Main.Close()
        boxTimer.Dispose()
    End Sub

    Private Function MakeFile(ByVal name As String) As String
        Dim path As String = IO.Path.Combine(home, name)
        Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        File.WriteAllText(path, name)
        Return path
    End Function

    Private Sub Pick(ByVal mode As String, ByVal location As String, Optional ByVal extension As String = Nothing)
        aro.cbaro.SelectedItem = mode
        If location IsNot Nothing Then aro.cblocation.SelectedItem = location
        If extension IsNot Nothing Then aro.cbextension.SelectedItem = extension
    End Sub

    ''' <summary>
    ''' Clicks Get List and pumps messages until the listing worker has finished.
    ''' </summary>
    Private Sub GetList()
        aro.btnlist.PerformClick()
        Dim until As Date = Now.AddSeconds(10)
        While aro.btnlist.Text = "Please Wait..." AndAlso Now < until
            Application.DoEvents()
        End While
    End Sub

    Private Function Names() As String()
        Return aro.tvprograms.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray()
    End Function

    Private Sub DoubleClick(ByVal text As String)
        Dim node As TreeNode = aro.tvprograms.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = text)
        GetType(TreeView).GetMethod("OnNodeMouseDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
            .Invoke(aro.tvprograms, New Object() {New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 2, 0, 0)})
    End Sub

    ''' <summary>
    ''' The next message box that opens is answered with the button of this text; a second call
    ''' answers the box after it.
    ''' </summary>
    Private Sub AnswerBox(ByVal text As String)
        answers.Enqueue(text)
        boxTimer.Start()
    End Sub

    Private Sub boxTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles boxTimer.Tick
        Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
        If box Is Nothing Then Exit Sub
        Dim answer As String = answers.Dequeue()
        If answers.Count = 0 Then boxTimer.Stop()
        answered += 1
        box.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = answer).PerformClick()
    End Sub

    ''' <summary>
    ''' Runs a step as the user nobody, as a user without admin rights would: HOME and what the
    ''' test makes in it belong to root.
    ''' </summary>
    Private Sub WithoutAdminRights(ByVal action As Action)
        Assert.Equal(0, seteuid(65534))
        Try
            action()
        Finally
            seteuid(0)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the tree's current context menu, as a right-click does, and gives its one item.
    ''' </summary>
    Private Function ContextItem() As ToolStripItem
        aro.tvprograms.ContextMenuStrip.Show(aro.tvprograms, Drawing.Point.Empty)
        aro.tvprograms.ContextMenuStrip.Close()
        Return aro.tvprograms.ContextMenuStrip.Items(0)
    End Function

    <Fact>
    Public Sub AddProgramsShowsTheDownloadNodeAndReportsAFailedOpen()
        Pick("Add Programs", Nothing)
        Assert.True(aro.btnlist.Enabled)
        GetList()
        Assert.Equal(1, aro.tvprograms.Nodes.Count)
        Assert.True(aro.tvprograms.Enabled)
        Assert.False(aro.btnlist.Enabled)
        ' Mono opens no URL here: Process.Start throws and the code's own Catch shows a box.
        AnswerBox("OK")
        DoubleClick(aro.tvprograms.Nodes(0).Text)
        Assert.Equal(1, answered)
    End Sub

    <Fact>
    Public Sub OpenProgramsListsTheFolderTreeFilteredByExtension()
        Dim top As String = MakeFile("a.txt")
        Dim nested As String = MakeFile("sub/b.txt")
        MakeFile("c.TXT")
        MakeFile("d.dat")
        Pick("Open Programs", "Documents", "txt")
        Assert.False(aro.tvprograms.Enabled)
        ' The worker's completion can arrive while the scan still pumps messages: until the scan
        ' ends, the form takes no clicks.
        Dim scanned As Boolean = False
        Dim clickable As Boolean = False
        AddHandler aro.DocumentsWorker.ProgressChanged, Sub() scanned = True
        AddHandler aro.DocumentsWorker.RunWorkerCompleted, Sub() clickable = Not scanned AndAlso aro.Enabled
        GetList()
        Assert.False(clickable)
        Assert.Equal({"a", "b"}, Names())
        Assert.Equal(top, aro.tvprograms.Nodes(0).Tag)
        Assert.Equal(nested, aro.tvprograms.Nodes(1).Tag)
        Assert.True(aro.tvprograms.ImageList.Images.ContainsKey(aro.tvprograms.Nodes(1).ImageKey))
        Assert.True(aro.tvprograms.Enabled)
        Assert.Equal("Get List ---->", aro.btnlist.Text)
        Assert.False(aro.btnlist.Enabled)
        aro.cbextension.SelectedItem = "All Types"
        Assert.Empty(Names())
        Assert.True(aro.btnlist.Enabled)
        GetList()
        Assert.Subset(New HashSet(Of String)(Names()), New HashSet(Of String)({"a", "b", "c", "d"}))
        ' A folder that the user may not read is passed over, and the walk goes on after it.
        MakeFile("x/e.txt")
        MakeFile("y/f.txt")
        For Each locked As String In {"x/locked", "y/locked"}
            Directory.CreateDirectory(IO.Path.Combine(home, locked))
            Process.Start("chmod", "700 " & IO.Path.Combine(home, locked)).WaitForExit()
        Next
        aro.cbextension.SelectedItem = "txt"
        WithoutAdminRights(AddressOf GetList)
        Assert.Equal({"a", "b", "e", "f"}, Names().OrderBy(Function(n) n).ToArray())
    End Sub

    <Fact>
    Public Sub LocationsForceTheirExtension()
        Pick("Open Programs", "Cookies")
        Assert.Equal("txt", aro.cbextension.SelectedItem)
        Assert.False(aro.cbextension.Enabled)
        aro.cblocation.SelectedItem = "Music"
        Assert.Equal("mp3", aro.cbextension.SelectedItem)
        Assert.Equal(505, aro.Height)
        Assert.True(aro.txtsong.Visible)
        aro.cblocation.SelectedItem = "Program Files"
        Assert.Equal("All Types", aro.cbextension.SelectedItem)
        Assert.True(aro.cbextension.Enabled)
        Assert.Equal(446, aro.Height)
        Assert.False(aro.mediaplayer.Visible)
    End Sub

    <Fact>
    Public Sub OpenProgramsStartsTheDoubleClickedFile()
        Dim script As String = MakeFile("run.exe")
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch ""$0.ran""" & vbLf)
        Process.Start("chmod", "+x " & script).WaitForExit()
        Pick("Open Programs", "Documents", "exe")
        GetList()
        DoubleClick("run")
        Dim until As Date = Now.AddSeconds(10)
        While Not File.Exists(script & ".ran") AndAlso Now < until
            Threading.Thread.Sleep(50)
        End While
        Assert.True(File.Exists(script & ".ran"))
        ' Nothing here opens a text file: the start fails and a box says why.
        MakeFile("note.txt")
        aro.cbextension.SelectedItem = "txt"
        GetList()
        AnswerBox("OK")
        DoubleClick("note")
        Assert.Equal(1, answered)
    End Sub

    <Fact>
    Public Sub MusicPlaysTheDoubleClickedSongAndPlaysAllInTreeOrder()
        Dim data As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")
        Directory.CreateDirectory(IO.Path.Combine(home, "Music", "Album"))
        File.Copy(IO.Path.Combine(data, "three.mp3"), IO.Path.Combine(home, "Music", "three.mp3"))
        File.Copy(IO.Path.Combine(data, "two.mp3"), IO.Path.Combine(home, "Music", "Album", "two.mp3"))
        Pick("Open Programs", "Music")
        Assert.True(aro.mediaplayer.Visible)
        GetList()
        Assert.Equal({"three", "two"}, Names())
        DoubleClick("two")
        Assert.Equal(WMPLib.WMPPlayState.wmppsPlaying, aro.mediaplayer.playState)
        Assert.EndsWith("two.mp3 - 00:02", aro.txtsong.Text)
        ' PlayStateChange writes the song box when playing starts.
        aro.txtsong.Text = ""
        aro.mediaplayer.Ctlcontrols.play()
        Assert.EndsWith("two.mp3 - 00:02", aro.txtsong.Text)
        Dim playAll As ToolStripItem = ContextItem()
        Assert.True(playAll.Enabled)
        playAll.PerformClick()
        Assert.Equal(aro.tvprograms.Nodes(0).Tag, aro.mediaplayer.currentMedia.sourceURL)
        Assert.EndsWith("three.mp3 - 00:03", aro.txtsong.Text)
    End Sub

    <Fact>
    Public Sub RemoveProgramsDeletesTheFileOnlyWhenConfirmed()
        Dim keep As String = MakeFile("keep.txt")
        Dim gone As String = MakeFile("gone.txt")
        Pick("Remove Programs", "Documents", "txt")
        Assert.DoesNotContain("Windows", aro.cblocation.Items.Cast(Of String)())
        GetList()
        AnswerBox("No")
        DoubleClick("keep")
        AnswerBox("Yes")
        DoubleClick("gone")
        Assert.Equal(2, answered)
        Assert.True(File.Exists(keep))
        Assert.False(File.Exists(gone))
        Assert.Equal({"keep"}, Names())
        ' A file that the user may not delete stays listed, and a box says why.
        AnswerBox("Yes")
        AnswerBox("OK")
        WithoutAdminRights(Sub() DoubleClick("keep"))
        Assert.Equal(4, answered)
        Assert.True(File.Exists(keep))
        Assert.Equal({"keep"}, Names())
        aro.cbaro.SelectedItem = "Open Programs"
        Assert.Contains("Windows", aro.cblocation.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub RemoveAllDeletesEveryListedFileOnlyForTheTxtFilter()
        Dim top As String = MakeFile("a.txt")
        Dim nested As String = MakeFile("sub/b.txt")
        Dim other As String = MakeFile("c.pdf")
        Pick("Remove Programs", "Documents", "pdf")
        GetList()
        Assert.False(ContextItem().Enabled)
        aro.cbextension.SelectedItem = "txt"
        GetList()
        Dim removeAll As ToolStripItem = ContextItem()
        Assert.True(removeAll.Enabled)
        removeAll.PerformClick()
        Assert.False(File.Exists(top) OrElse File.Exists(nested))
        Assert.True(File.Exists(other))
        Assert.Empty(Names())
        Assert.False(aro.tvprograms.Enabled)
        ' A file that the user may not delete stops nothing: the others go, and its node stays.
        Dim kept As String = MakeFile("a.txt")
        Dim freed As String = MakeFile("open/b.txt")
        Process.Start("chmod", "777 " & IO.Path.GetDirectoryName(freed)).WaitForExit()
        aro.cbextension.SelectedItem = "pdf"
        aro.cbextension.SelectedItem = "txt"
        GetList()
        AnswerBox("OK")
        WithoutAdminRights(AddressOf ContextItem().PerformClick)
        Assert.Equal(1, answered)
        Assert.True(File.Exists(kept))
        Assert.False(File.Exists(freed))
        Assert.Equal({"a"}, Names())
        Assert.True(aro.tvprograms.Enabled)
    End Sub

End Class
