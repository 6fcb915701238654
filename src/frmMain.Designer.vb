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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileEnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuToolORCA = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuToolOption = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuHelpManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHelpVerUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdByomei = New System.Windows.Forms.Button()
        Me.txtSByomei = New GarrolioTextBoxEx.GarrolioTextBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.optAND = New System.Windows.Forms.RadioButton()
        Me.optOR = New System.Windows.Forms.RadioButton()
        Me.txtSMonth = New GarrolioTextBoxEx.GarrolioTextBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkSUtagai = New System.Windows.Forms.CheckBox()
        Me.chkSKyusei = New System.Windows.Forms.CheckBox()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.cmbSGainyu = New GarrolioCombBoxEx.GarrolioComboBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSDay2 = New GarrolioDateTimePicker.GarrolioDateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSDay1 = New GarrolioDateTimePicker.GarrolioDateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdEnd = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dgvData = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdOUT = New System.Windows.Forms.Button()
        Me.cmdUpdateALL = New System.Windows.Forms.Button()
        Me.cmdUpdate = New System.Windows.Forms.Button()
        Me.txtTenkiDay = New GarrolioDateTimePicker.GarrolioDateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbTenki = New GarrolioCombBoxEx.GarrolioComboBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuTool, Me.mnuHelp})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(878, 26)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileEnd})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(85, 22)
        Me.mnuFile.Text = "ファイル(&F)"
        '
        'mnuFileEnd
        '
        Me.mnuFileEnd.Name = "mnuFileEnd"
        Me.mnuFileEnd.Size = New System.Drawing.Size(118, 22)
        Me.mnuFileEnd.Text = "終了(&X)"
        '
        'mnuTool
        '
        Me.mnuTool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuToolORCA, Me.ToolStripMenuItem1, Me.mnuToolOption})
        Me.mnuTool.Name = "mnuTool"
        Me.mnuTool.Size = New System.Drawing.Size(74, 22)
        Me.mnuTool.Text = "ツール(&T)"
        '
        'mnuToolORCA
        '
        Me.mnuToolORCA.Name = "mnuToolORCA"
        Me.mnuToolORCA.Size = New System.Drawing.Size(155, 22)
        Me.mnuToolORCA.Text = "ORCA設定(&S)"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(152, 6)
        '
        'mnuToolOption
        '
        Me.mnuToolOption.Enabled = False
        Me.mnuToolOption.Name = "mnuToolOption"
        Me.mnuToolOption.Size = New System.Drawing.Size(155, 22)
        Me.mnuToolOption.Text = "オプション(&O)"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelpManual, Me.ToolStripMenuItem3, Me.mnuHelpAbout, Me.ToolStripMenuItem2, Me.mnuHelpVerUp})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(75, 22)
        Me.mnuHelp.Text = "ヘルプ(&H)"
        '
        'mnuHelpManual
        '
        Me.mnuHelpManual.Name = "mnuHelpManual"
        Me.mnuHelpManual.Size = New System.Drawing.Size(216, 22)
        Me.mnuHelpManual.Text = "オンラインマニュアル(&M)"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(213, 6)
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Name = "mnuHelpAbout"
        Me.mnuHelpAbout.Size = New System.Drawing.Size(216, 22)
        Me.mnuHelpAbout.Text = "バージョン情報(&A)"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(213, 6)
        '
        'mnuHelpVerUp
        '
        Me.mnuHelpVerUp.Name = "mnuHelpVerUp"
        Me.mnuHelpVerUp.Size = New System.Drawing.Size(216, 22)
        Me.mnuHelpVerUp.Text = "バージョンアップ確認(&V)"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 26)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 114.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(878, 520)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdByomei)
        Me.GroupBox1.Controls.Add(Me.txtSByomei)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.optAND)
        Me.GroupBox1.Controls.Add(Me.optOR)
        Me.GroupBox1.Controls.Add(Me.txtSMonth)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.chkSUtagai)
        Me.GroupBox1.Controls.Add(Me.chkSKyusei)
        Me.GroupBox1.Controls.Add(Me.cmdSearch)
        Me.GroupBox1.Controls.Add(Me.cmbSGainyu)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtSDay2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtSDay1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(752, 108)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "検索条件"
        '
        'cmdByomei
        '
        Me.cmdByomei.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdByomei.Location = New System.Drawing.Point(700, 41)
        Me.cmdByomei.Name = "cmdByomei"
        Me.cmdByomei.Size = New System.Drawing.Size(46, 22)
        Me.cmdByomei.TabIndex = 10
        Me.cmdByomei.Text = "参照"
        Me.cmdByomei.UseVisualStyleBackColor = True
        '
        'txtSByomei
        '
        Me.txtSByomei.BackColor = System.Drawing.Color.White
        Me.txtSByomei.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtSByomei.Location = New System.Drawing.Point(380, 41)
        Me.txtSByomei.Name = "txtSByomei"
        Me.txtSByomei.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtSByomei.OutBackColor = System.Drawing.Color.White
        Me.txtSByomei.Size = New System.Drawing.Size(314, 22)
        Me.txtSByomei.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(343, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 15)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "病名"
        '
        'optAND
        '
        Me.optAND.AutoSize = True
        Me.optAND.Location = New System.Drawing.Point(393, 77)
        Me.optAND.Name = "optAND"
        Me.optAND.Size = New System.Drawing.Size(54, 19)
        Me.optAND.TabIndex = 12
        Me.optAND.Text = "AND"
        Me.optAND.UseVisualStyleBackColor = True
        '
        'optOR
        '
        Me.optOR.AutoSize = True
        Me.optOR.Checked = True
        Me.optOR.Location = New System.Drawing.Point(342, 77)
        Me.optOR.Name = "optOR"
        Me.optOR.Size = New System.Drawing.Size(45, 19)
        Me.optOR.TabIndex = 11
        Me.optOR.TabStop = True
        Me.optOR.Text = "OR"
        Me.optOR.UseVisualStyleBackColor = True
        '
        'txtSMonth
        '
        Me.txtSMonth.BackColor = System.Drawing.Color.White
        Me.txtSMonth.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtSMonth.Location = New System.Drawing.Point(585, 75)
        Me.txtSMonth.Name = "txtSMonth"
        Me.txtSMonth.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtSMonth.OutBackColor = System.Drawing.Color.White
        Me.txtSMonth.Size = New System.Drawing.Size(49, 22)
        Me.txtSMonth.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(467, 79)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(112, 15)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "レセプト表示期間"
        '
        'chkSUtagai
        '
        Me.chkSUtagai.AutoSize = True
        Me.chkSUtagai.Location = New System.Drawing.Point(189, 43)
        Me.chkSUtagai.Name = "chkSUtagai"
        Me.chkSUtagai.Size = New System.Drawing.Size(149, 19)
        Me.chkSUtagai.TabIndex = 7
        Me.chkSUtagai.Text = "疑い病名で転帰なし"
        Me.chkSUtagai.UseVisualStyleBackColor = True
        '
        'chkSKyusei
        '
        Me.chkSKyusei.AutoSize = True
        Me.chkSKyusei.Location = New System.Drawing.Point(18, 43)
        Me.chkSKyusei.Name = "chkSKyusei"
        Me.chkSKyusei.Size = New System.Drawing.Size(152, 19)
        Me.chkSKyusei.TabIndex = 6
        Me.chkSKyusei.Text = "急性病名で転帰なし"
        Me.chkSKyusei.UseVisualStyleBackColor = True
        '
        'cmdSearch
        '
        Me.cmdSearch.Location = New System.Drawing.Point(650, 69)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(99, 32)
        Me.cmdSearch.TabIndex = 15
        Me.cmdSearch.Text = "検索(&S)"
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'cmbSGainyu
        '
        Me.cmbSGainyu.BackColor = System.Drawing.Color.White
        Me.cmbSGainyu.FormattingEnabled = True
        Me.cmbSGainyu.Items.AddRange(New Object() {"外来", "入院"})
        Me.cmbSGainyu.Location = New System.Drawing.Point(432, 12)
        Me.cmbSGainyu.Name = "cmbSGainyu"
        Me.cmbSGainyu.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.cmbSGainyu.OutBackColor = System.Drawing.Color.White
        Me.cmbSGainyu.Size = New System.Drawing.Size(90, 23)
        Me.cmbSGainyu.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(351, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "外来/入院"
        '
        'txtSDay2
        '
        Me.txtSDay2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtSDay2.Location = New System.Drawing.Point(221, 10)
        Me.txtSDay2.Name = "txtSDay2"
        Me.txtSDay2.Size = New System.Drawing.Size(103, 22)
        Me.txtSDay2.TabIndex = 3
        Me.txtSDay2.Value = New Date(2015, 11, 7, 15, 43, 48, 613)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(186, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "から"
        '
        'txtSDay1
        '
        Me.txtSDay1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtSDay1.Location = New System.Drawing.Point(72, 10)
        Me.txtSDay1.Name = "txtSDay1"
        Me.txtSDay1.Size = New System.Drawing.Size(103, 22)
        Me.txtSDay1.TabIndex = 1
        Me.txtSDay1.Value = New Date(2015, 11, 7, 15, 43, 48, 613)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "開始日"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdEnd)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(761, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(114, 108)
        Me.Panel1.TabIndex = 1
        '
        'cmdEnd
        '
        Me.cmdEnd.Location = New System.Drawing.Point(3, 12)
        Me.cmdEnd.Name = "cmdEnd"
        Me.cmdEnd.Size = New System.Drawing.Size(99, 43)
        Me.cmdEnd.TabIndex = 0
        Me.cmdEnd.Text = "終了(&X)"
        Me.cmdEnd.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dgvData)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(3, 117)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(752, 400)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "検索結果"
        '
        'dgvData
        '
        Me.dgvData.AllowUserToAddRows = False
        Me.dgvData.AllowUserToDeleteRows = False
        Me.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvData.Location = New System.Drawing.Point(3, 18)
        Me.dgvData.Name = "dgvData"
        Me.dgvData.ReadOnly = True
        Me.dgvData.RowTemplate.Height = 21
        Me.dgvData.Size = New System.Drawing.Size(746, 379)
        Me.dgvData.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmdOUT)
        Me.Panel2.Controls.Add(Me.cmdUpdateALL)
        Me.Panel2.Controls.Add(Me.cmdUpdate)
        Me.Panel2.Controls.Add(Me.txtTenkiDay)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.cmbTenki)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(761, 117)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(114, 400)
        Me.Panel2.TabIndex = 3
        '
        'cmdOUT
        '
        Me.cmdOUT.Location = New System.Drawing.Point(6, 321)
        Me.cmdOUT.Name = "cmdOUT"
        Me.cmdOUT.Size = New System.Drawing.Size(99, 43)
        Me.cmdOUT.TabIndex = 6
        Me.cmdOUT.Text = "CSV出力(&O)"
        Me.cmdOUT.UseVisualStyleBackColor = True
        '
        'cmdUpdateALL
        '
        Me.cmdUpdateALL.ForeColor = System.Drawing.Color.Red
        Me.cmdUpdateALL.Location = New System.Drawing.Point(6, 226)
        Me.cmdUpdateALL.Name = "cmdUpdateALL"
        Me.cmdUpdateALL.Size = New System.Drawing.Size(99, 43)
        Me.cmdUpdateALL.TabIndex = 5
        Me.cmdUpdateALL.Text = "全更新(&A)"
        Me.cmdUpdateALL.UseVisualStyleBackColor = True
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Location = New System.Drawing.Point(6, 160)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(99, 43)
        Me.cmdUpdate.TabIndex = 4
        Me.cmdUpdate.Text = "選択更新(&U)"
        Me.cmdUpdate.UseVisualStyleBackColor = True
        '
        'txtTenkiDay
        '
        Me.txtTenkiDay.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtTenkiDay.Location = New System.Drawing.Point(3, 114)
        Me.txtTenkiDay.Name = "txtTenkiDay"
        Me.txtTenkiDay.Size = New System.Drawing.Size(108, 22)
        Me.txtTenkiDay.TabIndex = 3
        Me.txtTenkiDay.Value = New Date(2016, 7, 13, 18, 24, 59, 824)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 15)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "転帰日"
        '
        'cmbTenki
        '
        Me.cmbTenki.BackColor = System.Drawing.Color.White
        Me.cmbTenki.FormattingEnabled = True
        Me.cmbTenki.Items.AddRange(New Object() {"1-治癒", "2-死亡", "3-中止"})
        Me.cmbTenki.Location = New System.Drawing.Point(3, 57)
        Me.cmbTenki.Name = "cmbTenki"
        Me.cmbTenki.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.cmbTenki.OutBackColor = System.Drawing.Color.White
        Me.cmbTenki.Size = New System.Drawing.Size(108, 23)
        Me.cmbTenki.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 39)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 15)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "転帰"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(878, 546)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmMain"
        Me.Text = "ORCA 傷病名転帰一括更新"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuToolORCA As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuToolOption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelpManual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSDay2 As GarrolioDateTimePicker.GarrolioDateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSDay1 As GarrolioDateTimePicker.GarrolioDateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdEnd As System.Windows.Forms.Button
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents cmbSGainyu As GarrolioCombBoxEx.GarrolioComboBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dgvData As System.Windows.Forms.DataGridView
    Friend WithEvents chkSUtagai As System.Windows.Forms.CheckBox
    Friend WithEvents chkSKyusei As System.Windows.Forms.CheckBox
    Friend WithEvents txtSMonth As GarrolioTextBoxEx.GarrolioTextBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents optAND As System.Windows.Forms.RadioButton
    Friend WithEvents optOR As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmbTenki As GarrolioCombBoxEx.GarrolioComboBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTenkiDay As GarrolioDateTimePicker.GarrolioDateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdOUT As System.Windows.Forms.Button
    Friend WithEvents cmdUpdateALL As System.Windows.Forms.Button
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuHelpVerUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdByomei As System.Windows.Forms.Button
    Friend WithEvents txtSByomei As GarrolioTextBoxEx.GarrolioTextBoxEx
    Friend WithEvents Label7 As System.Windows.Forms.Label

End Class
