Imports System.Reflection
Imports System.Text
Imports System.Text.RegularExpressions
Imports NetWorkIP

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What frmMain does, run through the form as Program.Main opens it, under an X display and
''' with MONO_IOMAP=all as the README test command sets.
''' </summary>
Public Class FrmMainTests
    Implements IDisposable

    Private Const AppName As String = "ネットワークに接続しているパソコン名とIPアドレスの一覧を表示"
    Private Shared ReadOnly AppDir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "/" & AppName & "/"
    ''' <summary>
    ''' Joined with a backslash because it is compared with the text the form shows, while AppDir is
    ''' used for direct file access.
    ''' </summary>
    Private Shared ReadOnly DefaultLogFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\" & AppName
    Private Shared ReadOnly ShortcutPath As String = "/" & AppName & ".lnk"
    ''' <summary>
    ''' Every form a test opens, so Dispose closes and frees each one even after a failed assertion.
    ''' </summary>
    Private ReadOnly forms As New List(Of frmMain)
    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test gets its own empty folder, removed
    ''' in Dispose.
    ''' </summary>
    Private ReadOnly tempDir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))

    Public Sub New()
        ' Removing both settings files makes each test start from the defaults instead of what an
        ' earlier test saved at close.
        File.Delete(AppDir & "Serial.dat")
        File.Delete(AppDir & "SettingSerial.dat")
        Directory.CreateDirectory(tempDir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In forms
            ' Closing first lets the form's closing work, such as saving settings, run; forms
            ' already disposed, as after the tray's stop item, skip Close.
            If Not f.IsDisposed Then f.Close()
            f.Dispose()
        Next
        Directory.Delete(tempDir, True)
    End Sub

    ' ---- helpers ----

    Private Function Open() As frmMain
        ' Shows the form and pumps messages so Load, Shown and any queued work have run before a
        ' test reads it.
        Dim f As New frmMain
        forms.Add(f)
        f.Show()
        Pump()
        Return f
    End Function

    Private Shared Sub Pump()
        ' About 300 ms of message handling: 30 rounds of DoEvents with a 10 ms sleep each.
        For i = 1 To 30
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

    Private Shared Function Ctl(Of T)(f As frmMain, name As String) As T
        ' Designer controls declared WithEvents are properties, so they are read by name through
        ' non-public instance reflection; a wrong name gives a null reference.
        Return CType(GetType(frmMain).GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), T)
    End Function

    Private Shared Sub Handler(f As frmMain, name As String, e As EventArgs, Optional sender As Object = Nothing)
        ' Calls a private event handler directly with the given sender and event data, for events
        ' a test cannot raise through the UI.
        GetType(frmMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {sender, e})
    End Sub

    ' Answers the dialog that the next click opens, as a user would: types the text and presses Enter.
    Private Shared Sub AnswerDialog(text As String)
        ' Runs in the background and waits 3 s so the click that follows has opened its modal
        ' dialog; the text sits inside single quotes, so it must not contain one, and an empty
        ' text only presses Enter.
        Process.Start("sh", "-c ""sleep 3; xdotool type --delay 20 '" & text & "'; xdotool key Return""")
    End Sub

    Private Shared Function Pc(ParamArray fields() As String) As String()
        ' A row in scan order, as A1 shows: workgroup, computer name, IPv4, IPv6, MAC.
        Return fields
    End Function

    Private Shared Function Scan(ParamArray pcs()() As String) As ArrayList
        Return New ArrayList(pcs)
    End Function

    Private Shared Function Count(text As String, part As String) As Integer
        Return Regex.Matches(text, Regex.Escape(part)).Count
    End Function

    ''' <summary>
    ''' Documentation-range addresses and locally administered MACs, so no real machine on the
    ''' network can match.
    ''' </summary>
    Private Shared ReadOnly A1 As String() = Pc("WORKGROUP", "PC-A", "192.0.2.1", "2001:db8::1", "02-00-00-00-00-01")
    Private Shared ReadOnly B1 As String() = Pc("WORKGROUP", "PC-B", "192.0.2.2", "2001:db8::2", "02-00-00-00-00-02")

    ' ---- start ----

    <Fact>
    Public Sub SecondStartEndsWithoutASecondWindow()
        Open()
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NetWorkIP.exe")
        ' One window is already open, so this second process must end by itself with exit code 0;
        ' it is killed after 60 s so a hang cannot stall the run.
        Using p As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            Dim ended As Boolean = p.WaitForExit(60000)
            If Not ended Then p.Kill()
            Assert.True(ended, "the second start kept running")
            Assert.Equal(0, p.ExitCode)
        End Using
    End Sub

    ' ---- the list and the connection log ----

    <Fact>
    Public Sub FirstFillListsEveryComputerAsLoggedIn()
        Dim f = Open()
        Assert.Equal("情報取得中...", f.dgvComputerList(0, 0).Value)
        f.SetdgvComputerList(Scan(A1, B1))
        Assert.Equal(2, f.dgvComputerList.RowCount)
        Assert.Equal("192.0.2.2", f.dgvComputerList(frmMain.E_COMPUTER_INFO.IPAdrressV4, 1).Value)
        Assert.Equal("02-00-00-00-00-01", f.dgvComputerList(frmMain.E_COMPUTER_INFO.MacAdrress, 0).Value)
        Assert.Equal("接続台数：2台", f.lblPCCnt.Text)
        ' The first fill reports every computer in the present tense, once each, and logs no
        ' logouts.
        Assert.Equal(2, Count(f.richTxtLog.Text, "がログインしています。"))
        Assert.Equal(0, Count(f.richTxtLog.Text, "ログアウト"))
        Assert.Contains("コンピューター名：PC-B" & vbTab & "IPアドレスV4：192.0.2.2", f.richTxtLog.Text)
    End Sub

    <Fact>
    Public Sub LoginAndLogoutAreLoggedAgainstThePreviousList()
        Dim f = Open()
        f.SetdgvComputerList(Scan(A1, B1))
        f.richTxtLog.Text = ""
        Dim c As String() = Pc("WORKGROUP", "PC-C", "192.0.2.3", "", "02-00-00-00-00-03")
        ' Against the previous A1, B1: PC-C is new and logs in, PC-B is gone and logs out, PC-A is
        ' unchanged and is not logged, leaving two rows.
        f.SetdgvComputerList(Scan(A1, c))
        Assert.Equal(1, Count(f.richTxtLog.Text, "コンピューター名：PC-C" & vbTab & "IPアドレスV4：192.0.2.3"))
        Assert.Contains("がログインしました。", f.richTxtLog.Text)
        Assert.Matches("PC-B[^\n]*がログアウトしました。", f.richTxtLog.Text)
        Assert.DoesNotMatch("PC-A", f.richTxtLog.Text)
        Assert.Equal("接続台数：2台", f.lblPCCnt.Text)

        ' An unchanged list logs nothing; an empty scan keeps the old rows.
        f.richTxtLog.Text = ""
        f.SetdgvComputerList(Scan(A1, c))
        f.SetdgvComputerList(New ArrayList)
        Assert.Equal("", f.richTxtLog.Text)
        ' Row 1 still holds PC-C from the scan before the empty one.
        Assert.Equal("PC-C", f.dgvComputerList(frmMain.E_COMPUTER_INFO.ComputerName, 1).Value)
    End Sub

    <Fact>
    Public Sub AddressChangesAreLoggedOnlyWithIPv4AndMac()
        Dim f = Open()
        f.SetdgvComputerList(Scan(A1))
        f.richTxtLog.Text = ""
        ' New addresses with IPv4 and MAC: the new one logs in, the old one logs out.
        Dim a2 As String() = Pc("WORKGROUP", "PC-A", "192.0.2.9", "", "02-00-00-00-00-09")
        f.SetdgvComputerList(Scan(a2))
        Assert.Matches("192\.0\.2\.9[^\n]*がログインしました。", f.richTxtLog.Text)
        Assert.Matches("192\.0\.2\.1\t[^\n]*がログアウトしました。", f.richTxtLog.Text)
        ' Losing IPv4 and MAC logs no login, only the logout of the row that had them.
        f.richTxtLog.Text = ""
        f.SetdgvComputerList(Scan(Pc("WORKGROUP", "PC-A", "", "", "")))
        Assert.Equal(0, Count(f.richTxtLog.Text, "ログイン"))
        Assert.Equal(1, Count(f.richTxtLog.Text, "がログアウトしました。"))
        ' A row without IPv4 and MAC that changes again logs nothing.
        f.richTxtLog.Text = ""
        f.SetdgvComputerList(Scan(Pc("WORKGROUP", "PC-A", "", "2001:db8::5", "")))
        Assert.Equal("", f.richTxtLog.Text)
    End Sub

    ' ---- the log file ----

    <Fact>
    Public Sub LogLinesAreAppendedInShiftJis()
        Dim f = Open()
        f.chkWriteLog.Checked = True
        ' Log files go to a Log folder under this path, one per day named yyyyMMdd.txt, in
        ' Shift_JIS with CRLF line ends.
        f.txtLogFilePath.Text = tempDir
        f.SetdgvComputerList(Scan(A1))
        ' A1 alone then B1 alone: PC-A logs in on the first fill, then PC-B logs in and PC-A logs
        ' out.
        f.SetdgvComputerList(Scan(B1))
        Dim logFile As String = Path.Combine(tempDir, "Log", Date.Now.ToString("yyyyMMdd") & ".txt")
        Dim text As String = Encoding.GetEncoding("shift_jis").GetString(File.ReadAllBytes(logFile))
        Assert.Matches("コンピューター名：PC-A[^\n]*がログインしています。\r\n", text)
        Assert.Matches("コンピューター名：PC-B[^\n]*がログインしました。\r\n", text)
        Assert.Matches("コンピューター名：PC-A[^\n]*がログアウトしました。\r\n", text)

        f.chkWriteLog.Checked = False
        ' With writing off, the scan back to A1 changes the list, yet the file must read the same
        ' as before.
        f.SetdgvComputerList(Scan(A1))
        Assert.Equal(text, Encoding.GetEncoding("shift_jis").GetString(File.ReadAllBytes(logFile)))
    End Sub

    ' ---- the dialogs ----

    <Fact>
    Public Sub ChooseLogFolderTakesTheChosenFolder()
        Dim f = Open()
        ' PerformClick only clicks a control that can be selected, so the log tab holding the
        ' button must be shown first.
        f.TabControl1.SelectedIndex = 1
        f.txtLogFilePath.Text = tempDir
        ' Enter without typing accepts the dialog as it comes; the box is then expected to show
        ' the default folder, not tempDir.
        AnswerDialog("")
        f.btnLogFilePath.PerformClick()
        Assert.Equal(DefaultLogFolder, f.txtLogFilePath.Text)
    End Sub

    <Fact>
    Public Sub ExportWritesTheListToAFile()
        Dim f = Open()
        f.SetdgvComputerList(Scan(A1, B1))
        Dim exported As String = Path.Combine(tempDir, "list.txt")
        ' The full path is typed into the save dialog; the file must hold one tab-joined line per
        ' row, with CRLF between rows and none at the end.
        AnswerDialog(exported)
        f.btnNetConectOuptput.PerformClick()
        Assert.Equal(String.Join(vbTab, A1) & vbCrLf & String.Join(vbTab, B1), File.ReadAllText(exported))
    End Sub

    ' ---- the log folder and the clipboard ----

    <Fact>
    Public Sub OpenLogFolderCreatesItFirst()
        Dim f = Open()
        f.TabControl1.SelectedIndex = 1
        f.txtLogFilePath.Text = tempDir
        Try
            ' Only the error from opening the folder is caught; the Log folder must exist either
            ' way, so it is made before opening.
            f.btnLogDir.PerformClick()
        Catch ex As ComponentModel.Win32Exception
            ' Mono's Process.Start cannot open a folder (README).
        End Try
        Assert.True(Directory.Exists(Path.Combine(tempDir, "Log")))
    End Sub

    <Fact>
    Public Sub CopyWholeListLeavesOutTheButtonColumn()
        Dim f = Open()
        ' A workgroup with a CRLF inside and a Nothing IPv6 field check that the copy drops the
        ' line break, writes an empty field, ends each row with CRLF and leaves out the button
        ' column.
        f.SetdgvComputerList(Scan(Pc("WORK" & vbCrLf & "GROUP", "PC-A", "192.0.2.1", Nothing, "02-00-00-00-00-01"), B1))
        f.Button1.PerformClick()
        Assert.Equal("WORKGROUP" & vbTab & "PC-A" & vbTab & "192.0.2.1" & vbTab & vbTab & "02-00-00-00-00-01" & vbCrLf &
                     String.Join(vbTab, B1) & vbCrLf, Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub CopyButtonCopiesItsRow()
        Dim f = Open()
        f.SetdgvComputerList(Scan(A1, B1))
        ' Column 5 is the button column after the five data columns; the handler is called
        ' directly with row 1, and B1's fields must come back tab-joined.
        f.dgvComputerList.CurrentCell = f.dgvComputerList(5, 1)
        Handler(f, "dgvComputerList_CellContentClick", New DataGridViewCellEventArgs(5, 1), f.dgvComputerList)
        Assert.Equal(String.Join(vbTab, B1), Clipboard.GetText())
    End Sub

    <Fact>
    Public Sub CopyLogCopiesTheConnectionLog()
        Dim f = Open()
        f.SetdgvComputerList(Scan(A1))
        f.TabControl1.SelectedIndex = 1
        f.btnLogCopy.PerformClick()
        Assert.Equal(f.richTxtLog.Text, Clipboard.GetText())
        Assert.Contains("PC-A", Clipboard.GetText())
    End Sub

    ' ---- on top and the tray ----

    <Fact>
    Public Sub KeepOnTopFollowsItsBox()
        Dim f = Open()
        ' chkTopDisp is private, so it is reached through Ctl; TopMost must follow each change of
        ' the box.
        Ctl(Of CheckBox)(f, "chkTopDisp").Checked = True
        Assert.True(f.TopMost)
        Ctl(Of CheckBox)(f, "chkTopDisp").Checked = False
        Assert.False(f.TopMost)
    End Sub

    <Fact>
    Public Sub TrayHidesOpensAndEnds()
        Dim f = Open()
        ' Hiding swaps the window for the tray icon; the show item swaps back, and the stop item
        ' ends the form so it is disposed.
        Ctl(Of Button)(f, "btnAppHide").PerformClick()
        Assert.False(f.Visible)
        Assert.True(Ctl(Of NotifyIcon)(f, "nfyApp").Visible)
        Ctl(Of ToolStripMenuItem)(f, "tomAppVisible").PerformClick()
        Assert.True(f.Visible)
        Assert.False(Ctl(Of NotifyIcon)(f, "nfyApp").Visible)
        Ctl(Of ToolStripMenuItem)(f, "TomAppStop").PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub StartHiddenPutsTheWindowInTheTray()
        Dim f = Open()
        Ctl(Of CheckBox)(f, "chkDispHideAppStart").Checked = True
        ' Closing saves the checked box, so the next form starts from it.
        f.Close()
        ' Mono hangs when a shown form turns minimized and leaves the taskbar in its Load
        ' (README), so the form's Load and Shown handlers run here as Show would run them.
        f = New frmMain
        forms.Add(f)
        Handler(f, "frmMain_Load", EventArgs.Empty)
        ' After Load alone the window is minimized and off the taskbar; Shown then hides it to the
        ' tray and restores the normal state and taskbar entry.
        Assert.Equal(FormWindowState.Minimized, f.WindowState)
        Assert.False(f.ShowInTaskbar)
        Handler(f, "frmMain_Shown", EventArgs.Empty)
        Assert.False(f.Visible)
        Assert.True(Ctl(Of NotifyIcon)(f, "nfyApp").Visible)
        Assert.Equal(FormWindowState.Normal, f.WindowState)
        Assert.True(f.ShowInTaskbar)
    End Sub

    ' ---- what closing keeps ----

    <Fact>
    Public Sub StartupShortcutIsMadeAndRemovedAtClose()
        Dim f = Open()
        Ctl(Of CheckBox)(f, "chkSturtupShortcut").Checked = True
        ' Closing with the box checked writes the shortcut, whose text names this executable as
        ' target; reopening shows the box checked, and closing unchecked removes the file.
        f.Close()
        Assert.Contains("TargetPath=" & Application.ExecutablePath, File.ReadAllText(ShortcutPath))
        f = Open()
        Assert.True(Ctl(Of CheckBox)(f, "chkSturtupShortcut").Checked)
        Ctl(Of CheckBox)(f, "chkSturtupShortcut").Checked = False
        f.Close()
        Assert.False(File.Exists(ShortcutPath))
    End Sub

    <Fact>
    Public Sub SettingsComeBackAtTheNextStart()
        Dim f = Open()
        f.chkWriteLog.Checked = True
        Ctl(Of CheckBox)(f, "chkTopDisp").Checked = True
        f.txtLogFilePath.Text = tempDir
        ' Closing saves log writing, top-most and the log folder; the next form must restore each,
        ' with TopMost applied, and leave start-hidden unchecked.
        f.Close()
        f = Open()
        Assert.True(f.chkWriteLog.Checked)
        Assert.True(Ctl(Of CheckBox)(f, "chkTopDisp").Checked)
        Assert.True(f.TopMost)
        Assert.False(Ctl(Of CheckBox)(f, "chkDispHideAppStart").Checked)
        Assert.Equal(tempDir, f.txtLogFilePath.Text)
        f.Close()

        ' A short file gives the default log folder.
        File.WriteAllBytes(AppDir & "SettingSerial.dat", New Byte() {1, 0, 1})
        ' The bytes written just above replace what closing saved, and opening must still succeed.
        f = Open()
        Assert.Equal(DefaultLogFolder, f.txtLogFilePath.Text)
    End Sub

    <Fact>
    Public Sub WindowPlaceAndSizeComeBackAtTheNextStart()
        Dim f = Open()
        f.Location = New Point(40, 30)
        f.Size = New Size(700, 500)
        ' Pumping lets the move and resize take effect before closing saves them.
        Pump()
        f.Close()
        f = Open()
        Assert.Equal(New Point(40, 30), f.Location)
        Assert.Equal(New Size(700, 500), f.Size)
        f.Close()

        ' A short file keeps the centred start.
        File.WriteAllBytes(AppDir & "Serial.dat", New Byte() {40, 0, 0, 0, 30, 0})
        ' The bytes written just above replace the saved place and size, so this form cannot take
        ' 40, 30 from them.
        f = Open()
        Assert.Equal(FormStartPosition.CenterScreen, f.StartPosition)
        Assert.NotEqual(New Point(40, 30), f.Location)
    End Sub

    ' ---- the panels ----

    <Fact>
    Public Sub PanelsFoldAndUnfold()
        Dim f = Open()
        ' Each fold button toggles its panel; the caption is ＋ while folded and － while shown.
        f.btnSettingHide.PerformClick()
        Assert.False(f.pnlSettings.Visible)
        Assert.Equal("＋", f.btnSettingHide.Text)
        f.btnSettingHide.PerformClick()
        Assert.True(f.pnlSettings.Visible)
        f.TabControl1.SelectedIndex = 1
        ' The log tab is shown and pumped first so its button can be clicked.
        Pump()
        f.btnLogSettingSize.PerformClick()
        Assert.False(f.pnlLogSetting.Visible)
        f.btnLogSettingSize.PerformClick()
        Assert.True(f.pnlLogSetting.Visible)
        Assert.Equal("－", f.btnLogSettingSize.Text)
    End Sub

    <Fact>
    Public Sub SettingsPanelHoldsTheMakersPage()
        Dim f = Open()
        Dim browser = Ctl(Of WebBrowser)(f, "webBrowser1")
        ' The browser must sit inside the settings panel, so folding the panel hides it as well.
        Assert.True(f.pnlSettings.Contains(browser))
        ' Mono has no engine for the page itself (README).
        Assert.True(browser.Visible)
    End Sub

End Class
