<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.dgvComputerList = New System.Windows.Forms.DataGridView()
        Me.colNetworkGroup = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colComputerName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIPAdrressV4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colIPAddressV6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colMacAdrress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBtnCopy = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.timerCheckIPAdrress = New System.Windows.Forms.Timer(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnSettingHide = New System.Windows.Forms.Button()
        Me.lblPCCnt = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkDispHideAppStart = New System.Windows.Forms.CheckBox()
        Me.btnAppHide = New System.Windows.Forms.Button()
        Me.btnNetConectOuptput = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkTopDisp = New System.Windows.Forms.CheckBox()
        Me.chkSturtupShortcut = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.webBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.richTxtLog = New System.Windows.Forms.RichTextBox()
        Me.sfdNetConect = New System.Windows.Forms.SaveFileDialog()
        Me.nfyApp = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cmsApp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tomAppVisible = New System.Windows.Forms.ToolStripMenuItem()
        Me.TomAppStop = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.pnlSettings = New System.Windows.Forms.Panel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.btnLogSettingSize = New System.Windows.Forms.Button()
        Me.pnlLogSetting = New System.Windows.Forms.Panel()
        Me.lblLogFilePath = New System.Windows.Forms.Label()
        Me.btnLogDir = New System.Windows.Forms.Button()
        Me.btnLogFilePath = New System.Windows.Forms.Button()
        Me.txtLogFilePath = New System.Windows.Forms.TextBox()
        Me.chkWriteLog = New System.Windows.Forms.CheckBox()
        Me.btnLogCopy = New System.Windows.Forms.Button()
        CType(Me.dgvComputerList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.cmsApp.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.pnlSettings.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnlLogSetting.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvComputerList
        '
        Me.dgvComputerList.AllowUserToAddRows = False
        Me.dgvComputerList.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgvComputerList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvComputerList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvComputerList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNetworkGroup, Me.colComputerName, Me.colIPAdrressV4, Me.colIPAddressV6, Me.colMacAdrress, Me.colBtnCopy})
        Me.dgvComputerList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvComputerList.Location = New System.Drawing.Point(3, 3)
        Me.dgvComputerList.Name = "dgvComputerList"
        Me.dgvComputerList.ReadOnly = True
        Me.dgvComputerList.RowHeadersVisible = False
        Me.dgvComputerList.RowTemplate.Height = 21
        Me.dgvComputerList.Size = New System.Drawing.Size(776, 308)
        Me.dgvComputerList.TabIndex = 0
        '
        'colNetworkGroup
        '
        Me.colNetworkGroup.HeaderText = "ネットワークグループ"
        Me.colNetworkGroup.Name = "colNetworkGroup"
        Me.colNetworkGroup.ReadOnly = True
        Me.colNetworkGroup.Width = 150
        '
        'colComputerName
        '
        Me.colComputerName.HeaderText = "コンピュータ名"
        Me.colComputerName.Name = "colComputerName"
        Me.colComputerName.ReadOnly = True
        Me.colComputerName.Width = 180
        '
        'colIPAdrressV4
        '
        Me.colIPAdrressV4.HeaderText = "IPアドレスV4"
        Me.colIPAdrressV4.Name = "colIPAdrressV4"
        Me.colIPAdrressV4.ReadOnly = True
        '
        'colIPAddressV6
        '
        Me.colIPAddressV6.HeaderText = "IPアドレスV6"
        Me.colIPAddressV6.Name = "colIPAddressV6"
        Me.colIPAddressV6.ReadOnly = True
        Me.colIPAddressV6.Width = 160
        '
        'colMacAdrress
        '
        Me.colMacAdrress.HeaderText = "MACアドレス"
        Me.colMacAdrress.Name = "colMacAdrress"
        Me.colMacAdrress.ReadOnly = True
        '
        'colBtnCopy
        '
        Me.colBtnCopy.HeaderText = ""
        Me.colBtnCopy.Name = "colBtnCopy"
        Me.colBtnCopy.ReadOnly = True
        Me.colBtnCopy.Text = "コピー"
        Me.colBtnCopy.UseColumnTextForButtonValue = True
        Me.colBtnCopy.Width = 50
        '
        'timerCheckIPAdrress
        '
        Me.timerCheckIPAdrress.Enabled = True
        Me.timerCheckIPAdrress.Interval = 5000
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnSettingHide)
        Me.Panel2.Controls.Add(Me.lblPCCnt)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(3, 311)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(776, 29)
        Me.Panel2.TabIndex = 3
        '
        'btnSettingHide
        '
        Me.btnSettingHide.Location = New System.Drawing.Point(749, 3)
        Me.btnSettingHide.Name = "btnSettingHide"
        Me.btnSettingHide.Size = New System.Drawing.Size(21, 23)
        Me.btnSettingHide.TabIndex = 0
        Me.btnSettingHide.Text = "－"
        Me.btnSettingHide.UseVisualStyleBackColor = True
        '
        'lblPCCnt
        '
        Me.lblPCCnt.AutoSize = True
        Me.lblPCCnt.Location = New System.Drawing.Point(3, 8)
        Me.lblPCCnt.Name = "lblPCCnt"
        Me.lblPCCnt.Size = New System.Drawing.Size(59, 12)
        Me.lblPCCnt.TabIndex = 2
        Me.lblPCCnt.Text = "接続台数："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(259, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(484, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "※IPアドレスV4及びMACアドレスが取得できないコンピューターは、正確な接続情報を取得できません。"
        '
        'chkDispHideAppStart
        '
        Me.chkDispHideAppStart.AutoSize = True
        Me.chkDispHideAppStart.Location = New System.Drawing.Point(450, 32)
        Me.chkDispHideAppStart.Name = "chkDispHideAppStart"
        Me.chkDispHideAppStart.Size = New System.Drawing.Size(245, 16)
        Me.chkDispHideAppStart.TabIndex = 27
        Me.chkDispHideAppStart.Text = "ソフト起動時に画面を非表示(常駐化）にする。"
        Me.chkDispHideAppStart.UseVisualStyleBackColor = True
        '
        'btnAppHide
        '
        Me.btnAppHide.Location = New System.Drawing.Point(595, 3)
        Me.btnAppHide.Name = "btnAppHide"
        Me.btnAppHide.Size = New System.Drawing.Size(178, 23)
        Me.btnAppHide.TabIndex = 22
        Me.btnAppHide.Text = "アプリケーション非表示（常駐）"
        Me.btnAppHide.UseVisualStyleBackColor = True
        '
        'btnNetConectOuptput
        '
        Me.btnNetConectOuptput.Location = New System.Drawing.Point(412, 3)
        Me.btnNetConectOuptput.Name = "btnNetConectOuptput"
        Me.btnNetConectOuptput.Size = New System.Drawing.Size(177, 23)
        Me.btnNetConectOuptput.TabIndex = 0
        Me.btnNetConectOuptput.Text = "接続状態をファイル出力"
        Me.btnNetConectOuptput.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(220, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(177, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "接続状態をクリップボードへコピー"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'chkTopDisp
        '
        Me.chkTopDisp.AutoSize = True
        Me.chkTopDisp.Location = New System.Drawing.Point(7, 32)
        Me.chkTopDisp.Name = "chkTopDisp"
        Me.chkTopDisp.Size = New System.Drawing.Size(231, 16)
        Me.chkTopDisp.TabIndex = 22
        Me.chkTopDisp.Text = "画面を常にディスクトップの手前へ表示する。"
        Me.chkTopDisp.UseVisualStyleBackColor = True
        '
        'chkSturtupShortcut
        '
        Me.chkSturtupShortcut.AutoSize = True
        Me.chkSturtupShortcut.Location = New System.Drawing.Point(244, 32)
        Me.chkSturtupShortcut.Name = "chkSturtupShortcut"
        Me.chkSturtupShortcut.Size = New System.Drawing.Size(200, 16)
        Me.chkSturtupShortcut.TabIndex = 21
        Me.chkSturtupShortcut.Text = "パソコンの起動時にソフトを起動する。"
        Me.chkSturtupShortcut.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.webBrowser1)
        Me.Panel3.Location = New System.Drawing.Point(7, 54)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(766, 137)
        Me.Panel3.TabIndex = 17
        '
        'webBrowser1
        '
        Me.webBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.webBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.webBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.webBrowser1.Name = "webBrowser1"
        Me.webBrowser1.Size = New System.Drawing.Size(764, 135)
        Me.webBrowser1.TabIndex = 15
        Me.webBrowser1.Url = New System.Uri("http://software.example/NetWorkIP/ListNetWorkIP.php", System.UriKind.Absolute)
        '
        'richTxtLog
        '
        Me.richTxtLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.richTxtLog.Location = New System.Drawing.Point(3, 3)
        Me.richTxtLog.Name = "richTxtLog"
        Me.richTxtLog.Size = New System.Drawing.Size(776, 433)
        Me.richTxtLog.TabIndex = 0
        Me.richTxtLog.Text = ""
        Me.richTxtLog.WordWrap = False
        '
        'sfdNetConect
        '
        '
        'nfyApp
        '
        Me.nfyApp.ContextMenuStrip = Me.cmsApp
        Me.nfyApp.Icon = CType(resources.GetObject("nfyApp.Icon"), System.Drawing.Icon)
        Me.nfyApp.Text = "ネットワークに接続しているパソコン名とIPアドレスの一覧を表示"
        '
        'cmsApp
        '
        Me.cmsApp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tomAppVisible, Me.TomAppStop})
        Me.cmsApp.Name = "cmsApp"
        Me.cmsApp.Size = New System.Drawing.Size(95, 48)
        '
        'tomAppVisible
        '
        Me.tomAppVisible.Name = "tomAppVisible"
        Me.tomAppVisible.Size = New System.Drawing.Size(94, 22)
        Me.tomAppVisible.Text = "開く"
        '
        'TomAppStop
        '
        Me.TomAppStop.Name = "TomAppStop"
        Me.TomAppStop.Size = New System.Drawing.Size(94, 22)
        Me.TomAppStop.Text = "終了"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "ネットワークグループ"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 150
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "コンピュータ名"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 180
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "IPアドレスV4"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "IPアドレスV6"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 160
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "MACアドレス"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(790, 569)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(183, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.dgvComputerList)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.pnlSettings)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(782, 544)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "接続状態"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'pnlSettings
        '
        Me.pnlSettings.Controls.Add(Me.Button1)
        Me.pnlSettings.Controls.Add(Me.chkDispHideAppStart)
        Me.pnlSettings.Controls.Add(Me.chkSturtupShortcut)
        Me.pnlSettings.Controls.Add(Me.chkTopDisp)
        Me.pnlSettings.Controls.Add(Me.btnAppHide)
        Me.pnlSettings.Controls.Add(Me.Panel3)
        Me.pnlSettings.Controls.Add(Me.btnNetConectOuptput)
        Me.pnlSettings.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSettings.Location = New System.Drawing.Point(3, 340)
        Me.pnlSettings.Name = "pnlSettings"
        Me.pnlSettings.Size = New System.Drawing.Size(776, 201)
        Me.pnlSettings.TabIndex = 28
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(183, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.richTxtLog)
        Me.TabPage2.Controls.Add(Me.Panel4)
        Me.TabPage2.Controls.Add(Me.pnlLogSetting)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(782, 544)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "接続ログ"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnLogCopy)
        Me.Panel4.Controls.Add(Me.btnLogSettingSize)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(3, 436)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(776, 32)
        Me.Panel4.TabIndex = 5
        '
        'btnLogSettingSize
        '
        Me.btnLogSettingSize.Location = New System.Drawing.Point(750, 3)
        Me.btnLogSettingSize.Name = "btnLogSettingSize"
        Me.btnLogSettingSize.Size = New System.Drawing.Size(21, 23)
        Me.btnLogSettingSize.TabIndex = 0
        Me.btnLogSettingSize.Text = "－"
        Me.btnLogSettingSize.UseVisualStyleBackColor = True
        '
        'pnlLogSetting
        '
        Me.pnlLogSetting.Controls.Add(Me.lblLogFilePath)
        Me.pnlLogSetting.Controls.Add(Me.btnLogDir)
        Me.pnlLogSetting.Controls.Add(Me.btnLogFilePath)
        Me.pnlLogSetting.Controls.Add(Me.txtLogFilePath)
        Me.pnlLogSetting.Controls.Add(Me.chkWriteLog)
        Me.pnlLogSetting.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlLogSetting.Location = New System.Drawing.Point(3, 468)
        Me.pnlLogSetting.Name = "pnlLogSetting"
        Me.pnlLogSetting.Size = New System.Drawing.Size(776, 73)
        Me.pnlLogSetting.TabIndex = 4
        '
        'lblLogFilePath
        '
        Me.lblLogFilePath.AutoSize = True
        Me.lblLogFilePath.Location = New System.Drawing.Point(5, 25)
        Me.lblLogFilePath.Name = "lblLogFilePath"
        Me.lblLogFilePath.Size = New System.Drawing.Size(109, 12)
        Me.lblLogFilePath.TabIndex = 31
        Me.lblLogFilePath.Text = "ログファイルの保存先："
        '
        'btnLogDir
        '
        Me.btnLogDir.Location = New System.Drawing.Point(663, 43)
        Me.btnLogDir.Name = "btnLogDir"
        Me.btnLogDir.Size = New System.Drawing.Size(109, 23)
        Me.btnLogDir.TabIndex = 28
        Me.btnLogDir.Text = "ログフォルダを開く"
        Me.btnLogDir.UseVisualStyleBackColor = True
        '
        'btnLogFilePath
        '
        Me.btnLogFilePath.Location = New System.Drawing.Point(511, 43)
        Me.btnLogFilePath.Name = "btnLogFilePath"
        Me.btnLogFilePath.Size = New System.Drawing.Size(146, 23)
        Me.btnLogFilePath.TabIndex = 29
        Me.btnLogFilePath.Text = "ログファイルの保存先設定"
        Me.btnLogFilePath.UseVisualStyleBackColor = True
        '
        'txtLogFilePath
        '
        Me.txtLogFilePath.Enabled = False
        Me.txtLogFilePath.Location = New System.Drawing.Point(121, 22)
        Me.txtLogFilePath.Name = "txtLogFilePath"
        Me.txtLogFilePath.Size = New System.Drawing.Size(650, 19)
        Me.txtLogFilePath.TabIndex = 30
        '
        'chkWriteLog
        '
        Me.chkWriteLog.AutoSize = True
        Me.chkWriteLog.Location = New System.Drawing.Point(7, 6)
        Me.chkWriteLog.Name = "chkWriteLog"
        Me.chkWriteLog.Size = New System.Drawing.Size(224, 16)
        Me.chkWriteLog.TabIndex = 27
        Me.chkWriteLog.Text = "ネットワーク接続情報をログファイルに残す。"
        Me.chkWriteLog.UseVisualStyleBackColor = True
        '
        'btnLogCopy
        '
        Me.btnLogCopy.Location = New System.Drawing.Point(567, 3)
        Me.btnLogCopy.Name = "btnLogCopy"
        Me.btnLogCopy.Size = New System.Drawing.Size(177, 23)
        Me.btnLogCopy.TabIndex = 2
        Me.btnLogCopy.Text = "接続ログをクリップボードへコピー"
        Me.btnLogCopy.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(225, Byte), Integer), CType(CType(183, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(790, 569)
        Me.Controls.Add(Me.TabControl1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ネットワークに接続しているパソコン名とIPアドレスの一覧を表示 Ver1.25"
        CType(Me.dgvComputerList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.cmsApp.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.pnlSettings.ResumeLayout(False)
        Me.pnlSettings.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.pnlLogSetting.ResumeLayout(False)
        Me.pnlLogSetting.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvComputerList As System.Windows.Forms.DataGridView
    Friend WithEvents timerCheckIPAdrress As System.Windows.Forms.Timer
    Friend WithEvents richTxtLog As System.Windows.Forms.RichTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents webBrowser1 As System.Windows.Forms.WebBrowser
    Private WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnSettingHide As System.Windows.Forms.Button
    Friend WithEvents btnNetConectOuptput As System.Windows.Forms.Button
    Friend WithEvents sfdNetConect As System.Windows.Forms.SaveFileDialog
    Private WithEvents chkSturtupShortcut As System.Windows.Forms.CheckBox
    Private WithEvents chkTopDisp As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblPCCnt As System.Windows.Forms.Label
    Private WithEvents btnAppHide As System.Windows.Forms.Button
    Private WithEvents nfyApp As System.Windows.Forms.NotifyIcon
    Private WithEvents cmsApp As System.Windows.Forms.ContextMenuStrip
    Private WithEvents tomAppVisible As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents TomAppStop As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents chkDispHideAppStart As System.Windows.Forms.CheckBox
    Friend WithEvents colNetworkGroup As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colComputerName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIPAdrressV4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colIPAddressV6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colMacAdrress As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBtnCopy As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlSettings As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnLogSettingSize As System.Windows.Forms.Button
    Friend WithEvents pnlLogSetting As System.Windows.Forms.Panel
    Friend WithEvents lblLogFilePath As System.Windows.Forms.Label
    Friend WithEvents btnLogDir As System.Windows.Forms.Button
    Friend WithEvents btnLogFilePath As System.Windows.Forms.Button
    Friend WithEvents txtLogFilePath As System.Windows.Forms.TextBox
    Friend WithEvents chkWriteLog As System.Windows.Forms.CheckBox
    Friend WithEvents btnLogCopy As System.Windows.Forms.Button
End Class
