' Collects the setup program's path, the administrator password, the authentication choice and an
' optional instance name, then builds a setup command line and launches it once the user confirms.
' The install button and the File menu's install item share one handler, which checks the input,
' wraps values in quotes, shows the whole command and calls Shell only on Yes. Focus handlers put
' a hint in the status bar, and the named-instance check box enables its text box.
Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加してください

    End Sub

    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        'バージョン情報を表示
        Dim frm As New frmAbout

        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        'プログラムの終了
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Raises the button's click so the menu item goes through the same checks and confirmation as
    ''' the button.
    ''' </summary>
    Private Sub mnuFileInst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileInst.Click
        'インストールボタンを押す
        btnInst.PerformClick()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'プログラムの終了
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Each Enter handler replaces the status bar text, so the hint follows whichever of these
    ''' controls last got focus.
    ''' </summary>
    Private Sub btnBrowse_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Enter
        'ステータスバーにメッセージ
        sbMain.Text = "SETUP.EXEのパスを指定します"
    End Sub

    Private Sub btnCancel_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Enter
        'ステータスバーにメッセージ
        sbMain.Text = "作業を中止して終了します"
    End Sub

    Private Sub btnInst_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInst.Enter
        'ステータスバーにメッセージ
        sbMain.Text = "インストールを実行します"
    End Sub

    Private Sub chbSQL_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbSQL.Enter
        'ステータスバーにメッセージ
        sbMain.Text = "オンにすると混合モードでインストールを行います"
    End Sub

    Private Sub txbFile_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbFile.Enter
        'ステータスバーにメッセージ
        sbMain.Text = "SETUP.EXEをフルパスで入力します"
    End Sub

    Private Sub txbPass_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbPass.Enter
        'ステータスバーにメッセージ
        sbMain.Text = "パスワードを半角英数字で 大文字小文字は区別"
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        'ファイルを参照する
        dlgOpen.Filter = "実行ファイル(*.EXE)|*.EXE"
        dlgOpen.InitialDirectory = "C:\MSDERelA"
        ' Only OK copies the chosen path; cancelling keeps whatever is already in txbFile.
        If dlgOpen.ShowDialog() = DialogResult.OK Then
            txbFile.Text = dlgOpen.FileName
        End If
    End Sub

    ''' <summary>
    ''' Reads the form's current values on each click; a failed check returns before any command is
    ''' built or launched.
    ''' </summary>
    Private Sub btnInst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInst.Click
        Dim MsgRet As MsgBoxResult
        Dim vComm, vPath, vPass, vSecu, vIName As String

        'パスワードが入力されない場合はエラー
        If txbPass.Text = "" Then
            MsgBox("パスワードが設定されていません", MsgBoxStyle.Critical, "MSDEインストーラ")
            Exit Sub
        End If

        'パスワードとインスタンス名に " は使えない
        If InStr(txbPass.Text, """") > 0 Or InStr(txbNameIns.Text, """") > 0 Then
            MsgBox("パスワードとインスタンス名に "" は使えません", MsgBoxStyle.Critical, "MSDEインストーラ")
            Exit Sub
        End If

        'コマンド作成
        vPass = "SAPWD=""" & txbPass.Text & """"

        If chbSQL.Checked = True Then
            '混合モードにチェックありの場合
            vSecu = "Security=SQL"
        Else
            '混合モードにチェックなし
            vSecu = ""
        End If

        ' The name is added only when the box is checked and the name is non-empty; text left in
        ' the box after unchecking is ignored.
        If chbNameIns.Checked = False Or txbNameIns.Text = "" Then
            vIName = ""
        Else
            vIName = "INSTANCENAME=""" & txbNameIns.Text & """"
        End If

        vPath = txbFile.Text

        ' Empty parts still get their separating spaces, e.g. path C:\MSDERelA\SETUP.EXE, password
        ' abc, mixed mode on and no instance give "C:\MSDERelA\SETUP.EXE" SAPWD="abc" Security=SQL
        ' with a trailing space.
        vComm = """" & vPath & """ " & vPass & " " & vSecu & " " & vIName

        MsgRet = MsgBox("インストールコマンド:" & _
        vbCrLf & vComm & vbCrLf & _
        "これでよろしいですか", _
        MsgBoxStyle.YesNoCancel, _
        "MSDEインストール")

        ' No and Cancel both skip the launch; Shell starts setup without waiting for it to finish.
        If MsgRet = MsgBoxResult.Yes Then
            Try
                Shell(vComm, AppWinStyle.NormalFocus)
            Catch ex As System.IO.FileNotFoundException
                MsgBox("SETUP.EXEが見つかりません", MsgBoxStyle.Critical, "MSDEインストーラ")
            End Try
        End If

    End Sub

    Private Sub txbNameIns_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txbNameIns.Enter
        'ステータスバーにメッセージ
        sbMain.Text = "インスタンス名を半角英数字で入力します"
    End Sub

    Private Sub chbNameIns_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbNameIns.Enter
        'ステータスバーにメッセージ
        sbMain.Text = "オフの場合は既定のインスタンスになります"
    End Sub

    ''' <summary>
    ''' The name box is editable only while the option is on; the designer starts it disabled to
    ''' match the unchecked box.
    ''' </summary>
    Private Sub chbNameIns_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbNameIns.CheckedChanged
        If chbNameIns.Checked Then
            txbNameIns.Enabled = True
        Else
            txbNameIns.Enabled = False
        End If
    End Sub

    Private Sub chbSQL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbSQL.CheckedChanged

    End Sub
End Class
