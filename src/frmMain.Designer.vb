Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents hlpMain As System.Windows.Forms.HelpProvider
    Friend WithEvents txbFile As System.Windows.Forms.TextBox
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txbPass As System.Windows.Forms.TextBox
    Friend WithEvents chbSQL As System.Windows.Forms.CheckBox
    Friend WithEvents btnInst As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents sbMain As System.Windows.Forms.StatusBar
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileInst As System.Windows.Forms.MenuItem
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chbNameIns As System.Windows.Forms.CheckBox
    Friend WithEvents txbNameIns As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.hlpMain = New System.Windows.Forms.HelpProvider()
        Me.txbPass = New System.Windows.Forms.TextBox()
        Me.chbSQL = New System.Windows.Forms.CheckBox()
        Me.btnInst = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.chbNameIns = New System.Windows.Forms.CheckBox()
        Me.txbNameIns = New System.Windows.Forms.TextBox()
        Me.txbFile = New System.Windows.Forms.TextBox()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.sbMain = New System.Windows.Forms.StatusBar()
        Me.mnuMain = New System.Windows.Forms.MainMenu()
        Me.mnuFile = New System.Windows.Forms.MenuItem()
        Me.mnuFileInst = New System.Windows.Forms.MenuItem()
        Me.mnuFileExit = New System.Windows.Forms.MenuItem()
        Me.mnuHelp = New System.Windows.Forms.MenuItem()
        Me.mnuHelpAbout = New System.Windows.Forms.MenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txbPass
        '
        Me.hlpMain.SetHelpString(Me.txbPass, "パスワードを入れる")
        Me.txbPass.Location = New System.Drawing.Point(128, 72)
        Me.txbPass.Name = "txbPass"
        Me.hlpMain.SetShowHelp(Me.txbPass, True)
        Me.txbPass.Size = New System.Drawing.Size(200, 19)
        Me.txbPass.TabIndex = 1
        Me.txbPass.Text = ""
        '
        'chbSQL
        '
        Me.hlpMain.SetHelpString(Me.chbSQL, "混合モードでインストール")
        Me.chbSQL.Location = New System.Drawing.Point(104, 104)
        Me.chbSQL.Name = "chbSQL"
        Me.hlpMain.SetShowHelp(Me.chbSQL, True)
        Me.chbSQL.Size = New System.Drawing.Size(168, 24)
        Me.chbSQL.TabIndex = 2
        Me.chbSQL.Text = "混合モードでインストール"
        '
        'btnInst
        '
        Me.hlpMain.SetHelpString(Me.btnInst, "インストールを実行")
        Me.btnInst.Image = CType(resources.GetObject("btnInst.Image"), System.Drawing.Image)
        Me.btnInst.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInst.Location = New System.Drawing.Point(72, 208)
        Me.btnInst.Name = "btnInst"
        Me.hlpMain.SetShowHelp(Me.btnInst, True)
        Me.btnInst.Size = New System.Drawing.Size(104, 40)
        Me.btnInst.TabIndex = 3
        Me.btnInst.Text = "インストール"
        Me.btnInst.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnCancel
        '
        Me.hlpMain.SetHelpString(Me.btnCancel, "終了します")
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(208, 208)
        Me.btnCancel.Name = "btnCancel"
        Me.hlpMain.SetShowHelp(Me.btnCancel, True)
        Me.btnCancel.Size = New System.Drawing.Size(96, 40)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnBrowse
        '
        Me.hlpMain.SetHelpString(Me.btnBrowse, "SETUP.EXEを選択")
        Me.btnBrowse.Location = New System.Drawing.Point(336, 16)
        Me.btnBrowse.Name = "btnBrowse"
        Me.hlpMain.SetShowHelp(Me.btnBrowse, True)
        Me.btnBrowse.Size = New System.Drawing.Size(40, 23)
        Me.btnBrowse.TabIndex = 6
        Me.btnBrowse.Text = "..."
        '
        'chbNameIns
        '
        Me.hlpMain.SetHelpString(Me.chbNameIns, "名前付きインスタンスを使う")
        Me.chbNameIns.Location = New System.Drawing.Point(48, 136)
        Me.chbNameIns.Name = "chbNameIns"
        Me.hlpMain.SetShowHelp(Me.chbNameIns, True)
        Me.chbNameIns.Size = New System.Drawing.Size(192, 24)
        Me.chbNameIns.TabIndex = 9
        Me.chbNameIns.Text = "名前付きインスタンスを使う"
        '
        'txbNameIns
        '
        Me.txbNameIns.Enabled = False
        Me.hlpMain.SetHelpString(Me.txbNameIns, "インスタンス名を入れる")
        Me.txbNameIns.Location = New System.Drawing.Point(120, 168)
        Me.txbNameIns.Name = "txbNameIns"
        Me.hlpMain.SetShowHelp(Me.txbNameIns, True)
        Me.txbNameIns.Size = New System.Drawing.Size(200, 19)
        Me.txbNameIns.TabIndex = 10
        Me.txbNameIns.Text = ""
        '
        'txbFile
        '
        Me.txbFile.Location = New System.Drawing.Point(128, 16)
        Me.txbFile.Name = "txbFile"
        Me.txbFile.Size = New System.Drawing.Size(200, 19)
        Me.txbFile.TabIndex = 0
        Me.txbFile.Text = "C:\MSDERelA\SETUP.EXE"
        '
        'sbMain
        '
        Me.sbMain.Location = New System.Drawing.Point(0, 257)
        Me.sbMain.Name = "sbMain"
        Me.sbMain.Size = New System.Drawing.Size(408, 24)
        Me.sbMain.TabIndex = 5
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFile, Me.mnuHelp})
        '
        'mnuFile
        '
        Me.mnuFile.Index = 0
        Me.mnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFileInst, Me.mnuFileExit})
        Me.mnuFile.Text = "ファイル(&F)"
        '
        'mnuFileInst
        '
        Me.mnuFileInst.Index = 0
        Me.mnuFileInst.Text = "インストール(I)"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Index = 1
        Me.mnuFileExit.Text = "終了(&X)"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 1
        Me.mnuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelpAbout})
        Me.mnuHelp.Text = "ヘルプ(&H)"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Index = 0
        Me.mnuHelpAbout.Text = "バージョン情報(&A)"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "SETUP.EXEを選択"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(184, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "SA（管理者）のパスワードを入れる"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(40, 168)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "インスタンス名"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(408, 281)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txbNameIns)
        Me.Controls.Add(Me.chbNameIns)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.sbMain)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnInst)
        Me.Controls.Add(Me.chbSQL)
        Me.Controls.Add(Me.txbPass)
        Me.Controls.Add(Me.txbFile)
        Me.HelpButton = True
        Me.hlpMain.SetHelpString(Me, "MSDEのインストールを行います")
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.mnuMain
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.hlpMain.SetShowHelp(Me, True)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MSDE2000簡単インストール 1.2"
        Me.ResumeLayout(False)

    End Sub

End Class
