<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the program's config file, folders of files, and driving the modal windows the
''' program opens (a modal window waits for its own click, so each is answered from a timer inside it).
''' </summary>
Module TestSupport

    Public ReadOnly ConfigPath As String = GetType(FormTemplatePublisher.AppConfig).Assembly.Location & ".config"

    Sub WriteConfig(localDir As String, serverDir As String, url As String)
        File.WriteAllText(ConfigPath, "<?xml version=""1.0"" encoding=""utf-8""?><configuration><appSettings>" &
            $"<add key=""DefaultLocalDir"" value=""{localDir}"" /><add key=""DefaultServerDir"" value=""{serverDir}"" />" &
            $"<add key=""DefaultPublishServerURL"" value=""{url}"" /></appSettings></configuration>")
    End Sub

    Function MakeFolder(ParamArray fileNames As String()) As String
        Dim folder = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        For Each fileName In fileNames
            File.WriteAllText(Path.Combine(folder, fileName), fileName)
        Next
        Return folder
    End Function

    ''' <summary>
    ''' Raises a control's event as the user's key or click does, through its protected On... method.
    ''' </summary>
    Sub Raise(target As Control, onEvent As String, args As EventArgs)
        target.GetType().GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {args})
    End Sub

    Function RowsOf(list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text).ToArray()
    End Function

    ''' <summary>
    ''' Runs showModal; once a window of type T is open inside it, hands it to act. What act throws is
    ''' thrown here, after the window is closed.
    ''' </summary>
    Sub WhileModal(Of T As Form)(act As Action(Of T), showModal As Action)
        Dim failure As Exception = Nothing
        Dim ticker As New Timer With {.Interval = 50}
        AddHandler ticker.Tick,
            Sub()
                Dim window = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                If window Is Nothing Then Return
                ticker.Stop()
                Try
                    act(window)
                Catch ex As Exception
                    failure = ex
                    window.Close()
                End Try
            End Sub
        ticker.Start()
        showModal()
        ticker.Dispose()
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' Runs act, closing each message box it shows, and returns their texts.
    ''' </summary>
    Function MessagesOf(act As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim ticker As New Timer With {.Interval = 50}
        AddHandler ticker.Tick,
            Sub()
                For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                    texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                    box.Close()
                Next
            End Sub
        ticker.Start()
        act()
        ticker.Dispose()
        Return texts
    End Function

End Module
