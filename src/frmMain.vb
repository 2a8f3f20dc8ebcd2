' Keeps a live list of computers found on the LAN, with their IPv4, IPv6 and MAC addresses, and
' logs when they appear or disappear. At load the form restores its window bounds and settings
' from two binary files in the common application data folder, then starts a background scan. The
' worker thread builds the list with GetdgvComputerList and hands it to SetdgvComputerList on the
' UI thread, which compares it with the grid, logs changes and rebuilds the grid. A timer starts
' the same worker again whenever the shared IsThreadStart flag is False. On closing, the bounds
' and settings are written back in the same field order that load reads them, and the startup
' shortcut is created or deleted.
Imports System.Xml.Serialization
Imports System.Windows.Forms.DataGridViewColumn
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Runtime.InteropServices

Public Class frmMain
    ''' <summary>
    ''' dgvコラム順
    ''' </summary>
    ''' <remarks></remarks>
    Enum E_COMPUTER_INFO
        ''' <summary>
        ''' These values index the grid columns and the five-element string arrays built by
        ''' GetdgvComputerList; Domein and ComputerName also index the DirectoryEntry array returned
        ''' for each computer.
        ''' </summary>
        Domein = 0
        ComputerName = 1
        IPAdrressV4 = 2
        IPAdrressV6 = 3
        MacAdrress = 4
    End Enum

    Dim hThisProcess As Process = Process.GetCurrentProcess()
    Dim hProcesses As Process() = Process.GetProcessesByName(hThisProcess.ProcessName)
    Dim iThisProcessId As Integer = hThisProcess.Id

    ''' <summary>
    ''' Set by worker while a scan is running and cleared when it ends or throws; the timer tick
    ''' reads it so that it starts no new worker while the flag is still set.
    ''' </summary>
    Public IsThreadStart As Boolean = False


    ''' <summary>
    ''' 画面ロード時
    ''' </summary>
    ''' <param name="sender">処理が割り当てられているオブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '①アプリケーションデータ共有ディレクトリ取得
        Dim appLoclDir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\ネットワークに接続しているパソコン名とIPアドレスの一覧を表示\"
        '②アプリケーションデータ共有フォルダへ移動
        If Not System.IO.File.Exists(appLoclDir) Then
            ' Directory.CreateDirectory also creates missing parent folders and leaves an existing
            ' folder unchanged.
            Directory.CreateDirectory(appLoclDir)
        End If
        ' Serial.dat holds four Int32 values in the order X, Y, Width, Height, as written by
        ' frmMain_FormClosing; these reads must stay in that same order.
        Dim writePath As String = appLoclDir & "Serial.dat"
        If System.IO.File.Exists(writePath) Then

            Dim fs As FileStream = Nothing
            Dim retAppPosition As CommonUtil.Reference.AppPosition
            Try

                fs = New FileStream(writePath, FileMode.Open, FileAccess.Read)
                'デシリアライズ
                Dim br As New BinaryReader(fs)
                retAppPosition.AppPos.X = br.ReadInt32()
                retAppPosition.AppPos.Y = br.ReadInt32()
                retAppPosition.Width = br.ReadInt32()
                retAppPosition.Height = br.ReadInt32()
                ' Manual start position is needed here, otherwise the designer's start position
                ' would override the restored Location.
                Me.StartPosition = FormStartPosition.Manual
                Me.Location = retAppPosition.AppPos
                Me.Size = New Size(retAppPosition.Width, retAppPosition.Height)

                fs.Close()
            Catch ex As Exception
                ' Location and Size are assigned only after all four reads succeed, so a short or
                ' unreadable file changes nothing but the centering.
                Me.StartPosition = FormStartPosition.CenterScreen
                If fs IsNot Nothing Then fs.Close()
            End Try
        End If

        ' SettingSerial.dat holds four Booleans and then one length-prefixed string, in the order
        ' frmMain_FormClosing writes them.
        writePath = appLoclDir & "SettingSerial.dat"
        If System.IO.File.Exists(writePath) Then
            Dim fs As FileStream = Nothing
            Dim retNetSetting As Reference.NetSetting
            Try

                fs = New FileStream(writePath, FileMode.Open, FileAccess.Read)
                'デシリアライズ
                Dim br As New BinaryReader(fs)
                retNetSetting.WriteLog = br.ReadBoolean()
                retNetSetting.chkSturtupShortcut = br.ReadBoolean()
                retNetSetting.chkTopDisp = br.ReadBoolean()
                retNetSetting.chkDispHideAppStart = br.ReadBoolean()
                retNetSetting.txtLogFilePath = br.ReadString()

                ' The checkboxes are set only after every field has been read, so a failed read
                ' leaves all of them at their designer values.
                Me.chkWriteLog.Checked = retNetSetting.WriteLog
                Me.chkSturtupShortcut.Checked = retNetSetting.chkSturtupShortcut
                Me.chkTopDisp.Checked = retNetSetting.chkTopDisp
                Me.chkDispHideAppStart.Checked = retNetSetting.chkDispHideAppStart

                ' An empty stored path falls back to the shared application data folder;
                ' WriteLogFile and btnLogDir_Click append \Log\ to whatever ends up in this box.
                If retNetSetting.txtLogFilePath = "" Then
                    Me.txtLogFilePath.Text = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\ネットワークに接続しているパソコン名とIPアドレスの一覧を表示"
                Else
                    Me.txtLogFilePath.Text = retNetSetting.txtLogFilePath
                End If

                fs.Close()
            Catch ex As Exception
                Me.txtLogFilePath.Text = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\ネットワークに接続しているパソコン名とIPアドレスの一覧を表示"
                If fs IsNot Nothing Then fs.Close()
            End Try
        Else
            Me.txtLogFilePath.Text = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\ネットワークに接続しているパソコン名とIPアドレスの一覧を表示"

        End If

        '④トレイ常駐
        If chkDispHideAppStart.Checked Then
            ' Minimizing before the first show pairs with frmMain_Shown, which then hides the
            ' form, shows the tray icon and restores Normal state and taskbar presence, so
            ' tomAppVisible_Click later shows a normal window.
            Me.WindowState = FormWindowState.Minimized
            ShowInTaskbar = False
        End If

        '常に手前の設定をする。
        chkTopDisp_CheckedChanged(Nothing, Nothing)
        '画面生成時、接続中のパソコンリストをクリア
        Me.dgvComputerList.Rows.Add(New Object() {"情報取得中...", "情報取得中...", "情報取得中...", "情報取得中...", "情報取得中..."})


        ' The first scan runs on its own thread; the placeholder row added above stays in the grid
        ' until a non-empty result replaces it.
        Dim oThread As New Thread(AddressOf worker)
        oThread.Start()

    End Sub
    Private Sub frmMain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Shown fires after Load, so the hide setting read from the settings file is already
        ' applied to the checkbox here.
        If chkDispHideAppStart.Checked Then
            nfyApp.Visible = True
            Me.Visible = False
            Me.WindowState = FormWindowState.Normal
            ShowInTaskbar = True
        End If
    End Sub
    ''' <summary>
    ''' スレッド措置
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub worker()
        ' Runs off the UI thread. Me.Invoke waits until SetdgvComputerList has finished on the UI
        ' thread, so the flag is cleared only after the grid has been updated.
        Try
            Console.WriteLine(IsThreadStart.ToString & "1")

            If IsThreadStart = False Then
                IsThreadStart = True
                Dim dgvList As ArrayList
                'dgvに表示するIPアドレスリストを取得
                dgvList = Me.GetdgvComputerList
                Me.Invoke(SetdgvInvoke, dgvList)
                IsThreadStart = False
            End If
            Console.WriteLine(IsThreadStart.ToString & "2")
        Catch ex As Exception
            ' Any failure in the scan or in the Invoke resets the flag, so later timer ticks can
            ' start a new scan.
            IsThreadStart = False
        End Try

    End Sub

    ''' <summary>
    ''' Delegate created when the form is constructed and passed to Me.Invoke with the scan result
    ''' as its single argument.
    ''' </summary>
    Dim SetdgvInvoke As New SetdgvDelegate(AddressOf SetdgvComputerList)
    Delegate Sub SetdgvDelegate(ByVal list As ArrayList)
    ''' <summary>
    ''' dgvComputerListへの設定を行う
    ''' </summary>
    ''' <param name="computerDGVList"></param>
    ''' <remarks></remarks>
    Public Sub SetdgvComputerList(ByVal computerDGVList As ArrayList)
        ' An empty scan result returns before any logging or clearing, so the grid, including the
        ' placeholder row, keeps what it showed.
        If computerDGVList.Count < 1 Then
            Return
        End If

        'コンピューターリストへ取り込むイメージの文字列へ取り込む
        Dim array() As String

        ' インデックスは 0 から始まるのです。

        Dim sFind As Boolean
        ' For each scanned computer, sFind stays True unless a grid row matches all five fields,
        ' and bFind becomes True when a row matches on domain and computer name alone.
        Dim bFind As Boolean
        Dim logwriteText As String
        ' First pass: each scanned computer with no identical grid row is a candidate for a login
        ' entry.
        For iComputers = 0 To computerDGVList.Count - 1

            array = CType(computerDGVList(iComputers), String())

            sFind = True
            bFind = False
            For iDgvCnt As Long = 0 To dgvComputerList.RowCount - 1
                If dgvComputerList.Rows(iDgvCnt).Cells(E_COMPUTER_INFO.Domein).Value = array(E_COMPUTER_INFO.Domein) Then

                    If dgvComputerList.Rows(iDgvCnt).Cells(E_COMPUTER_INFO.ComputerName).Value = array(E_COMPUTER_INFO.ComputerName) Then
                        bFind = True
                        If dgvComputerList.Rows(iDgvCnt).Cells(E_COMPUTER_INFO.IPAdrressV4).Value = array(E_COMPUTER_INFO.IPAdrressV4) AndAlso _
                            dgvComputerList.Rows(iDgvCnt).Cells(E_COMPUTER_INFO.IPAdrressV6).Value = array(E_COMPUTER_INFO.IPAdrressV6) AndAlso _
                            dgvComputerList.Rows(iDgvCnt).Cells(E_COMPUTER_INFO.MacAdrress).Value = array(E_COMPUTER_INFO.MacAdrress) Then
                            sFind = False
                            Exit For
                        End If
                    End If

                End If
            Next
            If sFind Then
                ' And binds tighter than Or. Example: a listed PC whose IPv4 changed gives
                ' sFind=True and bFind=True, so it is logged only if the new IPv4 and MAC are both
                ' non-empty; a PC not listed at all (bFind=False) is always logged.
                If Not bFind Or (array(E_COMPUTER_INFO.IPAdrressV4) <> "" And array(E_COMPUTER_INFO.MacAdrress) <> "") Then
                    logwriteText = Now.ToLongDateString & Now.ToLongTimeString & _
                                   vbTab & "ネットワークグループ：" & array(E_COMPUTER_INFO.Domein) & _
                                   vbTab & "コンピューター名：" & array(E_COMPUTER_INFO.ComputerName) & _
                                   vbTab & "IPアドレスV4：" & array(E_COMPUTER_INFO.IPAdrressV4) & _
                                   vbTab & "IPアドレスV6：" & array(E_COMPUTER_INFO.IPAdrressV6) & _
                                   vbTab & "MACアドレス：" & array(E_COMPUTER_INFO.MacAdrress) & _
                                   vbTab

                    ' While the first row is still the placeholder, every computer is logged as
                    ' already logged in instead of as newly logged in.
                    If dgvComputerList.Rows(0).Cells(E_COMPUTER_INFO.Domein).Value = "情報取得中..." Then
                        logwriteText = logwriteText & " がログインしています。"

                    Else
                        logwriteText = logwriteText & " がログインしました。"
                    End If

                    ' The newest entry is put at the top of the on-screen log, and the file copy
                    ' goes through WriteLogFile.
                    richTxtLog.Text = logwriteText + vbCrLf + richTxtLog.Text + vbCrLf
                    WriteLogFile(logwriteText + vbCrLf)
                Else
                    bFind = False
                End If
            Else
                sFind = True

            End If
        Next
        ' Second pass, skipped on the first real result: each displayed row that has no identical
        ' scanned entry is a candidate for a logout entry.
        If dgvComputerList.Rows(0).Cells(E_COMPUTER_INFO.Domein).Value <> "情報取得中..." Then
            '画面表示していて取得時していないものをRemoveする
            For iDgvCnt = 0 To dgvComputerList.RowCount - 1

                sFind = False
                bFind = False
                For iComputers = 0 To computerDGVList.Count - 1

                    array = CType(computerDGVList(iComputers), String())

                    If dgvComputerList.Rows(iDgvCnt).Cells(E_COMPUTER_INFO.Domein).Value = array(E_COMPUTER_INFO.Domein) Then

                        If dgvComputerList.Rows(iDgvCnt).Cells(E_COMPUTER_INFO.ComputerName).Value = array(E_COMPUTER_INFO.ComputerName) Then
                            bFind = True

                            If dgvComputerList.Rows(iDgvCnt).Cells(E_COMPUTER_INFO.IPAdrressV4).Value = array(E_COMPUTER_INFO.IPAdrressV4) AndAlso _
                                dgvComputerList.Rows(iDgvCnt).Cells(E_COMPUTER_INFO.IPAdrressV6).Value = array(E_COMPUTER_INFO.IPAdrressV6) AndAlso _
                                dgvComputerList.Rows(iDgvCnt).Cells(E_COMPUTER_INFO.MacAdrress).Value = array(E_COMPUTER_INFO.MacAdrress) Then
                                sFind = True
                                Exit For
                            End If

                        End If
                    End If
                Next
                If Not sFind Then
                    ' Same precedence as above, applied to the displayed row: a row whose name is
                    ' gone from the scan is always logged, while a row whose name remains is
                    ' logged only if its old IPv4 and MAC were both non-empty.
                    If Not bFind Or dgvComputerList.Rows(iDgvCnt).Cells(E_COMPUTER_INFO.IPAdrressV4).Value <> "" And _
                        dgvComputerList.Rows(iDgvCnt).Cells(E_COMPUTER_INFO.MacAdrress).Value <> "" Then

                        Dim strLog As String

                        strLog = Now.ToLongDateString + Now.ToLongTimeString + vbTab + _
                                                "ネットワークグループ：" & dgvComputerList.Rows(iDgvCnt).Cells(E_COMPUTER_INFO.Domein).Value & vbTab & _
                                                "コンピューター名：" & dgvComputerList.Rows(iDgvCnt).Cells(E_COMPUTER_INFO.ComputerName).Value & vbTab & _
                                                "IPアドレスV4：" & dgvComputerList.Rows(iDgvCnt).Cells(E_COMPUTER_INFO.IPAdrressV4).Value & vbTab & _
                                                "IPアドレスV6：" & dgvComputerList.Rows(iDgvCnt).Cells(E_COMPUTER_INFO.IPAdrressV6).Value & vbTab & _
                                                "MACアドレス：" & dgvComputerList.Rows(iDgvCnt).Cells(E_COMPUTER_INFO.MacAdrress).Value & vbTab
                        strLog = strLog + " がログアウトしました。"
                        richTxtLog.Text = strLog + vbCrLf + richTxtLog.Text + vbCrLf
                        WriteLogFile(strLog + vbCrLf)

                    Else
                        bFind = False
                    End If
                Else
                    sFind = True
                End If

            Next

        End If

        ' The grid is rebuilt from the scan instead of edited in place, so row order follows
        ' GetdgvComputerList and the placeholder row disappears.
        dgvComputerList.Rows.Clear()

        For Each array In computerDGVList
            dgvComputerList.Rows.Add(New Object() {array(E_COMPUTER_INFO.Domein), array(E_COMPUTER_INFO.ComputerName), array(E_COMPUTER_INFO.IPAdrressV4), array(E_COMPUTER_INFO.IPAdrressV6), array(E_COMPUTER_INFO.MacAdrress)})
        Next

        ' The count is the number of rows just added, which equals the size of the scan result.
        lblPCCnt.Text = "接続台数：" + dgvComputerList.RowCount.ToString + "台"

        ' Lets pending UI messages run before control returns to the waiting worker thread.
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' IPACものPCが一台だが、まとめて接続状態を返すようにした。
    ''' （複数台で接続の場合はうまく行えない）
    ''' ①LAN内のPCリスト一覧取得
    ''' ②①に取得したパソコン分全てのIPアドレスを取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetdgvComputerList() As ArrayList
        ' Runs on the worker thread and touches no controls; it returns one String(4) array per
        ' computer, indexed by E_COMPUTER_INFO.
        Dim result As New ArrayList

        '①LAN内のコンピューター一覧を取得
        Dim computerList As ArrayList
        ' Each element of this list is treated as a DirectoryEntry array whose slots 0 and 1 hold
        ' the domain entry and the computer entry.
        computerList = CommonUtil.Net.GetLanComputerList

        Dim selectArray() As System.DirectoryServices.DirectoryEntry
        Dim setArray() As String
        ' ReDim inside the loop makes a new five-element array for each computer, so the list
        ' entries do not share storage; slots left unassigned stay Nothing.
        For Each selectArray In computerList

            '0番目：Domein名：ネットワークグループ　1番目：コンピュータ名　の順で値が入る様にしたいため_
            ReDim setArray(4)

            ' A failing domain or name lookup stores an empty string, and the DNS lookup below
            ' then runs with that empty name.
            Try
                'IPアドレスⅣも取れなかったらNULLが入るため_
                setArray(E_COMPUTER_INFO.Domein) = selectArray(E_COMPUTER_INFO.Domein).Name
            Catch ex As Exception
                setArray(E_COMPUTER_INFO.Domein) = ""
            End Try
            Try
                'IPアドレスⅣも取れなかったらNULLが入るため_
                setArray(E_COMPUTER_INFO.ComputerName) = selectArray(E_COMPUTER_INFO.ComputerName).Name
            Catch ex As Exception
                setArray(E_COMPUTER_INFO.ComputerName) = ""
            End Try

            Try
                ''②①に取得したパソコン分全てのIPアドレスを取得
                Dim ips() As System.Net.IPAddress = System.Net.Dns.GetHostAddresses(setArray(E_COMPUTER_INFO.ComputerName))
                ' With one address it is stored as IPv4; with addresses [A, B, C], C becomes IPv4
                ' and A becomes IPv6. With none, both slots stay Nothing and the MAC lookup
                ' receives Nothing.
                If ips.Length = 1 Then
                    'IPV4しかない場合
                    setArray(E_COMPUTER_INFO.IPAdrressV4) = ips(0).ToString
                ElseIf ips.Length >= 2 Then
                    'IPV4とIPV6両方ある場合
                    setArray(E_COMPUTER_INFO.IPAdrressV4) = ips(ips.Length - 1).ToString
                    setArray(E_COMPUTER_INFO.IPAdrressV6) = ips(0).ToString
                End If
                'Arp – Dump the ARP cache
                setArray(E_COMPUTER_INFO.MacAdrress) = CommonUtil.Net.GetMacAdrress(setArray(E_COMPUTER_INFO.IPAdrressV4))

            Catch ex As Exception

                ' Any failure in the DNS or MAC lookup blanks all three address fields but keeps
                ' the domain and name, so the computer is still listed.
                setArray(E_COMPUTER_INFO.IPAdrressV4) = ""
                setArray(E_COMPUTER_INFO.IPAdrressV6) = ""
                setArray(E_COMPUTER_INFO.MacAdrress) = ""

            End Try

            '②接続中のパソコン一覧にパソコン登録
            result.Add(setArray)
        Next

        Return result
    End Function


    ''' <summary>
    ''' 表示更新
    ''' </summary>
    ''' <param name="sender">処理が割り当てられているオブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub timerCheckIPAdrress_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerCheckIPAdrress.Tick

        ' A tick that arrives while the flag is set is dropped, not queued; the next tick tries
        ' again.
        If IsThreadStart = False Then
            Dim oThread As New Thread(AddressOf worker)
            oThread.Start()
        End If

    End Sub


    ''' <summary>
    ''' ファイルに書込み
    ''' </summary>
    ''' <param name="strLog">書き込むログ</param>
    ''' <remarks></remarks>
    Private Sub WriteLogFile(ByVal strLog As String)
        ' Appends to one file per day, named with an eight-digit year-month-day, under the Log
        ' folder of the chosen path, in Shift_JIS. Every exception, such as a bad path in
        ' txtLogFilePath, is swallowed so that the grid update goes on.
        Try
            If Me.chkWriteLog.Checked Then
                Dim appLoclDir As String = txtLogFilePath.Text & "\Log\"
                If Not System.IO.File.Exists(appLoclDir) Then
                    Directory.CreateDirectory(appLoclDir)
                End If

                Dim filePath As String = appLoclDir + Date.Now.ToString("yyyyMMdd") + ".txt"

                ' The True argument appends, so all entries of a day gather in the same file.
                Dim sw As StreamWriter = New StreamWriter(filePath, True, System.Text.Encoding.GetEncoding("shift_jis"))
                sw.Write(strLog)
                sw.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnLogDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogDir.Click
        Dim appLoclDir As String = txtLogFilePath.Text & "\Log\"
        If Not System.IO.File.Exists(appLoclDir) Then
            Directory.CreateDirectory(appLoclDir)
        End If
        ' The folder is created first, so the shell is always asked to open a folder that exists.
        Diagnostics.Process.Start(appLoclDir)

    End Sub
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        '画面を非表示にしていいたらトレイのアイコンを非表示にする
        nfyApp.Visible = False

        ' savePos starts at zero; when the form's X or Y is negative, as for a minimized window,
        ' the zeros are written and the next load places the form at 0,0 with a zero size request.
        Dim savePos As New CommonUtil.Reference.AppPosition
        ''①アプリケーションデータ共有ディレクトリ取得
        Dim appLoclDir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\ネットワークに接続しているパソコン名とIPアドレスの一覧を表示\"
        ''②アプリケーションデータ共有フォルダへ移動
        If Not System.IO.File.Exists(appLoclDir) Then
            Directory.CreateDirectory(appLoclDir)
        End If
        Dim writePath As String = appLoclDir & "Serial.dat"
        Dim fs As FileStream
        Dim bwriter As BinaryWriter

        ' FileMode.Create truncates any earlier file, so stale bytes cannot follow the four
        ' values.
        fs = New FileStream(writePath, FileMode.Create, FileAccess.Write)
        bwriter = New BinaryWriter(fs)

        If Me.Location.X >= 0 And Me.Location.Y >= 0 Then
            savePos.AppPos.X = Me.Location.X
            savePos.AppPos.Y = Me.Location.Y
            savePos.Width = Me.Width
            savePos.Height = Me.Height
        End If

        If chkSturtupShortcut.Checked Then
            CommonUtil.Util.MakeShortcut(Environment.GetFolderPath(Environment.SpecialFolder.Startup), "ネットワークに接続しているパソコン名とIPアドレスの一覧を表示.lnk")
        Else
            ' File.Delete does not throw when the shortcut is already absent.
            File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Startup) + "\ネットワークに接続しているパソコン名とIPアドレスの一覧を表示.lnk")
        End If

        ' This write order must match the reads in frmMain_Load.
        bwriter.Write(savePos.AppPos.X)
        bwriter.Write(savePos.AppPos.Y)
        bwriter.Write(savePos.Width)
        bwriter.Write(savePos.Height)
        bwriter.Flush()
        ''ファイル閉じる
        fs.Close()

        writePath = appLoclDir & "SettingSerial.dat"

        fs = New FileStream(writePath, FileMode.Create, FileAccess.Write)
        bwriter = New BinaryWriter(fs)

        Dim saveSetting As Reference.NetSetting

        saveSetting.WriteLog = chkWriteLog.Checked
        saveSetting.chkSturtupShortcut = chkSturtupShortcut.Checked
        saveSetting.chkTopDisp = chkTopDisp.Checked
        saveSetting.chkDispHideAppStart = chkDispHideAppStart.Checked
        saveSetting.txtLogFilePath = txtLogFilePath.Text

        bwriter.Write(saveSetting.WriteLog)
        bwriter.Write(saveSetting.chkSturtupShortcut)
        bwriter.Write(saveSetting.chkTopDisp)
        bwriter.Write(saveSetting.chkDispHideAppStart)
        ' BinaryWriter.Write(String) writes a length prefix, which BinaryReader.ReadString in
        ' frmMain_Load relies on.
        bwriter.Write(saveSetting.txtLogFilePath)
        bwriter.Flush()
        ''ファイル閉じる
        fs.Close()

    End Sub

    ''' <summary>
    ''' ファイル出力ボタン押下時
    ''' </summary>
    ''' <param name="sender">処理が割り当てられているオブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnNetConectOuptput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNetConectOuptput.Click
        'ダイアログボックスのタイトルを指定する
        sfdNetConect.FileName = ""
        '[ファイルの種類]からはじめに表示する種類を指定する
        sfdNetConect.InitialDirectory = "C:\"
        sfdNetConect.Filter = _
            "テキストファイル(*.txt)|*.txt"
        sfdNetConect.FilterIndex = 1
        sfdNetConect.Title = _
            "保存先のファイルを選択してください"
        '前回ファイルを開いていたフォルダを表現する
        sfdNetConect.RestoreDirectory = True
        ' Cancelling the dialog writes nothing.
        If sfdNetConect.ShowDialog() = DialogResult.OK Then

            Dim objDr As DataGridViewRow
            Dim iRows As Integer
            Dim iCols As Integer
            Dim writer As StreamWriter = Nothing
            Try
                ' False overwrites any existing file; text is written in the system default
                ' encoding.
                writer = New StreamWriter(sfdNetConect.FileName, False, Encoding.Default)
                For iRows = 0 To dgvComputerList.Rows.Count - 1
                    objDr = dgvComputerList.Rows(iRows)
                    ' Stops at Count - 2, so the last grid column is left out, as in both
                    ' clipboard copies; tabs go only between cells.
                    For iCols = 0 To objDr.Cells.Count - 2
                        writer.Write(objDr.Cells(iCols).Value)
                        If iCols < objDr.Cells.Count - 2 Then
                            writer.Write(vbTab)
                        End If
                    Next
                    ' Rows are separated by CRLF, with no line break after the last row.
                    If iRows < dgvComputerList.Rows.Count - 1 Then
                        writer.Write(vbCrLf)
                    End If
                Next
                writer.Flush()
            Catch ex As Exception
                ' Write failures go only to the console, and the Finally still closes whatever was
                ' opened.
                Console.WriteLine("ファイルに書込めません:")
                Console.WriteLine(ex.Message)
            Finally
                If writer IsNot Nothing Then
                    writer.Close()
                End If
            End Try
        End If

    End Sub
    ''' <summary>
    ''' 画面を常に手前に表示する
    ''' </summary>
    ''' <param name="sender">処理が割り当てられているオブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub chkTopDisp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTopDisp.CheckedChanged
        ' Also called from frmMain_Load with Nothing arguments, so it reads only the checkbox and
        ' never sender or e.
        If chkTopDisp.Checked Then
            TopMost = True
        Else
            TopMost = False
        End If

    End Sub
    ''' <summary>
    ''' ログファイル出力先選択
    ''' </summary>
    ''' <param name="sender">処理が割り当てられているオブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnLogFilePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogFilePath.Click
        ' The dialog opens on the default log folder, not on the path currently shown in
        ' txtLogFilePath.
        Dim appLoclDir As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\ネットワークに接続しているパソコン名とIPアドレスの一覧を表示"

        '①FolderBrowserDialogオブジェクトを作成する
        Dim fbd As New FolderBrowserDialog
        '②ルートフォルダを指定する
        fbd.RootFolder = Environment.SpecialFolder.MyComputer
        'フォルダを最初から選択する
        fbd.SelectedPath = appLoclDir

        '新しいフォルダの作成を禁止にする
        fbd.ShowNewFolderButton = False

        'ダイアログを表示する
        Dim rslt As DialogResult = fbd.ShowDialog()
        '「選択」ボタンがクリックされたか確認
        If rslt = DialogResult.OK Then
            '④選択されたフォルダ(パス)を表示する
            Me.txtLogFilePath.Text = fbd.SelectedPath
        End If


    End Sub


    ''' <summary>
    ''' クリップボードにコピー
    ''' </summary>
    ''' <param name="sender">処理が割り当てられているオブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Copies every row with tabs between cells and a CRLF after each row, including the last,
        ' leaving out the final column.
        Dim rowCount As Integer = Me.dgvComputerList.RowCount

        If rowCount < 1 Then
            MessageBox.Show("コピーするリストがありません。" & _
                            "｛測定開始｝ボタンを押してから選択してください。", _
                            "確認", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        Else
            Dim sb As New Text.StringBuilder
            Dim strCell As String

            Dim rowCnt As Integer
            Dim colCnt As Integer

            'スプレットシートへコピーできる様Tabで区切ってクリップボードへ設定
            For rowCnt = 0 To rowCount - 1
                For colCnt = 0 To Me.dgvComputerList.ColumnCount - 2
                    strCell = CStr(Me.dgvComputerList(colCnt, rowCnt).Value)

                    If strCell Is Nothing Then
                        strCell = ""
                    End If
                    ' Line breaks inside a cell are removed so that one grid row stays one line on
                    ' the clipboard.
                    strCell = strCell.Replace(vbCrLf, "")

                    sb.Append(strCell)
                    If colCnt <> Me.dgvComputerList.ColumnCount - 2 Then
                        sb.Append(vbTab)
                    End If
                Next colCnt
                sb.Append(vbCrLf)
            Next rowCnt

            If sb.Length <> 0 Then
                Clipboard.SetText(sb.ToString())
            End If
        End If
    End Sub

    ''' <summary>
    ''' 画面非表示にしタスクバーのアイコンに格納する。
    ''' </summary>
    ''' <param name="sender">処理が割り当てられているオブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub btnAppHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAppHide.Click
        ' The tray icon is the only way back, through tomAppVisible_Click.
        Me.Visible = False
        nfyApp.Visible = True
    End Sub

    Private Sub tomAppVisible_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tomAppVisible.Click
        Me.Visible = True
        nfyApp.Visible = False
    End Sub

    ''' <summary>
    ''' Close raises frmMain_FormClosing, so the window bounds and settings are saved on this path
    ''' too.
    ''' </summary>
    Private Sub TomAppStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TomAppStop.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' コピーボタン押下時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgvComputerList_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvComputerList.CellContentClick
        'コピーボタン押下時
        Dim grid As DataGridView = DirectCast(sender, DataGridView)
        '現在のセルの値を取得
        '取得した値が「コピー」なのはグリッドビューを作成したときに決めたボタンのタイトルを設定しておりそれで動作を変えたい為
        If grid.CurrentCell.Value.ToString = "コピー" Then

            ' Copies only the clicked row, without a trailing line break, leaving out the last
            ' column.
            Dim sb As New Text.StringBuilder
            Dim strCell As String
            Dim colCnt As Integer
            'スプレットシートへコピーできる様Tabで区切ってクリップボードへ設定
            For colCnt = 0 To grid.ColumnCount - 2
                ' Empty cells add no text but still get their tab, so the columns keep their
                ' positions when pasted.
                If grid(colCnt, e.RowIndex).Value <> Nothing Then
                    strCell = grid(colCnt, e.RowIndex).Value.ToString
                    sb.Append(strCell)
                End If
                If colCnt <> grid.ColumnCount - 2 Then
                    sb.Append(vbTab)
                End If
            Next colCnt

            If sb.Length <> 0 Then
                Clipboard.SetText(sb.ToString())
            End If

        Else
        End If
    End Sub
    ''' <summary>
    ''' 設定欄を非表示にする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSettingHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettingHide.Click
        ' The button caption holds the panel state; any caption other than these two leaves
        ' everything unchanged.
        If btnSettingHide.Text = "－" Then
            pnlSettings.Visible = False
            btnSettingHide.Text = "＋"
        ElseIf btnSettingHide.Text = "＋" Then
            pnlSettings.Visible = True
            btnSettingHide.Text = "－"
        End If
    End Sub
    ''' <summary>
    ''' 設定欄を非表示にする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnLogSettingSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogSettingSize.Click
        If btnLogSettingSize.Text = "－" Then
            pnlLogSetting.Visible = False
            btnLogSettingSize.Text = "＋"
        ElseIf btnLogSettingSize.Text = "＋" Then
            ' The panel is hidden and then shown again before the caption switches back.
            pnlLogSetting.Visible = False
            pnlLogSetting.Visible = True
            btnLogSettingSize.Text = "－"
        End If
    End Sub
    ''' <summary>
    ''' 接続ログ　コピーボタン押下時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnLogCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogCopy.Click
        Try
            ' Clipboard.SetText throws on an empty string, so copying an empty log does nothing.
            Clipboard.SetText(richTxtLog.Text)
        Catch ex As Exception

        End Try
    End Sub
End Class
