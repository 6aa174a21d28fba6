''' <summary>
''' Covers the window's start and its Options dialog. Shown, the window fills its folder and URL
''' boxes from the three appSettings keys and lists both folders, reporting a missing one; OK in
''' Settings writes the defaults back and the window reloads them. WhileModal answers the modal
''' dialog from inside it, and the last test runs the window under Application.Run to see Exit end
''' the program.
''' </summary>
Public Class StartAndSettingsTests

    <Fact>
    Sub StartShowsTheConfiguredDefaultsAndListsBothFolders()
        Dim localDir = MakeFolder("a.xsn", "b.xsn")
        Dim serverDir = MakeFolder("c.xsn")
        WriteConfig(localDir, serverDir, "http://forms.test/")
        Using window As New FormsPublisher
            Assert.Empty(MessagesOf(AddressOf window.Show))
            Assert.Equal(localDir, window.txtLocalFolder.Text)
            Assert.Equal(serverDir, window.txtServerFolder.Text)
            ' The publish location box starts from DefaultServerDir, the same value as the server
            ' folder box.
            Assert.Equal(serverDir, window.txtPublishServerLocation.Text)
            Assert.Equal("http://forms.test/", window.txtPublishReletiveURL.Text)
            Assert.Equal(2, window.lstvwLocalFiles.Items.Count)
            ' Server rows carry their full path in Tag, as local rows do.
            Assert.Equal(Path.Combine(serverDir, "c.xsn"), window.lstvwServerFiles.Items(0).Tag)
        End Using
    End Sub

    <Fact>
    Sub StartWithAMissingFolderSaysPathNotFoundAndKeepsThatListEmpty()
        ' The local folder is missing and the URL is blank, so both start fallbacks are seen in
        ' one run.
        WriteConfig(Path.Combine(Path.GetTempPath(), "no such folder"), MakeFolder("c.xsn"), "")
        Using window As New FormsPublisher
            Assert.Equal({"Path not found."}, MessagesOf(AddressOf window.Show))
            Assert.Empty(window.lstvwLocalFiles.Items)
            Assert.Equal(1, window.lstvwServerFiles.Items.Count)
            ' A blank DefaultPublishServerURL shows as the localhost default rather than as an
            ' empty box.
            Assert.Equal("http://localhost/", window.txtPublishReletiveURL.Text)
        End Using
    End Sub

    <Fact>
    Sub OptionsOkSavesTheThreeDefaultsAndTheWindowReloadsThem()
        Dim oldDir = MakeFolder("a.xsn")
        Dim newDir = MakeFolder("b.xsn", "c.xsn")
        WriteConfig(oldDir, oldDir, "http://old.test/")
        Dim shown As String = Nothing
        Using window As New FormsPublisher
            window.Show()
            WhileModal(Of Settings)(
                Sub(dialog)
                    ' Captured before any change, proving the dialog opens showing the saved
                    ' values.
                    shown = dialog.txtLocalFolder.Text & "|" & dialog.txtPublishReletiveURL.Text
                    dialog.txtLocalFolder.Text = newDir
                    dialog.txtPublishServerLocation.Text = newDir
                    dialog.txtPublishReletiveURL.Text = "http://new.test/"
                    ' OK saves and closes the dialog, which lets the menu item's PerformClick
                    ' return.
                    dialog.btnOk.PerformClick()
                End Sub, AddressOf window.mnuItemOptions.PerformClick)
            Assert.Equal(oldDir & "|http://old.test/", shown)
            Assert.Equal(newDir, window.txtLocalFolder.Text)
            ' Changing the dialog's publish location changes the window's server folder box as
            ' well.
            Assert.Equal(newDir, window.txtServerFolder.Text)
            Assert.Equal("http://new.test/", window.txtPublishReletiveURL.Text)
            Assert.Equal(2, window.lstvwLocalFiles.Items.Count)
        End Using
        ' Read after the window is disposed: the file holds the new folder as a value.
        Assert.Contains($"value=""{newDir}""", File.ReadAllText(ConfigPath))
    End Sub

    <Fact>
    Sub OptionsOkWithABlankFieldAndCancelSaveNothing()
        WriteConfig("/forms/local", "/forms/server", "http://forms.test/")
        Dim before = File.ReadAllText(ConfigPath)
        Using dialog As New Settings
            dialog.Show()
            ' Whitespace alone counts as blank.
            dialog.txtPublishReletiveURL.Text = "  "
            dialog.btnOk.PerformClick()
            ' The dialog stays open with an error on the URL box only, and the file is untouched.
            Assert.True(dialog.Visible)
            Assert.Equal("Enter Publishing URL.", dialog.ErrorProvider1.GetError(dialog.txtPublishReletiveURL))
            Assert.Equal("", dialog.ErrorProvider1.GetError(dialog.txtLocalFolder))
            Assert.Equal(before, File.ReadAllText(ConfigPath))

            dialog.txtPublishReletiveURL.Text = "http://other.test/"
            dialog.btnCancel.PerformClick()
            Assert.False(dialog.Visible)
            ' Cancel closes the dialog without saving, and FormResult reports Cancel.
            Assert.Equal(DialogResult.Cancel, dialog.FormResult())
            Assert.Equal(before, File.ReadAllText(ConfigPath))
        End Using
    End Sub

    <Fact>
    Sub ExitEndsTheProgram()
        WriteConfig(MakeFolder(), MakeFolder(), "http://forms.test/")
        Dim window As New FormsPublisher
        Dim ticks = 0
        Dim ticker As New Timer With {.Interval = 50}
        AddHandler ticker.Tick,
            Sub()
                ticks += 1
                If ticks = 1 Then
                    ' The 3000 ms wait gives Exit time to end the message loop; the second tick,
                    ' which closes the window itself, comes only if it did not, making ticks 2.
                    ticker.Interval = 3000
                    window.mnuItemExit.PerformClick()
                Else
                    window.Close()
                End If
            End Sub
        ticker.Start()
        ' Runs the window as the program's start does; it returns when the program ends.
        Application.Run(window)
        ticker.Dispose()
        Assert.Equal(1, ticks)
        ' Ending the program has also disposed the window.
        Assert.True(window.IsDisposed)
    End Sub

End Class
