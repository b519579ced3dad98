''' <summary>
''' Checks that a new Form1 starts with a background image and an icon, and that once Timer1 reveals
''' the controls the image is gone and the idle controls show.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub WindowShowsItsControlsAfterTheSplash()
        Settings.audio_folder = ""
        Using form As New Global.MediaSync.Form1()
            Assert.NotNull(form.BackgroundImage)
            Assert.NotNull(form.Icon)
            Revealed(form)
            Assert.Null(form.BackgroundImage)
            Assert.True(form.SyncStart.Visible)
            Assert.Equal("Start Sync", form.SyncStart.Text)
            Assert.True(form.DoubleBufferedTableLayoutPanel8.Visible)
            Assert.Equal("NO LOCAL AUDIO FOLDER SELECTED", form.Label3.Text)
        End Using
    End Sub
End Class
