' Tests the real main window one case at a time. OnStaThread runs each body on its own STA thread
' and rethrows any failure, and OnForm adds a shown frmMain to that. Modals answers the modal
' boxes an action opens, polling from a Forms timer on the same thread. Fill sets the installer
' fields so that Install launches the SETUP.EXE under stubs/setup, and WaitForLog reads the report
' that program appends to setup.log. Parallel runs are disabled because all tests share setup.log
' and the application's open-forms list.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives the real main window: each test runs on its own STA thread, and modal boxes are answered
' from a Windows Forms Timer that finds the open box.
Public Class FormTests

    ''' <summary>
    ''' Finds the stubs/setup folder by replacing the tests/MSDEInstall.Tests segment of the test
    ''' output path, so both projects must keep the same layout below a shared root. If that segment
    ''' isn't found, Replace changes nothing and SETUP.EXE is looked for beside the tests.
    ''' </summary>
    Private Shared ReadOnly SetupExe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory.Replace( _
        IO.Path.Combine("tests", "MSDEInstall.Tests"), IO.Path.Combine("stubs", "setup")), "SETUP.EXE")
    Private Shared ReadOnly SetupLog As String = IO.Path.Combine(IO.Path.GetDirectoryName(SetupExe), "setup.log")

    ' Each frmMain's file dialog loads Mono's saved dialog state; the dialog hangs when the folder it
    ' last showed has since been deleted (an earlier clone's test folder), so the tests start without it.
    Shared Sub New()
        IO.File.Delete(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), ".mono", "mwf_config"))
    End Sub

    ''' <summary>
    ''' Forms controls and modal boxes need a single-threaded apartment. An exception left uncaught
    ''' on the new thread would end the process instead of failing the test, so it is captured and
    ''' passed back after Join.
    ''' </summary>
    Private Shared Sub OnStaThread(body As Action)
        Dim failure As Exception = Nothing
        Dim t As New Threading.Thread(Sub()
            Try
                body()
            Catch ex As Exception
                failure = ex
            End Try
        End Sub)
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        t.Join()
        ' Rethrows with the full text of the captured exception, so its stack trace from the STA
        ' thread appears in the test output.
        If failure IsNot Nothing Then Throw New Exception(failure.ToString())
    End Sub

    ''' <summary>
    ''' Shows the form without Application.Run. Only a modal box's own message loop pumps messages
    ''' here, which is what lets the timer in Modals fire.
    ''' </summary>
    Private Shared Sub OnForm(body As Action(Of frmMain))
        OnStaThread(Sub()
            Using frm As New frmMain
                frm.Show()
                body(frm)
            End Using
        End Sub)
    End Sub

    ''' <summary>
    ''' Clicks the first button whose caption equals text exactly. First throws if the box has no
    ''' such button, and that fails the test.
    ''' </summary>
    Private Shared Function ClickOn(text As String) As Action(Of Form)
        Return Sub(box) box.Controls.OfType(Of Button)().First(Function(b) b.Text = text).PerformClick()
    End Function

    ' Runs the action and gives each modal box that opens the next answer; a box with no answer left
    ' is closed. Returns the titles of the boxes seen.
    Private Shared Function Modals(action As Action, ParamArray answers As Action(Of Form)()) As List(Of String)
        Dim seen As New List(Of String)
        ' A Forms timer ticks only while this thread pumps messages. It therefore fires during the
        ' modal loop that action blocks in, and finds the box action is waiting on.
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                ' Ticks that find no open modal form do nothing, so a box may open late without
                ' being missed.
                Dim box As Form = Application.OpenForms.OfType(Of Form)().FirstOrDefault(Function(f) f.Modal)
                If box Is Nothing Then Return
                seen.Add(box.Text)
                ' Answers go to boxes in the order they appear. With two answers, the first box
                ' gets answers(0), the second answers(1), and a third is closed unanswered. A box
                ' still open at the next tick is counted again.
                If seen.Count <= answers.Length Then answers(seen.Count - 1)(box) Else box.Close()
            End Sub
            timer.Start()
            action()
        End Using
        Return seen
    End Function

    Private Shared Sub Fill(frm As frmMain, pass As String, mixed As Boolean, name As String)
        frm.txbFile.Text = SetupExe
        frm.txbPass.Text = pass
        frm.chbSQL.Checked = mixed
        frm.chbNameIns.Checked = True
        frm.txbNameIns.Text = name
    End Sub

    ''' <summary>
    ''' Polls every 100 ms for up to 30 seconds. Setup appends its report followed by vbCrLf, so a
    ''' trailing CRLF marks a finished write. AndAlso binds tighter than OrElse, so the timeout
    ''' alone also ends the loop.
    ''' </summary>
    Private Shared Function WaitForLog() As String
        Dim until As Date = Now.AddSeconds(30)
        Do Until IO.File.Exists(SetupLog) AndAlso IO.File.ReadAllText(SetupLog).EndsWith(vbCrLf) OrElse Now > until
            Threading.Thread.Sleep(100)
        Loop
        Return If(IO.File.Exists(SetupLog), IO.File.ReadAllText(SetupLog), "(no setup.log)")
    End Function

    <Fact>
    Public Sub MainWindowIsBuiltWithItsResources()
        OnForm(Sub(frm)
            Assert.Equal("MSDE2000簡単インストール 1.2", frm.Text)
            Assert.Equal("C:\MSDERelA\SETUP.EXE", frm.txbFile.Text)
            Assert.False(frm.txbNameIns.Enabled)
            Assert.NotNull(frm.btnInst.Image)
            Assert.NotNull(frm.btnCancel.Image)
            Assert.NotNull(frm.Icon)
        End Sub)
    End Sub

    <Fact>
    Public Sub HelpAboutShowsVersionDialogAndOkClosesIt()
        OnForm(Sub(frm)
            ' The click blocks while the about box is open. The single expected title shows that
            ' OK closed it and no other box opened.
            Dim seen = Modals(Sub() frm.mnuHelpAbout.PerformClick(), Sub(box)
                Assert.IsType(Of frmAbout)(box)
                Assert.Contains("1.2", box.Controls("lblTitle").Text)
                ClickOn("OK")(box)
            End Sub)
            Assert.Equal({"バージョン情報"}, seen)
        End Sub)
    End Sub

    ' The second row leaves a name in the box after unchecking it; No launches nothing.
    <Theory>
    <InlineData("p w", True, True, "Yes", "Instance: INST1; Authentication: mixed mode; SA password: p w")>
    <InlineData("abc", False, False, "Yes", "Instance: (default); Authentication: Windows only; SA password: abc")>
    <InlineData("abc", True, True, "No", Nothing)>
    Public Sub InstallLaunchesSetupWithTheOptionsOnYes(pass As String, mixed As Boolean, named As Boolean, answer As String, expected As String)
        ' Deleted first so that WaitForLog can't read a report from an earlier row, and so that
        ' the No row can check the log never appears.
        IO.File.Delete(SetupLog)
        OnForm(Sub(frm)
            Fill(frm, pass, mixed, "INST1")
            ' Overrides the check set by Fill. In the second row, INST1 stays typed but unchecked,
            ' and the report must show the default instance.
            frm.chbNameIns.Checked = named
            Assert.Equal({"MSDEインストール"}, Modals(Sub() frm.btnInst.PerformClick(), ClickOn(answer)))
        End Sub)
        ' In the first row, setup receives SAPWD, SECURITY=SQL and INSTANCENAME=INST1, and reports
        ' mixed mode. The password "p w" must arrive whole, space included, as one argument.
        If expected IsNot Nothing Then Assert.Equal(expected & vbCrLf, WaitForLog()) : Return
        ' Gives a setup that was launched in error three seconds to write its log before asserting
        ' that no log exists.
        Threading.Thread.Sleep(3000)
        Assert.False(IO.File.Exists(SetupLog))
    End Sub

    ' A setup path that names no file gets an error box on Yes instead of ending the program.
    <Fact>
    Public Sub InstallWithAMissingSetupShowsAnError()
        OnForm(Sub(frm)
            Fill(frm, "abc", True, "INST1")
            frm.txbFile.Text = SetupExe & ".missing"
            ' On Yes, a setup path that names no file leads to a second box answered with OK,
            ' after the confirmation.
            Assert.Equal({"MSDEインストール", "MSDEインストーラ"}, Modals(Sub() frm.btnInst.PerformClick(), ClickOn("Yes"), ClickOn("OK")))
        End Sub)
    End Sub

    <Fact>
    Public Sub FileInstallAsksTheSameConfirmation()
        OnForm(Sub(frm)
            Fill(frm, "abc", True, "INST1")
            ' Cancel is offered by the same confirmation box that btnInst opens.
            Assert.Equal({"MSDEインストール"}, Modals(Sub() frm.mnuFileInst.PerformClick(), ClickOn("Cancel")))
        End Sub)
    End Sub

    <Theory>
    <InlineData("", "INST1")>
    <InlineData("a""b", "INST1")>
    <InlineData("abc", "IN""ST")>
    Public Sub InstallRejectsMissingPasswordAndQuotes(pass As String, name As String)
        OnForm(Sub(frm)
            Fill(frm, pass, True, name)
            ' Each row is rejected before any confirmation: only the box answered with OK opens,
            ' and nothing is launched.
            Assert.Equal({"MSDEインストーラ"}, Modals(Sub() frm.btnInst.PerformClick(), ClickOn("OK")))
        End Sub)
    End Sub

    <Fact>
    Public Sub NamedInstanceBoxFollowsItsCheckBox()
        OnForm(Sub(frm)
            frm.chbNameIns.Checked = True
            Assert.True(frm.txbNameIns.Enabled)
            frm.chbNameIns.Checked = False
            Assert.False(frm.txbNameIns.Enabled)
        End Sub)
    End Sub

    <Fact>
    Public Sub StatusBarHintFollowsFocus()
        OnForm(Sub(frm)
            frm.txbPass.Focus()
            Assert.Equal("パスワードを半角英数字で 大文字小文字は区別", frm.sbMain.Text)
            frm.chbSQL.Focus()
            Assert.Equal("オンにすると混合モードでインストールを行います", frm.sbMain.Text)
            frm.btnBrowse.Focus()
            Assert.Equal("SETUP.EXEのパスを指定します", frm.sbMain.Text)
        End Sub)
    End Sub

    <Fact>
    Public Sub F1ShowsTheControlsHelp()
        OnForm(Sub(frm)
            Dim handled As Boolean = False
            ' This handler runs after the ones frmMain attached earlier, so e.Handled is true only
            ' if one of those handled F1.
            AddHandler frm.txbPass.HelpRequested, Sub(s, e) handled = e.Handled
            frm.txbPass.Focus()
            ' Mono's X11 driver turns the F1 key into WM_HELP (&H53) for the focused control.
            Dim args As Object() = {Message.Create(frm.txbPass.Handle, &H53, IntPtr.Zero, IntPtr.Zero)}
            ' WndProc is protected, so it is invoked by reflection on txbPass itself, as the
            ' driver would.
            GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm.txbPass, args)
            Assert.True(handled)
        End Sub)
    End Sub

    <Theory>
    <InlineData("btnCancel")>
    <InlineData("mnuFileExit")>
    Public Sub CancelAndFileExitEndTheProgram(item As String)
        Dim closedByTimer As Boolean = False
        OnStaThread(Sub()
            ' Tag marks the first tick, which clicks the item under test. If the form is still
            ' open at the second tick, the timer closes it and sets closedByTimer, which fails the
            ' test.
            Dim timer As New Timer With {.Interval = 300}
            Using frm As New frmMain
                AddHandler timer.Tick, Sub()
                    If timer.Tag Is Nothing Then
                        timer.Tag = True
                        If item = "btnCancel" Then frm.btnCancel.PerformClick() Else frm.mnuFileExit.PerformClick()
                    Else
                        closedByTimer = True
                        frm.Close()
                    End If
                End Sub
                timer.Start()
                ' Starts the message loop the timer needs, and returns once the form closes,
                ' whether the click or the timer closed it.
                Application.Run(frm)
                timer.Dispose()
            End Using
        End Sub)
        Assert.False(closedByTimer)
    End Sub

    <Fact>
    Public Sub BrowseOkSetsThePathAndCancelKeepsIt()
        OnForm(Sub(frm)
            Modals(Sub() frm.btnBrowse.PerformClick(), ClickOn("Cancel"))
            Assert.Equal("C:\MSDERelA\SETUP.EXE", frm.txbFile.Text)
            Modals(Sub() frm.btnBrowse.PerformClick(), Sub(box)
                ' The file name box is taken to be the dialog's still-empty combo box. Typing the
                ' full path there and clicking Open must copy it into txbFile.
                box.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = SetupExe
                ClickOn("Open")(box)
            End Sub)
            Assert.Equal(SetupExe, frm.txbFile.Text)
        End Sub)
    End Sub
End Class
