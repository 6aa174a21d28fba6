Partial Class FormsPublisher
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormsPublisher))
        Me.btnPublish = New System.Windows.Forms.Button
        Me.flddlgServer = New System.Windows.Forms.FolderBrowserDialog
        Me.flddlgLocal = New System.Windows.Forms.FolderBrowserDialog
        Me.txtPublishReletiveURL = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPublishServerLocation = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtServerFolder = New System.Windows.Forms.TextBox
        Me.lstvwServerFiles = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.btnServerBrowse = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnLocalBrowse = New System.Windows.Forms.Button
        Me.txtLocalFolder = New System.Windows.Forms.TextBox
        Me.lstvwLocalFiles = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.btnAddAll = New System.Windows.Forms.Button
        Me.lstvwSelectedFiles = New System.Windows.Forms.ListView
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.btnRemoveAll = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnLocalRefresh = New System.Windows.Forms.Button
        Me.btnServerRefresh = New System.Windows.Forms.Button
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.txtTrace = New System.Windows.Forms.TextBox
        Me.mMenuMain = New System.Windows.Forms.MainMenu
        Me.mnuItemFile = New System.Windows.Forms.MenuItem
        Me.mnuItemOptions = New System.Windows.Forms.MenuItem
        Me.mnuItemExit = New System.Windows.Forms.MenuItem
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnPublish
        '
        Me.btnPublish.Location = New System.Drawing.Point(1056, 40)
        Me.btnPublish.Name = "btnPublish"
        Me.btnPublish.Size = New System.Drawing.Size(72, 20)
        Me.btnPublish.TabIndex = 15
        Me.btnPublish.Text = "Publish"
        '
        'flddlgServer
        '
        Me.flddlgServer.SelectedPath = "\\fileserver.example\d$\Inetpub\wwwroot\Forms\LoanOrigination"
        '
        'flddlgLocal
        '
        Me.flddlgLocal.RootFolder = System.Environment.SpecialFolder.MyComputer
        Me.flddlgLocal.SelectedPath = "C:\Zalvaro\Mappings\Forms"
        Me.flddlgLocal.ShowNewFolderButton = False
        '
        'txtPublishReletiveURL
        '
        Me.txtPublishReletiveURL.Location = New System.Drawing.Point(592, 40)
        Me.txtPublishReletiveURL.Name = "txtPublishReletiveURL"
        Me.txtPublishReletiveURL.Size = New System.Drawing.Size(464, 20)
        Me.txtPublishReletiveURL.TabIndex = 10
        Me.txtPublishReletiveURL.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(592, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(520, 16)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Alternate access path that points to the saved location (such as public URL or ful" & _
        "l networkpath) :"
        '
        'txtPublishServerLocation
        '
        Me.txtPublishServerLocation.Location = New System.Drawing.Point(0, 40)
        Me.txtPublishServerLocation.Name = "txtPublishServerLocation"
        Me.txtPublishServerLocation.Size = New System.Drawing.Size(568, 20)
        Me.txtPublishServerLocation.TabIndex = 10
        Me.txtPublishServerLocation.Text = ""
        '
        'Panel1
        '
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label3, Me.txtPublishReletiveURL, Me.Label1, Me.txtPublishServerLocation, Me.btnPublish})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1136, 72)
        Me.Panel1.TabIndex = 24
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(0, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(592, 16)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Enter the path where you want to publish your form.The specified path should be a" & _
        "ccessible to all users of this form. :"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.txtServerFolder, Me.lstvwServerFiles, Me.btnServerBrowse, Me.btnLocalBrowse, Me.txtLocalFolder, Me.lstvwLocalFiles, Me.btnAddAll, Me.lstvwSelectedFiles, Me.btnRemoveAll, Me.btnAdd, Me.btnRemove, Me.btnLocalRefresh, Me.btnServerRefresh, Me.Label4, Me.Label5})
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 72)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1136, 688)
        Me.Panel2.TabIndex = 25
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 16)
        Me.Label2.TabIndex = 35
        Me.Label2.Text = "Local Files Location : "
        '
        'txtServerFolder
        '
        Me.txtServerFolder.Location = New System.Drawing.Point(728, 24)
        Me.txtServerFolder.Name = "txtServerFolder"
        Me.txtServerFolder.Size = New System.Drawing.Size(312, 20)
        Me.txtServerFolder.TabIndex = 32
        Me.txtServerFolder.Text = ""
        '
        'lstvwServerFiles
        '
        Me.lstvwServerFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lstvwServerFiles.FullRowSelect = True
        Me.lstvwServerFiles.Location = New System.Drawing.Point(728, 48)
        Me.lstvwServerFiles.Name = "lstvwServerFiles"
        Me.lstvwServerFiles.Size = New System.Drawing.Size(376, 512)
        Me.lstvwServerFiles.TabIndex = 34
        Me.lstvwServerFiles.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "File Name"
        Me.ColumnHeader3.Width = 200
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Date Modified"
        Me.ColumnHeader4.Width = 100
        '
        'btnServerBrowse
        '
        Me.btnServerBrowse.ImageIndex = 0
        Me.btnServerBrowse.ImageList = Me.ImageList1
        Me.btnServerBrowse.Location = New System.Drawing.Point(1040, 24)
        Me.btnServerBrowse.Name = "btnServerBrowse"
        Me.btnServerBrowse.Size = New System.Drawing.Size(32, 23)
        Me.btnServerBrowse.TabIndex = 33
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'btnLocalBrowse
        '
        Me.btnLocalBrowse.ImageIndex = 0
        Me.btnLocalBrowse.ImageList = Me.ImageList1
        Me.btnLocalBrowse.Location = New System.Drawing.Point(256, 24)
        Me.btnLocalBrowse.Name = "btnLocalBrowse"
        Me.btnLocalBrowse.Size = New System.Drawing.Size(32, 23)
        Me.btnLocalBrowse.TabIndex = 23
        '
        'txtLocalFolder
        '
        Me.txtLocalFolder.Location = New System.Drawing.Point(8, 24)
        Me.txtLocalFolder.Name = "txtLocalFolder"
        Me.txtLocalFolder.Size = New System.Drawing.Size(248, 20)
        Me.txtLocalFolder.TabIndex = 22
        Me.txtLocalFolder.Text = ""
        '
        'lstvwLocalFiles
        '
        Me.lstvwLocalFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lstvwLocalFiles.FullRowSelect = True
        Me.lstvwLocalFiles.Location = New System.Drawing.Point(8, 48)
        Me.lstvwLocalFiles.Name = "lstvwLocalFiles"
        Me.lstvwLocalFiles.Size = New System.Drawing.Size(312, 512)
        Me.lstvwLocalFiles.TabIndex = 30
        Me.lstvwLocalFiles.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "File Name"
        Me.ColumnHeader1.Width = 200
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Date Modified"
        Me.ColumnHeader2.Width = 100
        '
        'btnAddAll
        '
        Me.btnAddAll.Location = New System.Drawing.Point(330, 136)
        Me.btnAddAll.Name = "btnAddAll"
        Me.btnAddAll.Size = New System.Drawing.Size(32, 23)
        Me.btnAddAll.TabIndex = 29
        Me.btnAddAll.Text = ">>"
        '
        'lstvwSelectedFiles
        '
        Me.lstvwSelectedFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6})
        Me.lstvwSelectedFiles.FullRowSelect = True
        Me.lstvwSelectedFiles.LabelEdit = True
        Me.lstvwSelectedFiles.Location = New System.Drawing.Point(376, 24)
        Me.lstvwSelectedFiles.Name = "lstvwSelectedFiles"
        Me.lstvwSelectedFiles.Size = New System.Drawing.Size(304, 536)
        Me.lstvwSelectedFiles.TabIndex = 31
        Me.lstvwSelectedFiles.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "File Name"
        Me.ColumnHeader5.Width = 200
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Date Modified"
        Me.ColumnHeader6.Width = 100
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.Location = New System.Drawing.Point(330, 232)
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.btnRemoveAll.Size = New System.Drawing.Size(32, 23)
        Me.btnRemoveAll.TabIndex = 26
        Me.btnRemoveAll.Text = "<<"
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(330, 168)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(32, 23)
        Me.btnAdd.TabIndex = 27
        Me.btnAdd.Text = ">"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(330, 200)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(32, 23)
        Me.btnRemove.TabIndex = 28
        Me.btnRemove.Text = "<"
        '
        'btnLocalRefresh
        '
        Me.btnLocalRefresh.ImageIndex = 1
        Me.btnLocalRefresh.ImageList = Me.ImageList1
        Me.btnLocalRefresh.Location = New System.Drawing.Point(288, 24)
        Me.btnLocalRefresh.Name = "btnLocalRefresh"
        Me.btnLocalRefresh.Size = New System.Drawing.Size(32, 23)
        Me.btnLocalRefresh.TabIndex = 25
        '
        'btnServerRefresh
        '
        Me.btnServerRefresh.ImageIndex = 1
        Me.btnServerRefresh.ImageList = Me.ImageList1
        Me.btnServerRefresh.Location = New System.Drawing.Point(1072, 24)
        Me.btnServerRefresh.Name = "btnServerRefresh"
        Me.btnServerRefresh.Size = New System.Drawing.Size(32, 23)
        Me.btnServerRefresh.TabIndex = 24
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(376, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 16)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "Selected Files : "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(731, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(123, 16)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "Serrver Files Location : "
        '
        'Panel3
        '
        Me.Panel3.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtTrace})
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 672)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1136, 88)
        Me.Panel3.TabIndex = 26
        '
        'txtTrace
        '
        Me.txtTrace.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTrace.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtTrace.Location = New System.Drawing.Point(0, 8)
        Me.txtTrace.Multiline = True
        Me.txtTrace.Name = "txtTrace"
        Me.txtTrace.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtTrace.Size = New System.Drawing.Size(1136, 80)
        Me.txtTrace.TabIndex = 24
        Me.txtTrace.Text = ""
        '
        'mMenuMain
        '
        Me.mMenuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuItemFile})
        '
        'mnuItemFile
        '
        Me.mnuItemFile.Index = 0
        Me.mnuItemFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuItemOptions, Me.mnuItemExit})
        Me.mnuItemFile.Text = "File"
        '
        'mnuItemOptions
        '
        Me.mnuItemOptions.Index = 0
        Me.mnuItemOptions.Text = "&Options..."
        '
        'mnuItemExit
        '
        Me.mnuItemExit.Index = 1
        Me.mnuItemExit.Text = "E&xit"
        '
        'FormsPublisher
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1136, 760)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Panel3, Me.Panel2, Me.Panel1})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mMenuMain
        Me.Name = "FormsPublisher"
        Me.Text = "Forms Publisher"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents btnPublish As System.Windows.Forms.Button
    Friend WithEvents flddlgServer As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents flddlgLocal As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents txtPublishReletiveURL As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPublishServerLocation As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtServerFolder As System.Windows.Forms.TextBox
    Friend WithEvents lstvwServerFiles As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnServerBrowse As System.Windows.Forms.Button
    Friend WithEvents btnLocalBrowse As System.Windows.Forms.Button
    Friend WithEvents txtLocalFolder As System.Windows.Forms.TextBox
    Friend WithEvents lstvwLocalFiles As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnAddAll As System.Windows.Forms.Button
    Friend WithEvents lstvwSelectedFiles As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnRemoveAll As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnLocalRefresh As System.Windows.Forms.Button
    Friend WithEvents btnServerRefresh As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents txtTrace As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents mMenuMain As System.Windows.Forms.MainMenu
    Friend WithEvents mnuItemFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuItemOptions As System.Windows.Forms.MenuItem
    Friend WithEvents mnuItemExit As System.Windows.Forms.MenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label

End Class
