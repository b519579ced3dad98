''' <summary>
''' Drives Form1 as a user would: shows it, waits for Timer1 to reveal its controls, and answers
''' the modal message boxes it opens. The FTP stand-in serves FTP_ROOT, which the test command sets.
''' </summary>
Friend Module FormDriver

    Friend ReadOnly Property Settings As Global.MediaSync.My.MySettings
        Get
            Return Global.MediaSync.My.MySettings.Default
        End Get
    End Property

    ' One generator, so files written in the same tick still differ.
    Private ReadOnly random As New Random()

    Friend ReadOnly ServerMusic As String = Path.Combine(Environment.GetEnvironmentVariable("FTP_ROOT"), "public_html", "Music")

    Friend Function ShownForm(ByVal audioFolder As String) As Global.MediaSync.Form1
        Settings.audio_folder = audioFolder
        Settings("ftp_server") = "ftp://127.0.0.1:2121/public_html/"
        Return Revealed(New Global.MediaSync.Form1())
    End Function

    ''' <summary>Shows the form and waits until Timer1 has revealed its controls.</summary>
    Friend Function Revealed(ByVal form As Global.MediaSync.Form1) As Global.MediaSync.Form1
        form.Show()
        Dim deadline As Date = Date.Now.AddSeconds(10)
        While Not form.Button1.Visible AndAlso Date.Now < deadline
            Application.DoEvents()
        End While
        Return form
    End Function

    Friend Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Writes size random bytes to a file, making its folder.</summary>
    Friend Function WriteFile(ByVal folder As String, ByVal name As String, ByVal size As Integer) As String
        Dim file As String = Path.Combine(folder, name)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Dim bytes(size - 1) As Byte
        random.NextBytes(bytes)
        System.IO.File.WriteAllBytes(file, bytes)
        Return file
    End Function

    Friend Sub EmptyServer()
        If Directory.Exists(ServerMusic) Then Directory.Delete(ServerMusic, True)
        Directory.CreateDirectory(ServerMusic)
    End Sub

    Friend Sub MouseDown(ByVal control As Control, ByVal button As MouseButtons)
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {New MouseEventArgs(button, 1, 0, 0, 0)})
    End Sub
End Module

''' <summary>
''' While it lives, closes each message box that opens with the next answer (OK once they run out),
''' and keeps the texts the boxes showed.
''' </summary>
Friend Class MessageBoxAnswers
    Implements IDisposable

    Friend ReadOnly Texts As New List(Of String)
    Private ReadOnly answers As Queue(Of DialogResult)
    Private WithEvents timer As New Timer With {.Interval = 50}

    Friend Sub New(ByVal ParamArray answers() As DialogResult)
        Me.answers = New Queue(Of DialogResult)(answers)
        timer.Start()
    End Sub

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        For Each box As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            ' Mono's message box form keeps its text in this field.
            Dim text As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing AndAlso box.Visible Then
                Texts.Add(text.GetValue(box))
                box.DialogResult = If(answers.Count > 0, answers.Dequeue(), DialogResult.OK)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class
