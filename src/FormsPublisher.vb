Imports System.IO
Imports System.Xml

Public Class FormsPublisher

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private lvwLocalColumnSorter As ListViewColumnSorter
    Private lvwServerColumnSorter As ListViewColumnSorter
    Private lvwSelectedColumnSorter As ListViewColumnSorter

    Private DefaultLocalDir As String
    Private DefaultServerDir As String
    Private DefaultPublishServerURL As String
    Private localFiles As String()
    Private serverFiles As String()

    ''' <summary>
    ''' The cabinet tools must sit in CabSdk\bin under the application folder.
    ''' </summary>
    Private g_CabSdkBin As String = Application.StartupPath & "\CabSdk\bin"
    Private g_ExtractExe As String = PathCombine(g_CabSdkBin, "extract.exe")
    Private g_MakecabExe As String = PathCombine(g_CabSdkBin, "makecab.exe")
    ''' <summary>
    ''' This must equal the manifest's namespace URI or the file list query below matches nothing,
    ''' and only the manifest itself gets packed.
    ''' </summary>
    Private g_XsfNamespace As String = "http://schemas.microsoft.com/office/infopath/2003/solutionDefinition"

    Public Function PathCombine(ByVal dir, ByVal [file]) As String
        Return System.IO.Path.Combine(dir, [file])
    End Function

    ''' <summary>
    ''' Wraps the text in double quotes so a path with spaces stays one command-line argument.
    ''' </summary>
    Public Function QuoteString(ByVal str As String) As String
        Return """" & str & """"
    End Function

    Public Function ShellExecute(ByVal str As String, ByVal flagWait As Boolean) As String

        ' Every call waits, whatever the caller passes.
        If Not flagWait Then
            flagWait = True
        End If

        ' Shell waits at most 60000 ms (one minute) and then returns whether or not the tool has
        ' finished.
        Return Shell(str, AppWinStyle.Hide, flagWait, 60000)

    End Function

    Public Sub SaveToFile(ByVal data As String, ByVal filePath As String)
        Dim fs As FileStream = File.Create(filePath)
        fs.Close()

        ' StreamWriter encodes as UTF-8 by default and replaces the file's content.
        Dim wr As System.IO.TextWriter = New StreamWriter(filePath)
        wr.Write(data)
        wr.Flush()
        wr.Close()
        wr = Nothing
    End Sub

    Public Function ExtractFilesFromXSN(ByVal xsnInputPath, ByVal outputFolder) As Integer

        Try

            ' Checking for the tool first gives a clear message instead of a failure from Shell.
            If (Not File.Exists(g_ExtractExe)) Then
                Throw New Exception("CABSDK not found.Copy CABSDK in the application Startup Path.")
            End If

            Dim extractExpandViewCommand As String

            If (outputFolder <> Nothing) Then
                ' /E extracts all files, /L sets the destination, and /Y overwrites without
                ' prompting. Without an output folder the command has no switches.
                extractExpandViewCommand = "/Y /E /L " & QuoteString(outputFolder)
            End If

            Me.ShellExecute(QuoteString(g_ExtractExe) & " " & extractExpandViewCommand & " " & QuoteString(xsnInputPath), True)

        Catch ex As Exception
            Throw New Exception("Could not exctract the files from xsn.", ex)
        End Try

    End Function

    Public Sub CreateXSNFromFiles(ByVal inputFolder As String, ByVal xsfName As String, ByVal xsnOutputPath As String)

        Try

            If (Not File.Exists(g_MakecabExe)) Then
                Throw New Exception("CABSDK not found.Copy CABSDK in the application Startup Path.")
            End If

            ' GetTempFileName creates an empty .tmp file; only its stem is reused, so a name like
            ' tmp1A2.tmp gives the cabinet path TEMP\tmp1A2 with no extension, matching
            ' cabFilePath. The .tmp file is removed once the cabinet is moved.
            Dim tempFileName As String = Path.GetTempFileName()
            Dim outputCabFileName As String = Path.GetFileNameWithoutExtension(tempFileName)
            Dim outputFolder = Path.GetTempPath()
            Dim cabFilePath = PathCombine(outputFolder, outputCabFileName)

            Dim makecabCommand As String = ""

            makecabCommand += ".Set DiskDirectoryTemplate='" + outputFolder + "'" + Environment.NewLine
            makecabCommand += ".Set CabinetNameTemplate='" + outputCabFileName + "'" + Environment.NewLine

            Dim xsfDom As New XmlDocument
            xsfDom.Load(Me.PathCombine(inputFolder, xsfName))

            Dim nm As New XmlNamespaceManager(xsfDom.NameTable)
            nm.AddNamespace("xsf", g_XsfNamespace)

            makecabCommand += QuoteString(Me.PathCombine(inputFolder, xsfName)) + Environment.NewLine
            ' The xsf prefix mapped above is required because the manifest elements live in a
            ' namespace. Only files listed here, plus the manifest, go into the cabinet.
            Dim fileNodes As XmlNodeList = xsfDom.SelectNodes("/xsf:xDocumentClass/xsf:package/xsf:files/xsf:file/@name", nm)
            Dim i As Integer
            For i = 0 To fileNodes.Count - 1
                makecabCommand += QuoteString(Me.PathCombine(inputFolder, fileNodes(i).InnerText)) + Environment.NewLine
            Next

            'Execute Makecab.exe with a directive file
            Dim makecabDirectivePath As String = Me.PathCombine(outputFolder, "makecab.ddf")
            Me.SaveToFile(makecabCommand, makecabDirectivePath)

            Me.ShellExecute(QuoteString(g_MakecabExe) & " /V1 " & "/F " & QuoteString(makecabDirectivePath), True)
            File.Delete(makecabDirectivePath)

            ' File.Move throws if the target already exists, so any earlier copy is removed first.
            If (File.Exists(xsnOutputPath)) Then
                File.Delete(xsnOutputPath)
            End If

            File.Move(cabFilePath, xsnOutputPath)
            File.Delete(tempFileName)
            'cleanup files(setup.inf,setup.rpt) generated by makecab.exe
            Dim cleanupFiles As String() = New String() {"setup.inf", "setup.rpt"}

            ' These are relative names, so they resolve against the process's current directory.
            For Each fileName As String In cleanupFiles
                If (File.Exists(fileName)) Then
                    File.Delete(fileName)
                End If
            Next

        Catch ex As Exception
            Throw New Exception("Could not create XSN file from files.", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Every node matched by xpath is set to value, with a blocking message box before each change.
    ''' nm must map any prefix that xpath uses.
    ''' </summary>
    Public Sub ModifyAttribute(ByVal dom As XmlDocument, ByVal xpath As String, ByVal value As String, ByVal nm As XmlNamespaceManager)
        Dim nl As XmlNodeList = dom.SelectNodes(xpath, nm)
        Dim node As XmlNode
        For Each node In nl
            MessageBox.Show("Replace:\t" + node.Value + "\nWith:\t" + value)
            node.Value = value
        Next
    End Sub

    ''' <summary>
    ''' Rewrites attribute values by plain text matching on each line, not through the XML parser.
    ''' Only the exact form key="..." on a single line is matched, and each key in hsSearchWords is
    ''' tried against every line.
    ''' </summary>
    Public Sub FixupXSF(ByVal xsfInputPath As String, ByVal xsfOutputPath As String, ByVal hsSearchWords As Hashtable)

        Try
            Dim sw As New StringWriter
            Dim reader As TextReader = New StreamReader(xsfInputPath)
            Dim line As String

            Dim hsEnumerator As IDictionaryEnumerator

            Dim hsindex As Integer
            Dim search, firstpart, lastpart As String

            hsEnumerator = hsSearchWords.GetEnumerator()

            While True
                line = reader.ReadLine
                ' Reading ends at end of file; empty lines are written out like any other.
                If line Is Nothing Then
                    Exit While
                End If
                ' The one enumerator is reused for every line, so it must be rewound here or every
                ' line after the first would get no replacements.
                hsEnumerator.Reset()

                While hsEnumerator.MoveNext()
                    search = hsEnumerator.Key.ToString() & "=" & """"
                    hsindex = line.IndexOf(search)


                    If (hsindex > -1) Then


                        ' Keeps everything up to and including the opening quote. For example,
                        ' with key publishUrl and value "new", the line publishUrl="old" x="1"
                        ' becomes publishUrl="new" x="1" followed by a trailing space.
                        firstpart = line.Substring(0, hsindex + search.Length)

                        Dim index2 As Integer = line.IndexOf("""", hsindex + search.Length)


                        If (index2 > -1) Then
                            lastpart = line.Substring(index2)
                        End If

                        line = firstpart & hsEnumerator.Value.ToString & lastpart & " "

                    End If


                End While

                sw.WriteLine(line)


            End While
            reader.Close()

            ' All lines are already buffered in sw and the reader is closed above, so the output
            ' path may be the same file as the input path, as FixupXSN passes it.
            Dim wr As System.IO.TextWriter = New StreamWriter(xsfOutputPath)
            wr.Write(sw)
            wr.Flush()
            wr.Close()
        Catch ex As Exception
            Throw New Exception("Could not update xsf attributes.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' The order matters: unpack into a fresh temp folder, rewrite manifest.xsf in place, then
    ''' repack from that folder into xsnOutputPath.
    ''' </summary>
    Public Sub FixupXSN(ByVal xsnInputPath As String, ByVal xsnOutputPath As String, ByVal publishUrl As String)

        If (Not File.Exists(xsnInputPath)) Then
            Throw New FileNotFoundException("File does not exist: " + xsnInputPath)
        End If

        'create a temp directory to extract the files from the xsn file
        Dim tempdir As String
        ' GetTempFileName creates name.tmp, so the folder named with the bare stem does not clash
        ' with that file. Both are removed once the form is packed.
        Dim tempFileName As String = Path.GetTempFileName()
        tempdir = Me.PathCombine(Path.GetTempPath(), Path.GetFileNameWithoutExtension(tempFileName))
        tempdir = Directory.CreateDirectory(tempdir).FullName

        ' Extract the files in xsn to the temp folder
        ExtractFilesFromXSN(xsnInputPath, tempdir)

        'Fix up the xsf in the temp folder
        Dim xsfOutputPath As String = PathCombine(tempdir, "manifest.xsf")

        Dim hsSearchWords As Hashtable = New Hashtable()
        hsSearchWords.Add("publishUrl", publishUrl)
        ' publishSaveUrl receives the file system path of the output file, while publishUrl
        ' receives the access address.
        hsSearchWords.Add("publishSaveUrl", xsnOutputPath)

        FixupXSF(xsfOutputPath, xsfOutputPath, hsSearchWords)

        'CABify the directory into output file path(Create the xsn file)
        CreateXSNFromFiles(tempdir, "manifest.xsf", xsnOutputPath)
        Directory.Delete(tempdir, True)
        File.Delete(tempFileName)

    End Sub

    Private Sub btnLocalBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocalBrowse.Click

        'Assign the path to variable and add file(s) to the local list view
        If OpenFolder(Me.flddlgLocal) = Windows.Forms.DialogResult.OK Then

            Me.txtLocalFolder.Text = Me.flddlgLocal.SelectedPath

            Me.localFiles = Me.GetFiles(flddlgLocal.SelectedPath)
            Me.AddFilesToListBox(Me.lstvwLocalFiles, localFiles)

        End If

    End Sub

    Private Sub btnServerBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnServerBrowse.Click

        'Assign the path to variable and add file(s) to the server list view
        If OpenFolder(Me.flddlgServer) = Windows.Forms.DialogResult.OK Then

            Me.txtServerFolder.Text = Me.flddlgServer.SelectedPath

            Me.serverFiles = Me.GetFiles(flddlgServer.SelectedPath)
            Me.AddFilesToListBox(Me.lstvwServerFiles, serverFiles)

        End If

    End Sub

    Private Sub FormsPublisher_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call Me.InitValues()

    End Sub

    Private Sub btnPublish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPublish.Click

        Try
            If (System.IO.Directory.Exists(txtPublishServerLocation.Text)) Then

                For Each item As ListViewItem In Me.lstvwSelectedFiles.Items.Cast(Of ListViewItem)().ToArray()

                    Trace("Publishing....... :" & item.Text)
                    Me.FixupXSN(item.Tag.ToString, txtPublishServerLocation.Text & "\" & item.Text, txtPublishReletiveURL.Text & item.Text)
                    Trace("Published : " & item.Text)

                    ' An exception leaves the loop at the Catch, so the failing item and the ones
                    ' after it stay in the list.
                    item.Remove()

                Next
            Else
                Me.ShowMessage("Path not found.")

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub btnAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAll.Click

        ' Move all fro local list view to selected list view
        For Each item As ListViewItem In lstvwLocalFiles.Items.Cast(Of ListViewItem)().ToArray()

            ' A ListViewItem can belong to only one ListView at a time, so a clone is added before
            ' the original is removed.
            lstvwSelectedFiles.Items.Add(item.Clone())
            item.Remove()

        Next

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        ' Move selected files from local list view to selected list view

        For Each item As ListViewItem In lstvwLocalFiles.SelectedItems.Cast(Of ListViewItem)().ToArray()

            lstvwSelectedFiles.Items.Add(item.Clone())
            item.Remove()

        Next

    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        For Each item As ListViewItem In lstvwSelectedFiles.SelectedItems.Cast(Of ListViewItem)().ToArray()

            lstvwLocalFiles.Items.Add(item.Clone())
            item.Remove()

        Next

    End Sub

    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click

        ' Remove all items from the Selected files list view
        For Each item As ListViewItem In lstvwSelectedFiles.Items.Cast(Of ListViewItem)().ToArray()

            lstvwLocalFiles.Items.Add(item.Clone())
            item.Remove()

        Next

    End Sub

    Private Sub btnLocalRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocalRefresh.Click

        Me.localFiles = Me.RefreshFolder(Me.txtLocalFolder.Text, Me.lstvwLocalFiles)

    End Sub

    Private Sub btnServerRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnServerRefresh.Click

        Me.serverFiles = Me.RefreshFolder(Me.txtServerFolder.Text, Me.lstvwServerFiles)

    End Sub

    Private Sub mnuItemOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuItemOptions.Click

        Dim frmSettings As New Settings
        frmSettings.ShowDialog()

        'Reset the values for server and local folder to the new values
        If frmSettings.FormResult = Windows.Forms.DialogResult.OK Then

            ' This rebuilds the local list from disk and resets every path box, so typed paths are
            ' lost. Files already in the selected list also show up in the local list again.
            Call Me.InitValues()

        End If

    End Sub


    Private Sub mnuItemExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuItemExit.Click

        Application.Exit()

    End Sub

    Private Sub txtLocalFolder_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLocalFolder.KeyUp

        'Enter key pressed in local text box
        If (e.KeyCode = Keys.Enter) Then

            If (System.IO.Directory.Exists(txtLocalFolder.Text)) Then

                Me.btnLocalRefresh_Click(Nothing, Nothing)

            Else

                Me.ShowMessage("Directory not found.")

            End If

        End If

    End Sub

    Private Sub txtServerFolder_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtServerFolder.KeyUp

        'Enter key pressed in server text box
        If (e.KeyCode = Keys.Enter) Then

            If (System.IO.Directory.Exists(txtServerFolder.Text)) Then

                Me.btnServerRefresh_Click(Nothing, Nothing)

            Else

                Me.ShowMessage("Directory not found.")

            End If

        End If

    End Sub

    Private Sub InitValues()

        ' Create an instance of a ListView column sorter
        Me.lvwLocalColumnSorter = New ListViewColumnSorter()
        Me.lstvwLocalFiles.ListViewItemSorter = Me.lvwLocalColumnSorter

        Me.lvwServerColumnSorter = New ListViewColumnSorter()
        Me.lstvwServerFiles.ListViewItemSorter = Me.lvwServerColumnSorter

        Me.lvwSelectedColumnSorter = New ListViewColumnSorter()
        Me.lstvwSelectedFiles.ListViewItemSorter = Me.lvwSelectedColumnSorter

        ' Create an instance of AppConfig
        Dim AppConfig As New AppConfig
        AppConfig.ConfigType = ConfigFileType.AppConfig

        ' Load the default values from config
        Me.DefaultLocalDir = AppConfig.GetValue("DefaultLocalDir")

        If (DefaultLocalDir Is Nothing Or DefaultLocalDir = String.Empty) Then
            DefaultLocalDir = "C:\"
        End If

        Me.DefaultServerDir = AppConfig.GetValue("DefaultServerDir")
        If (DefaultServerDir Is Nothing Or DefaultServerDir = String.Empty) Then
            DefaultServerDir = "C:\"
        End If

        Me.DefaultPublishServerURL = AppConfig.GetValue("DefaultPublishServerURL")
        If (Me.DefaultPublishServerURL Is Nothing Or Me.DefaultPublishServerURL = String.Empty) Then
            Me.DefaultPublishServerURL = "http://localhost/"
        End If

        'assign root folders to the folderselection object
        Me.flddlgLocal.SelectedPath = Me.DefaultLocalDir
        Me.flddlgServer.SelectedPath = Me.DefaultServerDir

        'Assign default values
        Me.txtLocalFolder.Text = Me.DefaultLocalDir
        Me.txtServerFolder.Text = Me.DefaultServerDir
        Me.txtPublishReletiveURL.Text = Me.DefaultPublishServerURL
        Me.txtPublishServerLocation.Text = Me.DefaultServerDir

        ' Find files in local directory
        Me.localFiles = GetFiles(Me.flddlgLocal.SelectedPath)

        ' Find files in server directory
        Me.serverFiles = GetFiles(Me.flddlgServer.SelectedPath)

        If (Not Me.localFiles Is Nothing) Then

            'Add files in local directory to local list view
            Me.AddFilesToListBox(Me.lstvwLocalFiles, localFiles)

        End If

        If (Not Me.serverFiles Is Nothing) Then

            'Add files in server directory to server list view
            Me.AddFilesToListBox(Me.lstvwServerFiles, serverFiles)

        End If

    End Sub

    Private Function OpenFolder(ByVal folderdlg As FolderBrowserDialog) As System.Windows.Forms.DialogResult
        Return folderdlg.ShowDialog()
    End Function

    ''' <summary>
    ''' files must not be Nothing, and the list is cleared before filling. Tag keeps the full path
    ''' that publishing reads.
    ''' </summary>
    Private Sub AddFilesToListBox(ByVal lst As System.Windows.Forms.ListView, ByVal files As String())

        'Delete existing items in the list view
        lst.Items.Clear()

        ' View the list.
        Dim strFilePath As String
        For Each strFilePath In files

            Dim lvwItem As New ListViewItem(Path.GetFileName(strFilePath))
            lvwItem.SubItems.Add(FileDateTime(strFilePath).ToShortDateString + " " + FileDateTime(strFilePath).ToShortTimeString)
            lvwItem.Tag = strFilePath

            lst.Items.Add(lvwItem)
        Next

    End Sub

    Private Sub Trace(ByVal msg As String)

        txtTrace.Text = txtTrace.Text & "> " & msg & System.Environment.NewLine

    End Sub

    Public Function RefreshFolder(ByVal folderPath As String, ByVal lstvwDisplay As System.Windows.Forms.ListView) As String()

        'Read the files in the assigned folder to the list views
        Dim fileCollection As String()

        If (System.IO.Directory.Exists(folderPath)) Then

            fileCollection = Me.GetFiles(folderPath)
            AddFilesToListBox(lstvwDisplay, fileCollection)

        Else

            Me.ShowMessage("Folder not found.")

        End If

        ' Returns Nothing and leaves the list untouched when the folder is missing.
        Return fileCollection

    End Function

    Private Sub ShowMessage(ByVal msg As String)

        MessageBox.Show(msg)

    End Sub

    ''' <summary>
    ''' Lists top-level files of any extension as full paths. If the folder is missing, it shows a
    ''' message and returns Nothing.
    ''' </summary>
    Private Function GetFiles(ByVal dirPath As String) As String()

        If (System.IO.Directory.Exists(dirPath)) Then

            Return System.IO.Directory.GetFiles(dirPath)

        Else

            Me.ShowMessage("Path not found.")
            Return Nothing

        End If

    End Function

    Private Sub lstvwLocalFiles_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvwLocalFiles.ColumnClick

        ' Determine whether the column is the same as the last column clicked.
        If e.Column = Me.lvwLocalColumnSorter.SortColumn Then
            ' Reverse the current sort direction.
            If Me.lvwLocalColumnSorter.Order = SortOrder.Ascending Then
                Me.lvwLocalColumnSorter.Order = SortOrder.Descending
            Else
                Me.lvwLocalColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            Me.lvwLocalColumnSorter.SortColumn = e.Column
            Me.lvwLocalColumnSorter.Order = SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        Me.lstvwLocalFiles.Sort()

    End Sub

    Private Sub lstvwSelectedFiles_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvwSelectedFiles.ColumnClick

        ' Determine whether the column is the same as the last column clicked.
        If e.Column = Me.lvwSelectedColumnSorter.SortColumn Then
            ' Reverse the current sort direction.
            If Me.lvwSelectedColumnSorter.Order = SortOrder.Ascending Then
                Me.lvwSelectedColumnSorter.Order = SortOrder.Descending
            Else
                Me.lvwSelectedColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            Me.lvwSelectedColumnSorter.SortColumn = e.Column
            Me.lvwSelectedColumnSorter.Order = SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        Me.lstvwSelectedFiles.Sort()

    End Sub

    Private Sub lstvwServerFiles_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstvwServerFiles.ColumnClick

        ' Determine whether the column is the same as the last column clicked.
        If e.Column = Me.lvwServerColumnSorter.SortColumn Then
            ' Reverse the current sort direction.
            If Me.lvwServerColumnSorter.Order = SortOrder.Ascending Then
                Me.lvwServerColumnSorter.Order = SortOrder.Descending
            Else
                Me.lvwServerColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            Me.lvwServerColumnSorter.SortColumn = e.Column
            Me.lvwServerColumnSorter.Order = SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        Me.lstvwServerFiles.Sort()

    End Sub

End Class
