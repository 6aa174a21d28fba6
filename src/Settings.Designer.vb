Partial Public Class Settings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents txtPublishReletiveURL As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPublishServerLocation As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtLocalFolder As System.Windows.Forms.TextBox
    Friend WithEvents flddlgLocal As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents flddlgServer As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnLocalBrowse As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnServerBrowse As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Settings))
        Me.txtPublishReletiveURL = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPublishServerLocation = New System.Windows.Forms.TextBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtLocalFolder = New System.Windows.Forms.TextBox
        Me.flddlgLocal = New System.Windows.Forms.FolderBrowserDialog
        Me.flddlgServer = New System.Windows.Forms.FolderBrowserDialog
        Me.btnLocalBrowse = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnServerBrowse = New System.Windows.Forms.Button
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.SuspendLayout()
        '
        'txtPublishReletiveURL
        '
        Me.txtPublishReletiveURL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPublishReletiveURL.Location = New System.Drawing.Point(16, 120)
        Me.txtPublishReletiveURL.Name = "txtPublishReletiveURL"
        Me.txtPublishReletiveURL.Size = New System.Drawing.Size(544, 20)
        Me.txtPublishReletiveURL.TabIndex = 25
        Me.txtPublishReletiveURL.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(600, 16)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Enter the path where you want to publish your form.The specified path should be a" & _
        "ccessible to all users of this form. :"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 104)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(536, 16)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Alternate access path points to the saved location (such as public URL or full net" & _
        "workpath) :"
        '
        'txtPublishServerLocation
        '
        Me.txtPublishServerLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPublishServerLocation.Location = New System.Drawing.Point(16, 80)
        Me.txtPublishServerLocation.Name = "txtPublishServerLocation"
        Me.txtPublishServerLocation.ReadOnly = True
        Me.txtPublishServerLocation.Size = New System.Drawing.Size(544, 20)
        Me.txtPublishServerLocation.TabIndex = 24
        Me.txtPublishServerLocation.Text = ""
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(224, 160)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(72, 23)
        Me.btnOk.TabIndex = 29
        Me.btnOk.Text = "Ok"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(304, 160)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 23)
        Me.btnCancel.TabIndex = 29
        Me.btnCancel.Text = "Cancel"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 16)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Local files location :"
        '
        'txtLocalFolder
        '
        Me.txtLocalFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLocalFolder.Location = New System.Drawing.Point(16, 40)
        Me.txtLocalFolder.Name = "txtLocalFolder"
        Me.txtLocalFolder.ReadOnly = True
        Me.txtLocalFolder.Size = New System.Drawing.Size(544, 20)
        Me.txtLocalFolder.TabIndex = 31
        Me.txtLocalFolder.Text = ""
        '
        'flddlgLocal
        '
        Me.flddlgLocal.RootFolder = System.Environment.SpecialFolder.MyComputer
        Me.flddlgLocal.SelectedPath = "C:\Zalvaro\Mappings\Forms"
        Me.flddlgLocal.ShowNewFolderButton = False
        '
        'flddlgServer
        '
        Me.flddlgServer.SelectedPath = "\\fileserver.example\d$\Inetpub\wwwroot\Forms\LoanOrigination"
        '
        'btnLocalBrowse
        '
        Me.btnLocalBrowse.ImageIndex = 0
        Me.btnLocalBrowse.ImageList = Me.ImageList1
        Me.btnLocalBrowse.Location = New System.Drawing.Point(560, 40)
        Me.btnLocalBrowse.Name = "btnLocalBrowse"
        Me.btnLocalBrowse.Size = New System.Drawing.Size(32, 23)
        Me.btnLocalBrowse.TabIndex = 33
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnServerBrowse
        '
        Me.btnServerBrowse.ImageIndex = 0
        Me.btnServerBrowse.ImageList = Me.ImageList1
        Me.btnServerBrowse.Location = New System.Drawing.Point(560, 80)
        Me.btnServerBrowse.Name = "btnServerBrowse"
        Me.btnServerBrowse.Size = New System.Drawing.Size(32, 23)
        Me.btnServerBrowse.TabIndex = 34
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'Settings
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(616, 200)
        Me.Controls.Add(Me.btnServerBrowse)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtLocalFolder)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.txtPublishReletiveURL)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPublishServerLocation)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnLocalBrowse)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        Me.ResumeLayout(False)

    End Sub

End Class
