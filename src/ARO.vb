''' <summary>
''' Lists the files of one chosen folder in a tree and then opens, plays or deletes them, depending
''' on the mode picked in cbaro. The three combo boxes drive the flow: cbaro sets the mode and which
''' locations are offered, cblocation fixes the extension filter and the form height, and
''' cbextension clears the list whenever the filter changes. The list button starts one
''' BackgroundWorker per location. Each worker's DoWork only reports progress, so the recursive scan
''' in GetFiles, ProcessDirectory and ProcessFile runs on the UI thread inside ProgressChanged. Each
''' node's Tag and ImageKey hold the file's full path, which the double-click, remove-all and
''' play-all handlers read back.
''' </summary>
Public Class ARO

#Region " GetFiles & ProcessDirectory & ProcessFile "

    ''' <summary>
    ''' Accepts either a single file or a folder. A path that is neither adds nothing.
    ''' ProcessFile pumps messages, so a worker's completion may run before the scan ends; the
    ''' form takes no clicks until then.
    ''' </summary>
    Public Sub GetFiles(ByVal path As String)
        ' Because Enabled is restored in Finally, the form comes back even when the scan throws,
        ' for example when the location itself cannot be read.
        Me.Enabled = False
        Try
            If System.IO.File.Exists(path) Then
                ProcessFile(path)
            ElseIf System.IO.Directory.Exists(path) Then
                ProcessDirectory(path)
            End If
        Finally
            Me.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' The walk is depth-first: a folder's own files are listed before any of its subfolders is
    ''' entered, and recursion depth follows the folder nesting. Only the listing of targetDirectory
    ''' itself is unguarded, so an unreadable top folder throws to the caller.
    ''' </summary>
    Public Sub ProcessDirectory(ByVal targetDirectory As String)
        Dim fileEntries As String() = System.IO.Directory.GetFiles(targetDirectory)
        ' A file or subfolder that cannot be read is passed over, and the walk goes on.
        For Each f As String In fileEntries
            Try
                Call ProcessFile(f)
            Catch ex As Exception
            End Try
        Next
        Dim subdirectoryEntries As String() = System.IO.Directory.GetDirectories(targetDirectory)
        For Each d As String In subdirectoryEntries
            Try
                Call ProcessDirectory(d)
            Catch ex As Exception
            End Try
        Next
    End Sub

    Public Sub ProcessFile(ByVal file As String)
        Dim fileNode As New TreeNode
        ' ExtractAssociatedIcon gives the icon Windows shows for the file. It is copied to a
        ' bitmap before Dispose releases the icon.
        Dim ext As Icon = System.Drawing.Icon.ExtractAssociatedIcon(file)
        ' The scan runs on the UI thread, so pumping messages here keeps the form repainting
        ' between files. GetFiles disables the form meanwhile, so no click reaches it.
        Application.DoEvents()
        ' Image list keys are full paths, so each file's icon is stored once. When a key is
        ' already present, the add is skipped instead of adding a duplicate.
        If Not tvprograms.ImageList.Images.ContainsKey(file) Then tvprograms.ImageList.Images.Add(file, ext.ToBitmap)
        ext.Dispose()
        ' GetFileNameWithoutExtension strips the folder, e.g. "C:\Users\x\Music\song.mp3" gives
        ' "song".
        fileNode.Text = System.IO.Path.GetFileNameWithoutExtension(file)
        ' Tag carries the full path for later handlers. ImageKey and SelectedImageKey point at the
        ' icon just stored under that same path, so the icon shows whether or not the node is
        ' selected.
        fileNode.Tag = file
        fileNode.ImageKey = file
        fileNode.SelectedImageKey = file
        If Not tvprograms.Nodes.Contains(fileNode) Then
            ' The filter is a plain suffix test. For example, with "txt" selected,
            ' "C:\Docs\notes.txt" is added and "C:\Docs\notes.doc" is not. No file ends with "All
            ' Types", so that choice falls to the next branch, which adds every file.
            If file.EndsWith(cbextension.SelectedItem) Then
                tvprograms.BeginUpdate()
                tvprograms.Nodes.Add(fileNode)
                tvprograms.EndUpdate()
            ElseIf cbextension.SelectedItem = "All Types" Then
                tvprograms.BeginUpdate()
                tvprograms.Nodes.Add(fileNode)
                tvprograms.EndUpdate()
            End If
        End If
        ' The tree stays disabled while it is empty; the same check follows every change to its
        ' nodes in this class.
        If tvprograms.Nodes.Count > 0 Then
            tvprograms.Enabled = True
        Else
            tvprograms.Enabled = False
        End If
    End Sub

#End Region

#Region " Load "

    ''' <summary>
    ''' Clears the list and starts CookieWorker; the scan itself happens later, in
    ''' CookieWorker_ProgressChanged. The worker must not be busy, because RunWorkerAsync throws
    ''' InvalidOperationException while it is. In remove mode the tree gets RemoveCM, otherwise
    ''' EmptyCM.
    ''' </summary>
    Private Sub LoadCookies()
        Dim COOKIES As String = Environment.GetFolderPath(Environment.SpecialFolder.Cookies)
        If cbaro.SelectedItem = "Remove Programs" Then
            tvprograms.BeginUpdate()
            tvprograms.Nodes.Clear()
            CookieWorker.RunWorkerAsync(COOKIES)
            tvprograms.EndUpdate()
            tvprograms.ContextMenuStrip = RemoveCM
        Else
            tvprograms.BeginUpdate()
            tvprograms.Nodes.Clear()
            CookieWorker.RunWorkerAsync(COOKIES)
            tvprograms.EndUpdate()
            tvprograms.ContextMenuStrip = EmptyCM
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as LoadCookies for the Program Files folder, with the scan done by
    ''' ProgramsWorker_ProgressChanged.
    ''' </summary>
    Private Sub LoadPrograms()
        Dim PROGRAMS As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        If cbaro.SelectedItem = "Remove Programs" Then
            tvprograms.BeginUpdate()
            tvprograms.Nodes.Clear()
            ProgramsWorker.RunWorkerAsync(PROGRAMS)
            tvprograms.EndUpdate()
            tvprograms.ContextMenuStrip = RemoveCM
        Else
            tvprograms.BeginUpdate()
            tvprograms.Nodes.Clear()
            ProgramsWorker.RunWorkerAsync(PROGRAMS)
            tvprograms.EndUpdate()
            tvprograms.ContextMenuStrip = EmptyCM
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other locations, Music gets EmptyCM in remove mode and MusicCM, with its play-all
    ''' item, in the other modes.
    ''' </summary>
    Private Sub LoadMusic()
        Dim MUSIC As String = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
        If cbaro.SelectedItem = "Remove Programs" Then
            tvprograms.BeginUpdate()
            tvprograms.Nodes.Clear()
            MusicWorker.RunWorkerAsync(MUSIC)
            tvprograms.EndUpdate()
            tvprograms.ContextMenuStrip = EmptyCM
        Else
            tvprograms.BeginUpdate()
            tvprograms.Nodes.Clear()
            MusicWorker.RunWorkerAsync(MUSIC)
            tvprograms.EndUpdate()
            tvprograms.ContextMenuStrip = MusicCM
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as LoadCookies for the Documents folder (SpecialFolder.Personal).
    ''' </summary>
    Private Sub LoadDocuments()
        Dim DOCUMENTS As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        If cbaro.SelectedItem = "Remove Programs" Then
            tvprograms.BeginUpdate()
            tvprograms.Nodes.Clear()
            DocumentsWorker.RunWorkerAsync(DOCUMENTS)
            tvprograms.EndUpdate()
            tvprograms.ContextMenuStrip = RemoveCM
        Else
            tvprograms.BeginUpdate()
            tvprograms.Nodes.Clear()
            DocumentsWorker.RunWorkerAsync(DOCUMENTS)
            tvprograms.EndUpdate()
            tvprograms.ContextMenuStrip = EmptyCM
        End If
    End Sub

    ''' <summary>
    ''' No mode test is made here, because cbaro only offers the Windows location outside remove
    ''' mode. The tree always gets EmptyCM.
    ''' </summary>
    Private Sub LoadWindows()
        Dim WINDOWS As String = Environment.GetFolderPath(Environment.SpecialFolder.System)
        tvprograms.BeginUpdate()
        tvprograms.Nodes.Clear()
        SystemWorker.RunWorkerAsync(WINDOWS)
        tvprograms.EndUpdate()
        tvprograms.ContextMenuStrip = EmptyCM
    End Sub

#End Region

    ''' <summary>
    ''' The tree starts disabled unless it already holds nodes.
    ''' </summary>
    Private Sub ARO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If tvprograms.Nodes.Count > 0 Then
            tvprograms.Enabled = True
        Else
            tvprograms.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The close is not cancelled; it only brings the Main form back into view.
    ''' </summary>
    Private Sub ARO_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Main.Show()
    End Sub

    ''' <summary>
    ''' Branch order matters. Add mode is checked first, so it works without an extension, and a
    ''' location is acted on only once an extension is set. In VB, Nothing compares equal to "", so
    ''' an empty selection (index -1) also shows the reminder.
    ''' </summary>
    Private Sub btnlist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnlist.Click
        Dim NewNode As TreeNode
        If cbaro.SelectedItem = "Add Programs" Then
            NewNode = New TreeNode
            ' Add mode shows a single node; double-clicking it opens a web page. The button is
            ' disabled, so the node is added once until the mode changes.
            NewNode.Text = "All of the most updated applications by Bluefield Labs can be found on MediaFire. Click here!"
            tvprograms.Nodes.Clear()
            tvprograms.Nodes.Add(NewNode)
            tvprograms.Enabled = True
            btnlist.Enabled = False
        ElseIf cbextension.SelectedItem = "" Then
            MsgBox("Make sure you pick an extension first.")
        ElseIf cblocation.SelectedItem = "Cookies" Then
            tvprograms.ImageList = ilprograms
            ' Refresh paints the new caption right away, before the scan posted by the worker
            ' takes over the UI thread.
            btnlist.Text = "Please Wait..."
            btnlist.Refresh()
            Call LoadCookies()
            tvprograms.Focus()
            Exit Sub
        ElseIf cblocation.SelectedItem = "Program Files" Then
            tvprograms.ImageList = ilprograms
            btnlist.Text = "Please Wait..."
            btnlist.Refresh()
            Call LoadPrograms()
            tvprograms.Focus()
            Exit Sub
        ElseIf cblocation.SelectedItem = "Music" Then
            tvprograms.ImageList = ilprograms
            btnlist.Text = "Please Wait..."
            btnlist.Refresh()
            Call LoadMusic()
            tvprograms.Focus()
            Exit Sub
        ElseIf cblocation.SelectedItem = "Documents" Then
            tvprograms.ImageList = ilprograms
            btnlist.Text = "Please Wait..."
            btnlist.Refresh()
            Call LoadDocuments()
            tvprograms.Focus()
            Exit Sub
        ElseIf cblocation.SelectedItem = "Windows" Then
            tvprograms.ImageList = ilprograms
            btnlist.Text = "Please Wait..."
            btnlist.Refresh()
            Call LoadWindows()
            tvprograms.Focus()
        End If
    End Sub

    Private Sub cbaro_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbaro.SelectedIndexChanged
        ' In remove mode the extension picker is disabled and "Windows" is dropped from the
        ' locations, so the system folder cannot be listed for deletion. Setting cbextension to -1
        ' raises its handler, which clears the list and icons and disables the button.
        If cbaro.SelectedItem = "Remove Programs" Then
            tvprograms.Nodes.Clear()
            cbextension.SelectedIndex = -1
            cblocation.SelectedIndex = -1
            cbextension.Enabled = False
            cblocation.Enabled = True
            btnlist.Enabled = False
            cblocation.Items.Remove("Windows")
        ElseIf cbaro.SelectedItem = "Open Programs" Then
            tvprograms.Nodes.Clear()
            cbextension.SelectedIndex = -1
            cblocation.SelectedIndex = -1
            cblocation.Enabled = True
            btnlist.Enabled = False
            ' The Contains guard keeps "Windows" from being added twice when the mode switches
            ' back and forth.
            If Not cblocation.Items.Contains("Windows") Then cblocation.Items.Add("Windows")
        ElseIf cbaro.SelectedItem = "Add Programs" Then
            tvprograms.Nodes.Clear()
            cbextension.SelectedIndex = -1
            cblocation.SelectedIndex = -1
            ' Add mode needs no folder, so both pickers are disabled and the list button is
            ' enabled at once.
            cbextension.Enabled = False
            cblocation.Enabled = False
            btnlist.Enabled = True
        End If
    End Sub

    Private Sub cblocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cblocation.SelectedIndexChanged
        ' Each location clears the icons and nodes and sets the filter. The form grows to 505 only
        ' for Music, to reveal mediaplayer and txtsong, and is 446 otherwise. Setting
        ' cbextension.SelectedItem raises its handler too, which clears again and enables the
        ' button.
        If cblocation.SelectedItem = "Cookies" Then
            ilprograms.Images.Clear()
            tvprograms.Nodes.Clear()
            cbextension.Enabled = False
            ' Cookies are locked to "txt" and Music to "mp3". The other locations start at "All
            ' Types" and leave the picker enabled.
            cbextension.SelectedItem = "txt"
            btnlist.Enabled = True
            mediaplayer.Visible = False
            txtsong.Visible = False
            Me.Height = 446
        ElseIf cblocation.SelectedItem = "Music" Then
            ilprograms.Images.Clear()
            tvprograms.Nodes.Clear()
            cbextension.Enabled = False
            cbextension.SelectedItem = "mp3"
            btnlist.Enabled = True
            mediaplayer.Visible = True
            txtsong.Visible = True
            Me.Height = 505
        ElseIf cblocation.SelectedItem = "Documents" Then
            ilprograms.Images.Clear()
            tvprograms.Nodes.Clear()
            cbextension.Enabled = True
            cbextension.SelectedItem = "All Types"
            btnlist.Enabled = True
            mediaplayer.Visible = False
            txtsong.Visible = False
            Me.Height = 446
        ElseIf cblocation.SelectedItem = "Windows" Then
            ilprograms.Images.Clear()
            tvprograms.Nodes.Clear()
            cbextension.Enabled = True
            cbextension.SelectedItem = "All Types"
            btnlist.Enabled = True
            mediaplayer.Visible = False
            txtsong.Visible = False
            Me.Height = 446
        ElseIf cblocation.SelectedItem = "Program Files" Then
            ilprograms.Images.Clear()
            tvprograms.Nodes.Clear()
            cbextension.Enabled = True
            cbextension.SelectedItem = "All Types"
            btnlist.Enabled = True
            mediaplayer.Visible = False
            txtsong.Visible = False
            Me.Height = 446
        End If
    End Sub

    ''' <summary>
    ''' Only left double-clicks act, and nodes with empty text are ignored. The action depends on
    ''' the mode in cbaro.
    ''' </summary>
    Private Sub tvprograms_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvprograms.NodeMouseDoubleClick
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                If cbaro.SelectedItem = "Open Programs" Then
                    If e.Node.Text <> "" Then
                        If cbextension.SelectedItem = "mp3" Then
                            ' With the "mp3" filter, the file plays in the embedded player. The
                            ' label takes the text after the last backslash plus the duration:
                            ' "C:\Music\song.mp3" gives "song.mp3 - " followed by the player's
                            ' duration string.
                            mediaplayer.URL = e.Node.Tag
                            mediaplayer.Ctlcontrols.play()
                            txtsong.Text = mediaplayer.currentMedia.sourceURL.Substring(mediaplayer.currentMedia.sourceURL.LastIndexOf("\") + 1) & " - " & mediaplayer.currentMedia.durationString
                        Else
                            ' The file opens with whatever application Windows associates with it. If
                            ' none does, a box says why.
                            Try
                                Process.Start(e.Node.Tag)
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        End If
                    End If
                ElseIf cbaro.SelectedItem = "Remove Programs" Then
                    If e.Node.Text <> "" Then
                        ' After a confirmed delete, the node is removed only if the file is really
                        ' gone, so a failed delete shows its message and keeps the node.
                        ' File.Delete raises no error for a file that is already missing, so such
                        ' a node is removed as well.
                        If MessageBox.Show("Are you sure you want to completely remove " & e.Node.Text & " from your computer?", "Are You Sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            Try
                                System.IO.File.Delete(e.Node.Tag)
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                            If Not System.IO.File.Exists(e.Node.Tag) Then
                                tvprograms.BeginUpdate()
                                e.Node.Remove()
                                tvprograms.EndUpdate()
                                If tvprograms.Nodes.Count > 0 Then
                                    tvprograms.Enabled = True
                                Else
                                    tvprograms.Enabled = False
                                End If
                            End If
                        End If
                    End If
                ElseIf cbaro.SelectedItem = "Add Programs" Then
                    If e.Node.Text <> "" Then
                        Try
                            ' Opens the page in the default browser; any failure is shown in a
                            ' message box.
                            Process.Start("http://www.mediafire.com/bluefieldlabs")
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    End If
                End If
        End Select
    End Sub

    Private Sub tvprograms_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvprograms.NodeMouseClick
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Right
                ' A TreeView does not select a node on a right click by itself. This selects the
                ' node under the pointer before the context menu opens.
                tvprograms.SelectedNode = e.Node
        End Select
    End Sub


#Region " RemoveCM "

    ''' <summary>
    ''' Remove-all is offered only when the filter is "txt", as the Cookies location sets it, and
    ''' the list has nodes. Everywhere else, files are removed one at a time by double-click.
    ''' </summary>
    Private Sub RemoveCM_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles RemoveCM.Opening
        If cbextension.SelectedItem = "txt" Then
            If tvprograms.Nodes.Count > 0 Then
                mnuremoveall.Enabled = True
            Else
                mnuremoveall.Enabled = False
            End If
        Else
            mnuremoveall.Enabled = False
        End If
    End Sub

    Private Sub mnuremoveall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuremoveall.Click
        ' Nodes cannot be removed from tvprograms.Nodes while For Each walks it. The survivors are
        ' collected instead, and the collection is rebuilt afterwards. Each failed delete shows
        ' its own message box.
        Dim kept As New List(Of TreeNode)
        For Each fileNode As TreeNode In tvprograms.Nodes
            Try
                System.IO.File.Delete(fileNode.Tag)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            ' As with a single removal, a file still on disk keeps its node.
            If System.IO.File.Exists(fileNode.Tag) Then kept.Add(fileNode)
        Next
        tvprograms.Nodes.Clear()
        tvprograms.Nodes.AddRange(kept.ToArray())
        If tvprograms.Nodes.Count > 0 Then
            tvprograms.Enabled = True
        Else
            tvprograms.Enabled = False
        End If
    End Sub

#End Region

    Private Sub cbextension_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbextension.SelectedIndexChanged
        ' Any filter change makes the list stale, so icons and nodes are dropped. The button is
        ' enabled only when an extension is chosen; index -1 gives Nothing, which VB treats as "".
        ilprograms.Images.Clear()
        tvprograms.Nodes.Clear()
        If Not cbextension.SelectedItem = "" Then
            btnlist.Enabled = True
        Else
            btnlist.Enabled = False
        End If
    End Sub

#Region " Media Player "

    Private Sub mnuplayall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuplayall.Click
        ' Builds one playlist from every listed file's Tag path, in tree order, and starts it. The
        ' label then shows the first track.
        Dim playlist As WMPLib.IWMPPlaylist = mediaplayer.newPlaylist("Application ARO Songs", "")
        For Each file As TreeNode In tvprograms.Nodes
            playlist.appendItem(mediaplayer.newMedia(file.Tag))
        Next
        mediaplayer.currentPlaylist = playlist
        mediaplayer.Ctlcontrols.play()
        txtsong.Text = mediaplayer.currentMedia.sourceURL.Substring(mediaplayer.currentMedia.sourceURL.LastIndexOf("\") + 1) & " - " & mediaplayer.currentMedia.durationString
    End Sub

#End Region

    Private Sub MusicCM_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MusicCM.Opening
        ' Play all is offered only while songs are listed.
        If tvprograms.Nodes.Count > 0 Then
            mnuplayall.Enabled = True
        Else
            mnuplayall.Enabled = False
        End If
    End Sub

    Private Sub MediaPlayerPlayState(ByVal sender As System.Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles mediaplayer.PlayStateChange
        ' The player raises this on every state change. The label is rewritten only on entering
        ' the playing state, so it follows the playlist as each new track starts.
        If mediaplayer.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            txtsong.Text = mediaplayer.currentMedia.sourceURL.Substring(mediaplayer.currentMedia.sourceURL.LastIndexOf("\") + 1) & " - " & mediaplayer.currentMedia.durationString
        End If
    End Sub

#Region " BackgroundWorkers "

    ''' <summary>
    ''' No scanning happens on the worker thread. ReportProgress posts ProgressChanged to the UI
    ''' thread, where GetFiles may touch the tree and image list, and RunWorkerCompleted follows
    ''' once DoWork returns.
    ''' </summary>
    Private Sub CookieWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles CookieWorker.DoWork
        CookieWorker.ReportProgress(0)
    End Sub

    ''' <summary>
    ''' Scans the cookies folder under a wait cursor, which CookieWorker_RunWorkerCompleted
    ''' restores.
    ''' </summary>
    Private Sub CookieWorker_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles CookieWorker.ProgressChanged
        Dim COOKIES As String = Environment.GetFolderPath(Environment.SpecialFolder.Cookies)
        Me.Cursor = Cursors.WaitCursor
        ' ProcessDirectory passes over a file or subfolder that cannot be read. Only a location that
        ' cannot be read ends the walk here, with nothing listed.
        Try
            GetFiles(COOKIES)
        Catch ex As Exception
        End Try
        If tvprograms.Nodes.Count > 0 Then
            tvprograms.Enabled = True
        Else
            tvprograms.Enabled = False
        End If
    End Sub

    Private Sub CookieWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles CookieWorker.RunWorkerCompleted
        ' Restores the caption and disables the button. Listing again takes a new location or
        ' extension choice, whose handlers enable the button.
        btnlist.Text = "Get List ---->"
        btnlist.Enabled = False
        Me.Cursor = Cursors.Default
        tvprograms.Focus()
    End Sub

    ''' <summary>
    ''' Like CookieWorker_DoWork, this only hands the scan to the UI thread through ProgressChanged.
    ''' </summary>
    Private Sub MusicWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles MusicWorker.DoWork
        MusicWorker.ReportProgress(0)
    End Sub

    ''' <summary>
    ''' Scans the Music folder under a wait cursor; GetFiles lists only files matching the "mp3"
    ''' filter set by the Music location.
    ''' </summary>
    Private Sub MusicWorker_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles MusicWorker.ProgressChanged
        Me.Cursor = Cursors.WaitCursor
        Dim MUSIC As String = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
        Try
            GetFiles(MUSIC)
        Catch ex As Exception
        End Try
        If tvprograms.Nodes.Count > 0 Then
            tvprograms.Enabled = True
        Else
            tvprograms.Enabled = False
        End If
    End Sub

    Private Sub MusicWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles MusicWorker.RunWorkerCompleted
        btnlist.Text = "Get List ---->"
        btnlist.Enabled = False
        Me.Cursor = Cursors.Default
        tvprograms.Focus()
    End Sub

    Private Sub DocumentsWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles DocumentsWorker.DoWork
        DocumentsWorker.ReportProgress(0)
    End Sub

    ''' <summary>
    ''' Scans the Documents folder with whatever filter is chosen, "All Types" by default.
    ''' </summary>
    Private Sub DocumentsWorker_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles DocumentsWorker.ProgressChanged
        Dim DOCUMENTS As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        Try
            GetFiles(DOCUMENTS)
        Catch ex As Exception
        End Try
        If tvprograms.Nodes.Count > 0 Then
            tvprograms.Enabled = True
        Else
            tvprograms.Enabled = False
        End If
    End Sub

    Private Sub DocumentsWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles DocumentsWorker.RunWorkerCompleted
        btnlist.Text = "Get List ---->"
        btnlist.Enabled = False
        tvprograms.Focus()
    End Sub

    ''' <summary>
    ''' Hands the scan to SystemWorker_ProgressChanged on the UI thread.
    ''' </summary>
    Private Sub SystemWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles SystemWorker.DoWork
        SystemWorker.ReportProgress(0)
    End Sub

    ''' <summary>
    ''' Scans the system folder. Its location is offered only outside remove mode, so these files
    ''' can be opened but not deleted from here.
    ''' </summary>
    Private Sub SystemWorker_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles SystemWorker.ProgressChanged
        Dim SYSTEM As String = Environment.GetFolderPath(Environment.SpecialFolder.System)
        Try
            GetFiles(SYSTEM)
        Catch ex As Exception
        End Try
        If tvprograms.Nodes.Count > 0 Then
            tvprograms.Enabled = True
        Else
            tvprograms.Enabled = False
        End If
    End Sub

    Private Sub SystemWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles SystemWorker.RunWorkerCompleted
        btnlist.Text = "Get List ---->"
        btnlist.Enabled = False
        tvprograms.Focus()
    End Sub

    ''' <summary>
    ''' Hands the scan to ProgramsWorker_ProgressChanged on the UI thread.
    ''' </summary>
    Private Sub ProgramsWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ProgramsWorker.DoWork
        ProgramsWorker.ReportProgress(0)
    End Sub

    ''' <summary>
    ''' Scans the Program Files folder with the chosen filter, "All Types" by default.
    ''' </summary>
    Private Sub ProgramsWorker_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ProgramsWorker.ProgressChanged
        Dim PROGRAMS As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
        Try
            GetFiles(PROGRAMS)
        Catch ex As Exception
        End Try
        If tvprograms.Nodes.Count > 0 Then
            tvprograms.Enabled = True
        Else
            tvprograms.Enabled = False
        End If
    End Sub

    Private Sub ProgramsWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ProgramsWorker.RunWorkerCompleted
        ' Same reset as the other workers; the cursor also returns to the default.
        btnlist.Text = "Get List ---->"
        btnlist.Enabled = False
        Me.Cursor = Cursors.Default
        tvprograms.Focus()
    End Sub

#End Region

End Class
