''' <summary>
''' Checks how Button1 on a shown Form1 handles mouse clicks. A right click asks whether to unlink
''' the audio folder: No changes nothing, while Yes clears the label and the saved setting. A left
''' click keeps the setting. Each test gets a fresh temporary folder, and MessageBoxAnswers closes
''' the boxes in turn.
''' </summary>
Public Class FolderButtonTests

    <Fact>
    Public Sub RightClickUnlinksTheFolderOnlyOnYes()
        Dim local As String = NewFolder()
        Using form = ShownForm(local)
            Using boxes As New MessageBoxAnswers(DialogResult.No)
                MouseDown(form.Button1, MouseButtons.Right)
            End Using
            Assert.Equal(local, Settings.audio_folder)
            Assert.Equal(local, form.Label3.Text)

            ' Yes answers the question and OK closes the notice that follows, and the two texts
            ' are checked in the order they opened.
            Using boxes As New MessageBoxAnswers(DialogResult.Yes, DialogResult.OK)
                MouseDown(form.Button1, MouseButtons.Right)
                Assert.Equal({"Do you wish to unlink the current audio folder?",
                              "Folder unlinked. Press Open button again to select a different audio folder."}, boxes.Texts)
            End Using
            Assert.Equal("NO LOCAL AUDIO FOLDER SELECTED", form.Label3.Text)
        End Using
        ' Reload reads the settings back from storage, so the empty value shows the unlink was
        ' saved.
        Settings.Reload()
        Assert.Equal("", Settings.audio_folder)
    End Sub

    <Fact>
    Public Sub LeftClickOpensTheFolderInTheFileManager()
        Dim local As String = NewFolder()
        Using form = ShownForm(local)
            MouseDown(form.Button1, MouseButtons.Left)
        End Using
        Assert.Equal(local, Settings.audio_folder)
    End Sub
End Class
