''' <summary>
''' Runs Start Sync against the server's Music folder, then checks the local folder and the message
''' boxes the run showed. The tests cover a full mirror, skipping files by size, cancelling during a
''' download, a failed run, and refusing to start.
''' </summary>
Public Class SyncTests

    Private Shared Function Summary(ByVal line As String) As String()
        ' Builds the single box expected after a successful run: the heading, a blank line, then
        ' the counts.
        Return {"Sync Completed!" & vbNewLine & vbNewLine & line}
    End Function

    ''' <summary>Clicks Start Sync and returns the texts of the message boxes it showed.</summary>
    Private Shared Function Sync(ByVal form As Global.MediaSync.Form1) As String()
        ' No answers are queued, so every box is closed with OK; the texts are read only once
        ' PerformClick has returned.
        Using boxes As New MessageBoxAnswers()
            form.SyncStart.PerformClick()
            Return boxes.Texts.ToArray()
        End Using
    End Function

    <Fact>
    Public Sub StartSyncMirrorsTheServerFolder()
        EmptyServer()
        ' Nested folders and a name with a space are checked byte for byte below.
        WriteFile(ServerMusic, "Jazz/Live/c d.mp3", 30000)
        WriteFile(ServerMusic, "Rock/b.mp3", 5000)
        WriteFile(ServerMusic, "a.mp3", 700)
        Dim local As String = NewFolder()
        ' These exist only locally, so the mirror must delete the file and the whole Old folder.
        WriteFile(local, "stale.mp3", 10)
        WriteFile(local, "Old/gone.mp3", 10)
        Using form = ShownForm(local)
            Assert.Equal(Summary("3 new files downloaded."), Sync(form))
        End Using
        For Each name In {"Jazz/Live/c d.mp3", "Rock/b.mp3", "a.mp3"}
            Assert.Equal(File.ReadAllBytes(Path.Combine(ServerMusic, name)), File.ReadAllBytes(Path.Combine(local, name)))
        Next
        Assert.False(File.Exists(Path.Combine(local, "stale.mp3")))
        Assert.False(Directory.Exists(Path.Combine(local, "Old")))
    End Sub

    <Fact>
    Public Sub SameSizeIsKeptAndChangedSizeIsFetchedAgain()
        EmptyServer()
        Dim changed As String = WriteFile(ServerMusic, "Rock/b.mp3", 5000)
        WriteFile(ServerMusic, "a.mp3", 700)
        Dim local As String = NewFolder()
        ' Sizes differ (10 against 5000), so this file is fetched again; a.mp3 matches at 700
        ' bytes and keeps its own bytes, though they differ from the server's.
        WriteFile(local, "Rock/b.mp3", 10)
        Dim kept As Byte() = File.ReadAllBytes(WriteFile(local, "a.mp3", 700))
        Using form = ShownForm(local)
            Assert.Equal(Summary("1 new file downloaded and 1 already present."), Sync(form))
        End Using
        Assert.Equal(File.ReadAllBytes(changed), File.ReadAllBytes(Path.Combine(local, "Rock/b.mp3")))
        Assert.Equal(kept, File.ReadAllBytes(Path.Combine(local, "a.mp3")))
    End Sub

    <Fact>
    Public Sub CancelSyncStopsTheRunAndDeletesNothing()
        EmptyServer()
        ' Two files of 2,000,000 bytes keep the first download running long enough for the 1 ms
        ' timer to see the Downloading status.
        WriteFile(ServerMusic, "a.mp3", 2000000)
        WriteFile(ServerMusic, "b.mp3", 2000000)
        Dim local As String = NewFolder()
        Dim stale As String = WriteFile(local, "stale.mp3", 10)
        Using form = ShownForm(local), cancel As New Timer With {.Interval = 1}
            ' Clicks Cancel Sync once, while the first file is downloading.
            AddHandler cancel.Tick, Sub()
                                        ' The click only counts while a run is active and
                                        ' downloading, and stopping first keeps it to one click.
                                        If form.SyncStart.Text = "Cancel Sync" AndAlso form.syncstatus.Text = "Downloading" Then
                                            cancel.Stop()
                                            form.SyncStart.PerformClick()
                                        End If
                                    End Sub
            cancel.Start()
            Assert.Equal({"Sync Cancelled!" & vbNewLine & vbNewLine & "1 new file downloaded."}, Sync(form))
        End Using
        ' Cancelling skips the removal of local extras, so stale.mp3 survives beside exactly one
        ' downloaded file.
        Assert.True(File.Exists(stale))
        Assert.Single(Directory.GetFiles(local, "*.mp3").Where(Function(f) Path.GetFileName(f) <> "stale.mp3"))
    End Sub

    <Fact>
    Public Sub FailedSyncIsReportedAndCanBeStartedAgain()
        EmptyServer()
        ' With the Music folder gone the run fails, and only the heading of the message is
        ' checked.
        Directory.Delete(ServerMusic)
        Using form = ShownForm(NewFolder())
            Assert.StartsWith("Sync Failed!" & vbNewLine & vbNewLine, Sync(form).Single())
            Assert.Equal("Start Sync", form.SyncStart.Text)
            Assert.True(form.SyncStart.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SyncDoesNotStartWithoutLocalFolderOrConnection()
        Using form = ShownForm("")
            ' An empty folder setting yields only this box.
            Assert.Equal({"Invalid local audio folder, press the Open / Change button to select or create a folder!"}, Sync(form))
        End Using
        Dim proxy As IWebProxy = WebRequest.DefaultWebProxy
        ' This proxy is expected to make the connection check fail, and Finally restores the old
        ' proxy for later tests.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:9")
        Try
            Using form = ShownForm(NewFolder())
                Assert.Equal({"No Internet Connection!"}, Sync(form))
                Assert.Equal("Start Sync", form.SyncStart.Text)
            End Using
        Finally
            WebRequest.DefaultWebProxy = proxy
        End Try
    End Sub
End Class
