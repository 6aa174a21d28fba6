''' <summary>
''' Publishes real form templates end to end. MakeTemplates packs a manifest.xsf and its view1.xsl
''' into one cabinet per template, OpenWindowWith makes that folder the local default, points the
''' window at the cabinet tools and selects every template, and a successful test unpacks the
''' published cabinet to read the rewritten manifest. Failing publishes are checked for their
''' message and for the selected rows they leave. FixupXSF is also tested alone on a small file.
''' </summary>
Public Class PublishTests

    ''' <summary>
    ''' {0} is filled with the template's file name, so name, publishUrl and publishSaveUrl all
    ''' start out holding it and the test can see which values publishing rewrites.
    ''' </summary>
    Private Const Manifest As String =
        "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbLf &
        "<xsf:xDocumentClass name=""{0}"" publishUrl=""http://old.test/{0}"" publishSaveUrl=""C:\old\{0}"" xmlns:xsf=""http://schemas.microsoft.com/office/infopath/2003/solutionDefinition"">" & vbLf &
        "<xsf:package><xsf:files><xsf:file name=""view1.xsl""></xsf:file></xsf:files></xsf:package>" & vbLf &
        "</xsf:xDocumentClass>"

    Private Shared Sub Run(tool As String, arguments As String)
        ' Waits for the tool to exit so the files it writes exist before the next step reads them.
        Process.Start(New ProcessStartInfo(tool, arguments) With {.UseShellExecute = False}).WaitForExit()
    End Sub

    ''' <summary>
    ''' A folder of form templates, each a cabinet of a manifest.xsf and the view1.xsl that the manifest lists.
    ''' </summary>
    Private Shared Function MakeTemplates(ParamArray fileNames As String()) As String
        Dim templates = MakeFolder()
        For Each fileName In fileNames
            ' Each template gets its own parts folder, whose view1.xsl contains its own name as
            ' text, checked after unpacking.
            Dim parts = MakeFolder("view1.xsl")
            File.WriteAllText(Path.Combine(parts, "manifest.xsf"), String.Format(Manifest, fileName))
            ' -c creates the cabinet under the template's name in the templates folder; -n leaves
            ' folder paths out of the stored names, so unpacking puts the parts straight into the
            ' target folder.
            Run("gcab", $"-c -n ""{Path.Combine(templates, fileName)}"" ""{Path.Combine(parts, "manifest.xsf")}"" ""{Path.Combine(parts, "view1.xsl")}""")
        Next
        Return templates
    End Function

    ''' <summary>
    ''' The build puts the cabinet tools in CabSdk/bin beside FormTemplatePublisher.exe; the window looks for them
    ''' beside the program that started, which under the test runner is the runner's own folder.
    ''' </summary>
    Private Shared ReadOnly ToolsFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CabSdk", "bin")

    Private Shared Function OpenWindowWith(publishFolder As String, toolsFolder As String, templates As String) As FormsPublisher
        ' The templates folder is the default local folder, so Show lists the templates and Add
        ' all selects them.
        WriteConfig(templates, MakeFolder(), "http://forms.test/")
        Dim window As New FormsPublisher
        For Each tool In {"Extract", "Makecab"}
            ' Sets the private tool paths by reflection after construction and before Show, so a
            ' test can point them at a folder that lacks the tools.
            GetType(FormsPublisher).GetField($"g_{tool}Exe", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(window, Path.Combine(toolsFolder, tool.ToLower() & ".exe"))
        Next
        window.Show()
        window.txtPublishServerLocation.Text = publishFolder
        window.btnAddAll.PerformClick()
        Return window
    End Function

    <Fact>
    Sub PublishRewritesTheManifestAndPacksEachTemplateIntoThePublishFolder()
        Dim publishFolder = MakeFolder()
        Using window = OpenWindowWith(publishFolder, ToolsFolder, MakeTemplates("loan.xsn", "claim.xsn"))
            ' A successful publish shows no message box.
            Assert.Empty(MessagesOf(AddressOf window.btnPublish.PerformClick))
            Assert.Contains("> Publishing....... :loan.xsn", window.txtTrace.Text)
            Assert.Contains("> Published : loan.xsn", window.txtTrace.Text)
            ' Every published row leaves the selected list.
            Assert.Empty(window.lstvwSelectedFiles.Items)
        End Using
        Assert.True(File.Exists(Path.Combine(publishFolder, "claim.xsn")))
        Dim unpacked = MakeFolder()
        ' -q keeps the tool quiet and -d names the folder to unpack into.
        Run("cabextract", $"-q -d ""{unpacked}"" ""{Path.Combine(publishFolder, "loan.xsn")}""")
        Dim manifestText = File.ReadAllText(Path.Combine(unpacked, "manifest.xsf"))
        Assert.Contains("publishUrl=""http://forms.test/loan.xsn""", manifestText)
        ' publishSaveUrl becomes the publish folder joined to the file name with a backslash.
        Assert.Contains($"publishSaveUrl=""{publishFolder}\loan.xsn""", manifestText)
        Assert.Contains("name=""loan.xsn""", manifestText)
        Assert.Equal("view1.xsl", File.ReadAllText(Path.Combine(unpacked, "view1.xsl")))
    End Sub

    <Fact>
    Sub PublishToAMissingFolderOrWithoutTheCabinetToolsSaysWhyAndKeepsTheRows()
        Using window = OpenWindowWith(Path.Combine(Path.GetTempPath(), "no such folder"), ToolsFolder, MakeTemplates("a.xsn"))
            ' A publish folder that does not exist stops publishing with one message and no row
            ' removed.
            Assert.Equal({"Path not found."}, MessagesOf(AddressOf window.btnPublish.PerformClick))
            Assert.Equal({"a.xsn"}, RowsOf(window.lstvwSelectedFiles))
        End Using
        Using window = OpenWindowWith(MakeFolder(), MakeFolder(), MakeTemplates("b.xsn"))
            ' With an empty tools folder the extract step cannot run, so the window reports its
            ' extraction message instead of publishing.
            Assert.Equal({"Could not exctract the files from xsn."}, MessagesOf(AddressOf window.btnPublish.PerformClick))
            Assert.Equal({"b.xsn"}, RowsOf(window.lstvwSelectedFiles))
        End Using
    End Sub

    <Fact>
    Sub FixupXsfReplacesEachKeysValueOnEveryLineAndLeavesTheRestOfTheLine()
        Dim folder = MakeFolder()
        Dim xsf = Path.Combine(folder, "manifest.xsf")
        ' Two lines hold keys, one is blank and one has no key, each ending in a line feed.
        File.WriteAllText(xsf, "<a publishUrl=""old"" x=""1"">" & vbLf & vbLf & "<b publishSaveUrl=""old2""/>" & vbLf & "<c y=""2""/>" & vbLf)
        Dim keys As New Hashtable From {{"publishUrl", "new"}, {"publishSaveUrl", "new2"}}
        Using window As New FormsPublisher
            ' The same path is given as source and target, so the file is rewritten in place.
            window.FixupXSF(xsf, xsf, keys)
        End Using
        ' Each line whose key was replaced comes back with a trailing space, the blank line stays
        ' empty and the keyless line is unchanged.
        Assert.Equal({"<a publishUrl=""new"" x=""1""> ", "", "<b publishSaveUrl=""new2""/> ", "<c y=""2""/>"}, File.ReadAllLines(xsf))
    End Sub

End Class
