''' <summary>
''' Drives the publisher window's three file lists through its controls. Enter in a folder box and
''' the refresh buttons fill the local and server lists, the move buttons shift rows between the
''' local and selected lists, and header clicks sort them. Each test first writes a fresh config
''' through OpenWindow, because the window takes its starting folders from it when shown. Keys go
''' through Raise, buttons through PerformClick, and message boxes are closed and collected by
''' MessagesOf, so no user is needed.
''' </summary>
Public Class FileListTests

    ''' <summary>
    ''' Both default folders are new and empty, so every list starts with no rows and a test sees
    ''' only the rows it lists itself.
    ''' </summary>
    Private Shared Function OpenWindow() As FormsPublisher
        WriteConfig(MakeFolder(), MakeFolder(), "http://forms.test/")
        Dim window As New FormsPublisher
        window.Show()
        Return window
    End Function

    <Fact>
    Sub EnterAndRefreshListTheLocalFolderByFileName()
        Dim folder = MakeFolder("a.xsn", "b.xsn")
        Using window = OpenWindow()
            window.txtLocalFolder.Text = folder
            ' Enter reaches the form's KeyUp handler through the protected OnKeyUp, as a real key
            ' release does.
            Raise(window.txtLocalFolder, "OnKeyUp", New KeyEventArgs(Keys.Enter))
            ' The rows are sorted before comparing because no header has been clicked yet, so the
            ' list's own order is not part of the check.
            Assert.Equal({"a.xsn", "b.xsn"}, RowsOf(window.lstvwLocalFiles).OrderBy(Function(name) name))
            Dim row = window.lstvwLocalFiles.Items.Cast(Of ListViewItem)().First(Function(item) item.Text = "a.xsn")
            Dim modified = File.GetLastWriteTime(Path.Combine(folder, "a.xsn"))
            ' The second column holds the file's last-write time as the short date, one space and
            ' the short time, in the current culture.
            Assert.Equal(modified.ToShortDateString() & " " & modified.ToShortTimeString(), row.SubItems(1).Text)

            ' A file written after listing appears only once refresh reads the folder again,
            ' taking the count from 2 to 3.
            File.WriteAllText(Path.Combine(folder, "c.xsn"), "c")
            window.btnLocalRefresh.PerformClick()
            Assert.Equal(3, window.lstvwLocalFiles.Items.Count)
        End Using
    End Sub

    <Fact>
    Sub EnterAndRefreshOnAMissingFolderSayNotFoundAndKeepTheList()
        Using window = OpenWindow()
            ' A real folder is listed first, so the test can show that a failed reload leaves its
            ' one row in place.
            window.txtLocalFolder.Text = MakeFolder("a.xsn")
            window.btnLocalRefresh.PerformClick()
            window.txtLocalFolder.Text = Path.Combine(Path.GetTempPath(), "no such folder")
            ' Enter and the refresh button report the same missing folder with different texts.
            Assert.Equal({"Directory not found."}, MessagesOf(Sub() Raise(window.txtLocalFolder, "OnKeyUp", New KeyEventArgs(Keys.Enter))))
            Assert.Equal({"Folder not found."}, MessagesOf(AddressOf window.btnLocalRefresh.PerformClick))
            Assert.Equal({"a.xsn"}, RowsOf(window.lstvwLocalFiles))
        End Using
    End Sub

    <Fact>
    Sub EnterAndRefreshListTheServerFolder()
        Dim folder = MakeFolder("s.xsn")
        Using window = OpenWindow()
            window.txtServerFolder.Text = folder
            Raise(window.txtServerFolder, "OnKeyUp", New KeyEventArgs(Keys.Enter))
            Assert.Equal({"s.xsn"}, RowsOf(window.lstvwServerFiles))
            ' Listing the server folder leaves the local list, empty since OpenWindow, untouched.
            Assert.Empty(window.lstvwLocalFiles.Items)

            window.txtServerFolder.Text = Path.Combine(Path.GetTempPath(), "no such folder")
            Assert.Equal({"Directory not found."}, MessagesOf(Sub() Raise(window.txtServerFolder, "OnKeyUp", New KeyEventArgs(Keys.Enter))))
            Assert.Equal({"Folder not found."}, MessagesOf(AddressOf window.btnServerRefresh.PerformClick))
            Assert.Equal({"s.xsn"}, RowsOf(window.lstvwServerFiles))
        End Using
    End Sub

    <Fact>
    Sub MoveButtonsMoveRowsBetweenLocalAndSelectedKeepingTheirPaths()
        Dim folder = MakeFolder("a.xsn", "b.xsn", "c.xsn")
        Using window = OpenWindow()
            window.txtLocalFolder.Text = folder
            window.btnLocalRefresh.PerformClick()
            For Each item As ListViewItem In window.lstvwLocalFiles.Items
                ' Selects a.xsn and c.xsn and leaves b.xsn, so Add must move only the selected
                ' rows.
                item.Selected = item.Text <> "b.xsn"
            Next
            window.btnAdd.PerformClick()
            Assert.Equal({"b.xsn"}, RowsOf(window.lstvwLocalFiles))
            Assert.Equal({"a.xsn", "c.xsn"}, RowsOf(window.lstvwSelectedFiles).OrderBy(Function(name) name))
            ' A moved row keeps the full path, built from the folder and its name, in Tag.
            Assert.Equal(Path.Combine(folder, "a.xsn"), window.lstvwSelectedFiles.Items.Cast(Of ListViewItem)().First(Function(item) item.Text = "a.xsn").Tag)

            For Each item As ListViewItem In window.lstvwSelectedFiles.Items
                item.Selected = item.Text = "a.xsn"
            Next
            window.btnRemove.PerformClick()
            ' Removing a.xsn returns it to the local list: 1 + 1 gives 2 local rows and 2 - 1
            ' leaves 1 selected.
            Assert.Equal(2, window.lstvwLocalFiles.Items.Count)
            Assert.Equal(1, window.lstvwSelectedFiles.Items.Count)

            ' Add all moves the 2 local rows whatever their selection, giving 3 selected and none
            ' local.
            window.btnAddAll.PerformClick()
            Assert.Empty(window.lstvwLocalFiles.Items)
            Assert.Equal(3, window.lstvwSelectedFiles.Items.Count)

            window.btnRemoveAll.PerformClick()
            Assert.Empty(window.lstvwSelectedFiles.Items)
            Assert.Equal(3, window.lstvwLocalFiles.Items.Count)
            ' After the round trip every row still carries its own full path.
            Assert.All(window.lstvwLocalFiles.Items.Cast(Of ListViewItem)(), Sub(item) Assert.Equal(Path.Combine(folder, item.Text), item.Tag))
        End Using
    End Sub

    <Fact>
    Sub HeaderClicksSortEachListByThatColumnAndASecondClickReverses()
        ' C.xsn is upper case so the sort is seen to ignore case; an ordinal order would put C
        ' before a and b.
        Dim folder = MakeFolder("b.xsn", "C.xsn", "a.xsn")
        Using window = OpenWindow()
            window.txtLocalFolder.Text = folder
            window.txtServerFolder.Text = folder
            window.btnLocalRefresh.PerformClick()
            window.btnServerRefresh.PerformClick()
            ' Moving every local row to the selected list gives the selected and server lists the
            ' same three names to sort.
            window.btnAddAll.PerformClick()
            For Each list In {window.lstvwSelectedFiles, window.lstvwServerFiles}
                Raise(list, "OnColumnClick", New ColumnClickEventArgs(0))
                Assert.Equal({"a.xsn", "b.xsn", "C.xsn"}, RowsOf(list))
                ' A second click on the same column turns ascending into descending.
                Raise(list, "OnColumnClick", New ColumnClickEventArgs(0))
                Assert.Equal({"C.xsn", "b.xsn", "a.xsn"}, RowsOf(list))
            Next
            window.btnRemoveAll.PerformClick()
            ' The returned rows are sorted by a click on the local list itself, so no earlier
            ' order is relied on.
            Raise(window.lstvwLocalFiles, "OnColumnClick", New ColumnClickEventArgs(0))
            Assert.Equal({"a.xsn", "b.xsn", "C.xsn"}, RowsOf(window.lstvwLocalFiles))
        End Using
    End Sub

    <Fact>
    Sub SorterComparesTheChosenColumnIgnoringCaseAndOrderNoneKeepsEveryPairEqual()
        Dim older As New ListViewItem({"b.xsn", "1/2/2026"})
        Dim newer As New ListViewItem({"A.xsn", "1/3/2026"})
        Dim sorter As New ListViewColumnSorter With {.SortColumn = 1, .Order = SortOrder.Ascending}
        ' On column 1 the older text sorts first, though on names b.xsn would follow A.xsn.
        Assert.True(sorter.Compare(older, newer) < 0)
        sorter.SortColumn = 0
        Assert.True(sorter.Compare(older, newer) > 0)
        sorter.Order = SortOrder.None
        ' With Order None the sorter returns 0 for this pair even though its texts differ.
        Assert.Equal(0, sorter.Compare(older, newer))
    End Sub

End Class
