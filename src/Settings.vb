' Edits three publishing defaults: a local folder, a server location and a publishing URL. On
' Load, InitValues reads each one from the application configuration, substitutes a fallback when
' it is empty, and fills the text boxes. The browse buttons can replace either folder. OK writes
' all three values back only when every field holds non-blank text. OK and Cancel record an
' outcome that the caller reads through FormResult after the form closes.
Partial Public Class Settings

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' These hold the values read from configuration and are used only to seed the text boxes in
    ''' InitValues.
    ''' </summary>
    Private DefaultLocalDir As String
    Private DefaultServerDir As String
    Private DefaultPublishServerURL As String
    ''' <summary>
    ''' This stays at the enum's default until OK or Cancel assigns it, so closing the window
    ''' another way leaves FormResult at that default.
    ''' </summary>
    Dim m_DialogResult As DialogResult

    Private Sub btnLocalBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocalBrowse.Click
        ' The chosen path is copied only when the dialog returns OK; cancelling leaves the
        ' existing text unchanged.
        If (OpenFolder(flddlgLocal) = DialogResult.OK) Then
            Me.txtLocalFolder.Text = flddlgLocal.SelectedPath
        End If
    End Sub
    Private Sub btnServerBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnServerBrowse.Click
        If (OpenFolder(flddlgServer) = DialogResult.OK) Then
            Me.txtPublishServerLocation.Text = flddlgServer.SelectedPath
        End If

    End Sub

    Private Function OpenFolder(ByVal folderdlg As FolderBrowserDialog) As DialogResult
        Return folderdlg.ShowDialog()
    End Function
    Private Sub Settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitValues()

    End Sub
    Private Sub InitValues()
        Dim objConfig As FormTemplatePublisher.AppConfig
        objConfig = New FormTemplatePublisher.AppConfig
        objConfig.ConfigType = ConfigFileType.AppConfig
        DefaultLocalDir = objConfig.GetValue("DefaultLocalDir")
        DefaultServerDir = objConfig.GetValue("DefaultServerDir")
        DefaultPublishServerURL = objConfig.GetValue("DefaultPublishServerURL")
        If DefaultLocalDir Is Nothing Or DefaultLocalDir = "" Then
            DefaultLocalDir = "C:\"
        End If
        If DefaultServerDir Is Nothing Or DefaultServerDir = "" Then
            DefaultServerDir = "C:\temp"
        End If
        If DefaultPublishServerURL Is Nothing Or DefaultPublishServerURL = "" Then
            DefaultPublishServerURL = "http://localhost/"
        End If
        Me.txtLocalFolder.Text = DefaultLocalDir
        Me.txtPublishServerLocation.Text = DefaultServerDir
        Me.txtPublishReletiveURL.Text = DefaultPublishServerURL

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' A single blank field blocks the save; each validator below then flags only its own box
        ' if that box is blank.
        If (txtLocalFolder.Text.Trim() = String.Empty Or txtPublishServerLocation.Text.Trim() = String.Empty Or txtPublishReletiveURL.Text.Trim = String.Empty) Then
            RequireFieldValidator(txtLocalFolder, "Enter Default Local Drive.")
            RequireFieldValidator(txtPublishServerLocation, "Enter Server Location.")
            RequireFieldValidator(txtPublishReletiveURL, "Enter Publishing URL.")
        Else
            Dim objConfig As FormTemplatePublisher.AppConfig
            objConfig = New FormTemplatePublisher.AppConfig
            objConfig.ConfigType = ConfigFileType.AppConfig
            ' Values are stored as typed, without trimming; Trim is used only for the blank check
            ' above.
            objConfig.SetValue("DefaultLocalDir", txtLocalFolder.Text)
            objConfig.SetValue("DefaultServerDir", txtPublishServerLocation.Text)
            objConfig.SetValue("DefaultPublishServerURL", txtPublishReletiveURL.Text)


            ' The result is recorded before closing so the caller can still read OK through
            ' FormResult afterwards.
            m_DialogResult = DialogResult.OK
            CloseForm()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_DialogResult = System.Windows.Forms.DialogResult.Cancel
        CloseForm()
    End Sub

    Private Sub CloseForm()
        Me.Close()
    End Sub

    Public Function FormResult() As DialogResult
        Return m_DialogResult

    End Function

    ''' <summary>
    ''' The error is set only for blank input and is never cleared here, so a marker stays after the
    ''' user fills the field.
    ''' </summary>
    Private Sub RequireFieldValidator(ByVal inputControl As TextBox, ByVal alertMessage As String)
        If (inputControl.Text.Trim() = String.Empty) Then
            Me.ErrorProvider1.SetError(inputControl, alertMessage)
        End If
    End Sub
End Class
