' Mirrors a remote FTP folder tree into a local folder, then deletes local items the server no
' longer has, all on the UI thread. A Start click checks the local folder and internet access,
' resets counters and calls GetFTPDirectories. GetFTPDirectories counts first-level server folders
' to size the folders bar, runs the recursive DownloadFtpDirectory, prunes unmatched local files
' and folders unless cancelled, and reports totals. Recursion fills server_files and
' server_folders, which pruning reads, so both lists are cleared before each run. Repeated
' DoEvents calls keep the window responsive and let a Cancel click clear keep_running, which each
' loop checks so it can stop early.
Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Threading

''' <summary>
''' Load hides the sync controls and starts Timer1, whose first tick reveals them; after that, the
''' buttons drive syncing and folder selection.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' Deletion totals are reset at each start and raised during pruning.
    ''' </summary>
    Dim number_of_folders_deleted As Integer = 0
    Dim number_of_files_deleted As Integer = 0
    ''' <summary>
    ''' Counts files whose download stream finished without an exception; the summary reports it and
    ''' uses it to choose "file" or "files".
    ''' </summary>
    Dim number_of_updated_files As Integer = 0
    ''' <summary>
    ''' One credential object is shared by every listing, size and download request.
    ''' </summary>
    Dim credentials As New NetworkCredential("<FTP_USER>", "<FTP_PASSWORD>")
    ''' <summary>
    ''' Cancel flag: Start sets it True, and a Cancel click handled during DoEvents sets it False;
    ''' the recursion and loops check it, and pruning runs only while it stays True.
    ''' </summary>
    Dim keep_running As Boolean = True
    ''' <summary>
    ''' Holds bare file names from every server folder, not paths, so pruning keeps a local file if
    ''' a file with the same name exists anywhere on the server.
    ''' </summary>
    Dim server_files As New List(Of String)
    ''' <summary>
    ''' Holds the local full paths that match server folders; pruning deletes any local subfolder
    ''' whose path is not in this list.
    ''' </summary>
    Dim server_folders As New List(Of String)
    ''' <summary>
    ''' Number of folders entered so far, used as the folders bar value; GetFTPDirectories borrows
    ''' it for counting and zeroes it before the recursion starts.
    ''' </summary>
    Dim ftp_dir_count As Integer = 0
    ''' <summary>
    ''' Files skipped because a local file of equal size already exists.
    ''' </summary>
    Dim exist_so_not_downloaded_count As Integer = 0
    ''' <summary>
    ''' Lists one server folder, recurses into each subfolder and downloads each file whose local
    ''' copy is missing or differs in size. top_folder is the path relative to server_path, and
    ''' localPath is the matching local folder. Entering the method counts one folder on the
    ''' progress bar, even after a cancel.
    ''' </summary>
    Public Sub DownloadFtpDirectory(ByVal top_folder As String, ByVal server_path As String, ByVal localPath As String)
        Dim entry_count As Integer = 0
        ftp_dir_count = ftp_dir_count + 1
        ProgressBar_Folders.Text = top_folder
        SetProgressNoAnimation(ProgressBar_Folders, ftp_dir_count)
        If (keep_running) Then
            ' The listing URI joins server_path, the relative folder and a slash as plain strings;
            ' a failed listing throws out of the recursion to GetFTPDirectories' handler.
            Dim listRequest As FtpWebRequest = DirectCast(WebRequest.Create(server_path & top_folder & "/"), FtpWebRequest)
            listRequest.Method = WebRequestMethods.Ftp.ListDirectoryDetails
            listRequest.Credentials = credentials
            Dim lines As New List(Of String)

            ' The whole listing is read and its response closed before any entry is handled, so
            ' recursion opens new connections only after this one is done.
            Using listResponse As FtpWebResponse = DirectCast(listRequest.GetResponse(), FtpWebResponse)
                Using listStream As Stream = listResponse.GetResponseStream()
                    Using listReader As New StreamReader(listStream)
                        While Not listReader.EndOfStream
                            lines.Add(listReader.ReadLine())
                        End While
                    End Using
                End Using
            End Using
            ProgressBar_FolderFiles.Maximum = lines.Count
            entry_count = 0
            For Each line As String In lines
                If Not keep_running Then
                    Exit For
                End If
                entry_count = entry_count + 1
                SetProgressNoAnimation(ProgressBar_FolderFiles, entry_count)
                ' Splitting into at most nine tokens leaves the rest of a Unix-style line in the
                ' last token, so names with spaces survive; for example, "drwxr-xr-x 2 u g 4096 m
                ' d t My Songs" gives tokens(8) = "My Songs". A line with fewer than nine tokens
                ' throws and ends the whole sync as failed.
                Dim tokens As String() = line.Split(New Char() {" "c}, 9, StringSplitOptions.RemoveEmptyEntries)
                Dim name As String = tokens(8)
                Dim permissions As String = tokens(0)
                ' Dot entries are skipped so the recursion never lists the folder itself or its
                ' parent.
                If Not name.Equals(".") Then
                    If Not name.Equals("..") Then

                        Dim pathToCreate As String = System.IO.Path.Combine(localPath, name)
                        ' Entries whose combined path leaves localPath are skipped; for example,
                        ' localPath C:\A with the name ..\x resolves to C:\x and nothing is
                        ' written.
                        If Not IsInsideFolder(localPath, pathToCreate) Then
                            Continue For
                        End If
                        Dim dirstring As String = server_path & top_folder & "/" & name
                        ' A first character of "d" in the permission field marks a directory;
                        ' anything else is handled as a file.
                        If (permissions(0) = "d") Then

                            ' Recorded so pruning keeps this folder.
                            server_folders.Add(pathToCreate)

                            ' Check if the local folder exists, and create if it does not exist
                            If (Not System.IO.Directory.Exists(pathToCreate)) Then
                                System.IO.Directory.CreateDirectory(pathToCreate)
                            End If

                            ' Only the top folder's subfolders were counted beforehand, so each
                            ' deeper one found raises the folders bar's Maximum.
                            If top_folder.Contains("/") Then
                                ProgressBar_Folders.Maximum = ProgressBar_Folders.Maximum + 1
                            End If
                            ' Recursively download files and folders in this folder
                            DownloadFtpDirectory(top_folder & "/" & name, server_path, pathToCreate)
                            ' The subfolder set the bar to its own entry count; this folder's
                            ' loop goes on against its own.
                            ProgressBar_FolderFiles.Maximum = lines.Count

                        Else

                            ' Clears the per-file bar before this file is compared or downloaded.
                            SetProgressNoAnimation(ProgressBar_FileBytes, 0)
                            If Not keep_running Then
                                Exit For
                            End If

                            ' The name is added before the size check or download, so a file that
                            ' then fails to download still keeps its local copy out of pruning.
                            server_files.Add(name)


                            ' Check if the current path contains a file or a folder
                            ' Continue if its a file
                            ProgressBar_FolderFiles.Text = name
                            ' An existing local file is downloaded again only when the sizes
                            ' differ or either size cannot be read; ReturnRemoteFileSize gives -1
                            ' on failure, which no file length equals.
                            If (File.Exists(pathToCreate)) Then
                                syncstatus.Text = "Comparing files"
                                System.Windows.Forms.Application.DoEvents()


                                Dim server_size As Long = 0
                                Dim local_size As Long = 0
                                Try

                                    server_size = ReturnRemoteFileSize(dirstring, credentials)
                                    Dim fi As New System.IO.FileInfo(pathToCreate)
                                    local_size = fi.Length
                                    ' Exit For leaves the entry loop from inside the Try, and the
                                    ' caller stops too because keep_running is False.
                                    If Not keep_running Then
                                        Exit For
                                    End If
                                    If server_size <> local_size Then
                                        'files not the same
                                        GoTo download_file
                                    End If
                                    'file already exists and same size so no download
                                    exist_so_not_downloaded_count = exist_so_not_downloaded_count + 1

                                Catch ex As Exception
                                    ' Any error while reading the sizes is treated as a mismatch,
                                    ' so the file is downloaded.
                                    GoTo download_file
                                End Try
                            Else
' Reached directly when the local file is missing, or by GoTo from the comparison above.
download_file:
                                syncstatus.Text = "Downloading"
                                System.Windows.Forms.Application.DoEvents()
                                '-----------------------
                                ' this section downloads file
                                Dim file_too_large As Boolean = False
                                ' The size is requested again here to set the per-file bar's
                                ' Maximum.
                                Dim size_req As FtpWebRequest = DirectCast(WebRequest.Create(dirstring), FtpWebRequest)
                                size_req.Credentials = credentials
                                size_req.Method = WebRequestMethods.Ftp.GetFileSize
                                Dim filesize As Long
                                Try

                                    Dim sizeResponse As FtpWebResponse = DirectCast(size_req.GetResponse(), FtpWebResponse)
                                    filesize = sizeResponse.ContentLength
                                    sizeResponse.Close()
                                    ' ProgressBar values are Integer, so large files are tracked
                                    ' in units of 100 bytes; for example, 3,000,000,000 bytes
                                    ' gives a Maximum of 30,000,000.
                                    If (filesize >= Integer.MaxValue) Then
                                        ' if filesize larger than Integer.MaxValue there is a problem with progress bars
                                        file_too_large = True
                                        ProgressBar_FileBytes.Maximum = filesize / 100
                                    Else
                                        file_too_large = False
                                        ProgressBar_FileBytes.Maximum = filesize
                                    End If
                                Catch ex As Exception
                                    ' A file whose size can't be read is skipped after a beep and
                                    ' a three-second pause that shows its name; its name is
                                    ' already in server_files.
                                    syncstatus.Text = "Cannot Download: " & name
                                    System.Media.SystemSounds.Beep.Play()
                                    System.Windows.Forms.Application.DoEvents()
                                    Thread.Sleep(3000)
                                    Continue For
                                End Try
                                Dim download_req As FtpWebRequest = DirectCast(FtpWebRequest.Create(dirstring), FtpWebRequest)
                                download_req.Credentials = credentials
                                ' Timeout.Infinite keeps a long download from timing out, binary
                                ' mode copies bytes unchanged, and setting Proxy to Nothing sends
                                ' the request without a proxy.
                                download_req.Timeout = Timeout.Infinite
                                download_req.UseBinary = True
                                download_req.UsePassive = True
                                download_req.Proxy = Nothing
                                download_req.Method = WebRequestMethods.Ftp.DownloadFile

                                SetProgressNoAnimation(ProgressBar_FileBytes, 0)
                                Try
                                    Using fileResponse As FtpWebResponse = DirectCast(download_req.GetResponse(), FtpWebResponse)
                                        Using responseStream As Stream = fileResponse.GetResponseStream()
                                            ' File.Create replaces any existing local copy, so a
                                            ' re-download overwrites the old file.
                                            Using fileStream As Stream = File.Create(pathToCreate)
                                                Dim buffer(10239) As Byte


                                                Dim responseread As Integer
                                                Dim temp_value As Long
                                                Do
                                                    responseread = responseStream.Read(buffer, 0, buffer.Length)
                                                    If responseread > 0 Then
                                                        fileStream.Write(buffer, 0, responseread)
                                                        ' The bar value is the written position plus one
                                                        ' buffer length, clamped to Maximum; for a
                                                        ' 25,000-byte file, the first 10,240-byte chunk
                                                        ' shows 20,480 and the second shows 25,000.
                                                        temp_value = fileStream.Position + buffer.Length
                                                        If (file_too_large = True) Then
                                                            temp_value = temp_value / 100
                                                        End If
                                                        If temp_value > ProgressBar_FileBytes.Maximum Then
                                                            temp_value = ProgressBar_FileBytes.Maximum
                                                        End If
                                                        SetProgressNoAnimation(ProgressBar_FileBytes, temp_value)
                                                        System.Windows.Forms.Application.DoEvents()
                                                    End If
                                                Loop While (responseread > 0)
                                                ' Forces a full bar once the stream ends, whatever
                                                ' the last computed value was.
                                                SetProgressNoAnimation(ProgressBar_FileBytes, ProgressBar_FileBytes.Maximum)
                                            End Using
                                        End Using
                                    End Using
                                    ' Reached only when the whole stream was written without an
                                    ' exception; a failed download leaves the count unchanged, and
                                    ' the loop moves on.
                                    number_of_updated_files = number_of_updated_files + 1
                                Catch ex As Exception
                                End Try
                                '-----------------------
                            End If
                        End If
                    End If
                End If
                ' If the syncdown is cancelled from button messagebox
                If Not keep_running Then
                    ' Checked after each entry so a cancel during a download or a subfolder also
                    ' stops this folder's loop.
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Both paths are made absolute, and the base gets exactly one trailing separator, so
    ''' C:\Music2\a is not taken as inside C:\Music; the test ignores case. The base folder itself
    ''' has no trailing separator after GetFullPath, so it does not count as inside.
    ''' </summary>
    Private Function IsInsideFolder(ByVal baseFolder As String, ByVal candidate As String) As Boolean
        Dim basePath As String = Path.GetFullPath(baseFolder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
        Dim fullPath As String = Path.GetFullPath(candidate)
        Return fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Asks the server for one file's size; any failure, including a missing file, returns -1
    ''' instead of throwing.
    ''' </summary>
    Private Function ReturnRemoteFileSize(ByVal uri As String, ByVal cred As NetworkCredential) As Long
        Dim reqFTP As FtpWebRequest
        Dim fileSize As Long = 0
        Try
            reqFTP = DirectCast(FtpWebRequest.Create(uri), FtpWebRequest)
            With reqFTP
                .Credentials = cred
                .Method = WebRequestMethods.Ftp.GetFileSize
                Using response As FtpWebResponse = DirectCast(reqFTP.GetResponse(), FtpWebResponse)
                    fileSize = response.ContentLength
                End Using
            End With
        Catch ex As Exception
            fileSize = -1
        End Try
        Return fileSize
    End Function
    ''' <summary>
    ''' One button both starts and cancels a sync; its caption selects the branch.
    ''' </summary>
    Private Sub SyncStart_Click(sender As Object, e As EventArgs) Handles SyncStart.Click
        If (SyncStart.Text = "Start Sync") Then
            keep_running = True
            ' Validation happens before any UI state changes, so an early Exit Sub leaves the form
            ' as it was.
            If Not (System.IO.Directory.Exists(My.Settings.audio_folder)) Then
                MsgBox("Invalid local audio folder, press the Open / Change button to select or create a folder!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Title:="Media Sync")
                Exit Sub
            End If
            syncstatus.Text = "Checking Internet Connection"
            System.Windows.Forms.Application.DoEvents()
            ' The check runs synchronously, so the window waits for it to finish.
            Dim connected As Boolean = CheckForInternetConnection()
            If (connected = False) Then
                MsgBox("No Internet Connection!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Title:="Media Sync")
                Exit Sub
            End If
            Button1.Enabled = False
            ' Lists from a previous run are cleared; otherwise pruning would keep items the server
            ' has since dropped.
            server_files.Clear()
            server_folders.Clear()
            syncstatus.Visible = True
            SyncStart.Text = "Cancel Sync"
            ProgressBar_Folders.Value = 0
            ProgressBar_FolderFiles.Value = 0
            ProgressBar_FileBytes.Value = 0
            ProgressBar_Folders.Text = ""
            ProgressBar_FolderFiles.Text = ""
            ProgressBar_FileBytes.Text = ""
            ProgressBar_Folders.Visible = True
            ProgressBar_FolderFiles.Visible = True
            ProgressBar_FileBytes.Visible = True
            Label1.Visible = True
            syncstatus.Text = "Connection Established"
            System.Windows.Forms.Application.DoEvents()
            keep_running = True
            number_of_files_deleted = 0
            number_of_folders_deleted = 0
            number_of_updated_files = 0
            exist_so_not_downloaded_count = 0
            Button1.Focus()
            ' Runs the whole sync on the UI thread, so this handler does not return until the sync
            ' ends; a later Cancel click is processed inside its DoEvents calls.
            GetFTPDirectories("Music", My.Settings.ftp_server, My.Settings.audio_folder)

        ElseIf (SyncStart.Text = "Cancel Sync") Then
            ' Only signals the running sync, which notices at its next keep_running check and
            ' unwinds.
            keep_running = False
            System.Windows.Forms.Application.DoEvents()

            ' The button stays disabled until GetFTPDirectories unwinds and re-enables it, so no
            ' second sync can start while the first is stopping.
            SyncStart.Enabled = False

            SyncStart.Text = "Start Sync"

            syncstatus.Text = "Stopping please wait..."
            Button1.Enabled = True
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub
    ''' <summary>
    ''' Jumps a bar to value by setting it one higher and then stepping back down, instead of
    ''' assigning value directly. When value equals Maximum, Maximum is raised by one for the
    ''' overshoot and lowered again, which pulls Value back; for example, Maximum 10 and value 10 go
    ''' to 11, then back to 10. Long arguments are narrowed to Integer on the call, and a value
    ''' above Maximum throws.
    ''' </summary>
    Public Sub SetProgressNoAnimation(ByVal pb As ProgressBar, ByVal value As Integer)
        If (value = pb.Maximum) Then
            pb.Maximum = value + 1
            pb.Value = value + 1
            pb.Maximum = value
        Else
            pb.Value = value + 1
        End If
        pb.Value = value
    End Sub
    ''' <summary>
    ''' Drives one full sync: it sizes the folders bar, recurses, prunes when not cancelled,
    ''' restores the controls and shows a summary; any exception lands in the outer Catch, which
    ''' reports failure.
    ''' </summary>
    Public Sub GetFTPDirectories(ByVal top_folder As String, ByVal server_path As String, ByVal localPath As String)
        syncstatus.Text = "Reading Server Folders"
        System.Windows.Forms.Application.DoEvents()
        SetProgressNoAnimation(ProgressBar_Folders, 0)
        SetProgressNoAnimation(ProgressBar_FolderFiles, 0)
        SetProgressNoAnimation(ProgressBar_FileBytes, 0)
        ' Enables the button, now captioned Cancel Sync, so the run can be cancelled.
        SyncStart.Enabled = True
        ftp_dir_count = 0
        ' count dirs here to set maximum so we can accurasely update progress bar, FTP can not do a recursive dir list
        Dim countRequest As FtpWebRequest = DirectCast(WebRequest.Create(server_path & top_folder & "/"), FtpWebRequest)
        countRequest.Method = WebRequestMethods.Ftp.ListDirectoryDetails
        countRequest.Credentials = credentials
        Dim counts As New List(Of String)

        Try
            Using countResponse As FtpWebResponse = DirectCast(countRequest.GetResponse(), FtpWebResponse)
                Using countStream As Stream = countResponse.GetResponseStream()
                    Using countReader As New StreamReader(countStream)
                        While Not countReader.EndOfStream
                            counts.Add(countReader.ReadLine())
                        End While
                    End Using
                End Using
            End Using
            ' Counts only directory entries other than dot entries, using the same nine-token
            ' parse as DownloadFtpDirectory.
            For Each count As String In counts
                Dim tokens As String() = count.Split(New Char() {" "c}, 9, StringSplitOptions.RemoveEmptyEntries)
                Dim name As String = tokens(8)
                Dim permissions As String = tokens(0)
                If (permissions(0) = "d") Then
                    If Not name.Equals(".") Then
                        If Not name.Equals("..") Then
                            ftp_dir_count = ftp_dir_count + 1
                        End If
                    End If
                End If
            Next
            ' Only first-level server folders are counted here; DownloadFtpDirectory adds deeper
            ' ones as it finds them. The +1 covers the top folder itself, which
            ' DownloadFtpDirectory counts on entry. Example: 3 subfolders give Maximum 4, and the
            ' first call sets the bar to 1.
            ProgressBar_Folders.Maximum = ftp_dir_count + 1
            ' Zeroed so DownloadFtpDirectory's per-folder increments start from 1 for the top
            ' folder.
            ftp_dir_count = 0
            DownloadFtpDirectory(top_folder, server_path, localPath)
            If keep_running = True Then
                ' keep_running get set to false by cancel
                Dim local_files() As String = Directory.GetFiles(localPath, "*.*", SearchOption.AllDirectories)
                For Each sFile As String In local_files
                    If Not server_files.Contains(Path.GetFileName(sFile)) Then
                        Try
                            ' Deletion errors, such as a locked file, are ignored, and the file is
                            ' not counted.
                            File.Delete(sFile)
                            number_of_files_deleted = number_of_files_deleted + 1
                        Catch ex As Exception
                        End Try
                    End If
                Next
                ' Paths are compared as exact strings against server_folders, which were built
                ' with Path.Combine from the same localPath. Deleting a folder removes its
                ' contents too, so a later entry under an already deleted folder throws and is
                ' ignored.
                Dim local_folders() As String = Directory.GetDirectories(localPath, "*.*", SearchOption.AllDirectories)
                For Each sfold As String In local_folders
                    If Not server_folders.Contains(sfold) Then
                        Try
                            Directory.Delete(sfold, True)
                            number_of_folders_deleted = number_of_folders_deleted + 1
                        Catch ex As Exception
                        End Try
                    End If
                Next
            End If
            ' Restores the idle controls whether the run finished or was cancelled.
            SyncStart.Enabled = True
            SyncStart.Text = "Start Sync"
            syncstatus.Text = ""
            ProgressBar_FileBytes.Visible = False
            ProgressBar_FolderFiles.Visible = False
            ProgressBar_Folders.Visible = False
            Button1.Enabled = True
            System.Windows.Forms.Application.DoEvents()

            Dim sync_result As String = "Sync Completed!"
            ' If keep_running is still True, no cancel arrived during the run.
            If (keep_running = True) Then
                sync_result = "Sync Completed!"
            Else
                sync_result = "Sync Cancelled!"
            End If
            Dim filefiles As String = "files"
            If (number_of_updated_files = 1) Then
                filefiles = "file"
            Else
                filefiles = "files"
            End If
            ' The "already present" part is added only when some files were skipped.
            If (exist_so_not_downloaded_count = 0) Then
                MsgBox(sync_result & vbNewLine & vbNewLine & number_of_updated_files & " new " & filefiles & " downloaded.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Title:="Media Sync")
            Else
                MsgBox(sync_result & vbNewLine & vbNewLine & number_of_updated_files & " new " & filefiles & " downloaded and " & exist_so_not_downloaded_count & " already present.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Title:="Media Sync")
            End If

        Catch ex As Exception
            ' An error that reaches here, such as a failed listing, ends the run before pruning.
            SyncStart.Enabled = True
            SyncStart.Text = "Start Sync"
            syncstatus.Text = ""
            Button1.Enabled = True
            MsgBox("Sync Failed!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Title:="Media Sync")
        End Try
    End Sub
    ''' <summary>
    ''' Creates the saved audio folder if it is missing, ignoring any error, then hides the sync
    ''' controls and starts Timer1, whose tick reveals them.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If Not (Directory.Exists(My.Settings.audio_folder)) Then
                Directory.CreateDirectory(My.Settings.audio_folder)
            End If
        Catch ex As Exception
        End Try
        Label3.Visible = False
        Label4.Visible = False
        SyncStart.Enabled = True

        syncstatus.Text = ""
        ProgressBar_Folders.Value = 0
        ProgressBar_FolderFiles.Value = 0
        ProgressBar_FileBytes.Value = 0
        SyncStart.Text = "Start Sync"
        DoubleBufferedTableLayoutPanel8.Visible = False
        Label1.Visible = False
        SyncStart.Visible = False
        Button1.Visible = False
        Timer1.Start()
    End Sub
    ''' <summary>
    ''' Returns True only when a public web page can be opened, and False on any exception; this
    ''' tests general connectivity, not the FTP server.
    ''' </summary>
    Public Shared Function CheckForInternetConnection() As Boolean
        Try
            Using client = New WebClient()
                Using stream = client.OpenRead("http://www.google.com")
                    Return True
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Runs once: the timer is stopped first, so later ticks never reset the UI again.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        SyncStart.Enabled = True
        Label1.Visible = True
        SyncStart.Visible = True
        Button1.Visible = True
        DoubleBufferedTableLayoutPanel8.Visible = True
        syncstatus.Text = ""
        ProgressBar_Folders.Value = 0
        ProgressBar_FolderFiles.Value = 0
        ProgressBar_FileBytes.Value = 0
        SyncStart.Text = "Start Sync"

        Me.BackgroundImage = Nothing

        Label3.Visible = True
        ' An empty setting, as left by unlinking, shows placeholder text instead of a path.
        If (My.Settings.audio_folder = "") Then
            Label3.Text = "NO LOCAL AUDIO FOLDER SELECTED"
        Else
            Label3.Text = My.Settings.audio_folder
        End If
        Label4.Visible = True
    End Sub

    ''' <summary>
    ''' A left click opens the audio folder, or asks for one when the saved path doesn't exist; a
    ''' right click clears the saved path after confirmation.
    ''' </summary>
    Private Sub Button1_MouseDown(sender As Object, e As MouseEventArgs) Handles Button1.MouseDown

        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' Open local folder
            If (Directory.Exists(My.Settings.audio_folder)) Then
                ' The path is wrapped in quotes so Explorer receives a folder name with spaces as
                ' one argument.
                System.Diagnostics.Process.Start("explorer.exe", """" & My.Settings.audio_folder & """")
            Else
                ' Set folder
                Dim FolderDialog As New FolderBrowserDialog
                FolderDialog.Description = "Select Audio Folder"
                FolderDialog.ShowNewFolderButton = True
                If FolderDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' Saved at once so the choice survives a restart.
                    My.Settings.audio_folder = FolderDialog.SelectedPath
                    My.Settings.Save()
                    Label3.Text = My.Settings.audio_folder
                    System.Diagnostics.Process.Start("explorer.exe", """" & My.Settings.audio_folder & """")
                End If

            End If

        ElseIf e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' Reset local folder
            Dim Answer As Integer
            Answer = MessageBox.Show("Do you wish to unlink the current audio folder?", "Deselect Current Audio Folder", MessageBoxButtons.YesNo)
            ' MessageBox.Show returns a DialogResult whose Yes and No values match vbYes and vbNo.
            If Answer = vbNo Then
                Exit Sub
            ElseIf Answer = vbYes Then
                ' Clearing the setting makes Start refuse to sync until a folder is chosen again,
                ' since Directory.Exists then fails.
                My.Settings.audio_folder = ""
                My.Settings.Save()
                Label3.Text = "NO LOCAL AUDIO FOLDER SELECTED"
                MsgBox("Folder unlinked. Press Open button again to select a different audio folder.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Title:="Completed")
            End If

        End If
    End Sub

End Class
