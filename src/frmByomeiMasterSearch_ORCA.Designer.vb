<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmByomeiMasterSearch_ORCA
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.dgvData3 = New System.Windows.Forms.DataGridView
        Me.dgvData2 = New System.Windows.Forms.DataGridView
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.cmdTenkiC = New System.Windows.Forms.Button
        Me.cmdSearchC = New System.Windows.Forms.Button
        Me.cmbKubunC = New GarrolioCombBoxEx.GarrolioComboBoxEx
        Me.txtSearchC = New GarrolioTextBoxEx.GarrolioTextBoxEx
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.cmdTenkiB = New System.Windows.Forms.Button
        Me.cmdSearchB = New System.Windows.Forms.Button
        Me.cmbKubunB = New GarrolioCombBoxEx.GarrolioComboBoxEx
        Me.txtSearchB = New GarrolioTextBoxEx.GarrolioTextBoxEx
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.cmdTenkiA = New System.Windows.Forms.Button
        Me.cmdSearchA = New System.Windows.Forms.Button
        Me.cmbKubunA = New GarrolioCombBoxEx.GarrolioComboBoxEx
        Me.txtSearchA = New GarrolioTextBoxEx.GarrolioTextBoxEx
        Me.dgvData = New System.Windows.Forms.DataGridView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtByomeiC = New GarrolioTextBoxEx.GarrolioTextBoxEx
        Me.txtByomeiB = New GarrolioTextBoxEx.GarrolioTextBoxEx
        Me.txtByomeiA = New GarrolioTextBoxEx.GarrolioTextBoxEx
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.dgvData3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvData2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 58.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(951, 486)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 284.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 376.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 283.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.dgvData3, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.dgvData2, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel4, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel3, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.dgvData, 0, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(4, 62)
        Me.TableLayoutPanel2.Margin = New System.Windows.Forms.Padding(4)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 84.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(943, 420)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'dgvData3
        '
        Me.dgvData3.AllowUserToAddRows = False
        Me.dgvData3.AllowUserToDeleteRows = False
        Me.dgvData3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvData3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvData3.Location = New System.Drawing.Point(663, 87)
        Me.dgvData3.Name = "dgvData3"
        Me.dgvData3.ReadOnly = True
        Me.dgvData3.RowHeadersWidth = 30
        Me.dgvData3.RowTemplate.Height = 21
        Me.dgvData3.Size = New System.Drawing.Size(277, 330)
        Me.dgvData3.TabIndex = 5
        '
        'dgvData2
        '
        Me.dgvData2.AllowUserToAddRows = False
        Me.dgvData2.AllowUserToDeleteRows = False
        Me.dgvData2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvData2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvData2.Location = New System.Drawing.Point(287, 87)
        Me.dgvData2.Name = "dgvData2"
        Me.dgvData2.ReadOnly = True
        Me.dgvData2.RowHeadersWidth = 30
        Me.dgvData2.RowTemplate.Height = 21
        Me.dgvData2.Size = New System.Drawing.Size(370, 330)
        Me.dgvData2.TabIndex = 4
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.cmdTenkiC)
        Me.Panel4.Controls.Add(Me.cmdSearchC)
        Me.Panel4.Controls.Add(Me.cmbKubunC)
        Me.Panel4.Controls.Add(Me.txtSearchC)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(663, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(277, 78)
        Me.Panel4.TabIndex = 2
        '
        'cmdTenkiC
        '
        Me.cmdTenkiC.Location = New System.Drawing.Point(188, 41)
        Me.cmdTenkiC.Name = "cmdTenkiC"
        Me.cmdTenkiC.Size = New System.Drawing.Size(80, 27)
        Me.cmdTenkiC.TabIndex = 3
        Me.cmdTenkiC.Text = "転記"
        Me.cmdTenkiC.UseVisualStyleBackColor = True
        '
        'cmdSearchC
        '
        Me.cmdSearchC.Location = New System.Drawing.Point(102, 40)
        Me.cmdSearchC.Name = "cmdSearchC"
        Me.cmdSearchC.Size = New System.Drawing.Size(80, 27)
        Me.cmdSearchC.TabIndex = 2
        Me.cmdSearchC.Text = "検索(&S)"
        Me.cmdSearchC.UseVisualStyleBackColor = True
        '
        'cmbKubunC
        '
        Me.cmbKubunC.BackColor = System.Drawing.Color.White
        Me.cmbKubunC.FormattingEnabled = True
        Me.cmbKubunC.Items.AddRange(New Object() {"先頭一致", "含む"})
        Me.cmbKubunC.Location = New System.Drawing.Point(188, 12)
        Me.cmbKubunC.Name = "cmbKubunC"
        Me.cmbKubunC.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.cmbKubunC.OutBackColor = System.Drawing.Color.White
        Me.cmbKubunC.Size = New System.Drawing.Size(82, 23)
        Me.cmbKubunC.TabIndex = 1
        Me.cmbKubunC.Text = "先頭一致"
        '
        'txtSearchC
        '
        Me.txtSearchC.BackColor = System.Drawing.Color.White
        Me.txtSearchC.Location = New System.Drawing.Point(5, 12)
        Me.txtSearchC.Name = "txtSearchC"
        Me.txtSearchC.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtSearchC.OutBackColor = System.Drawing.Color.White
        Me.txtSearchC.Size = New System.Drawing.Size(177, 22)
        Me.txtSearchC.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.cmdTenkiB)
        Me.Panel3.Controls.Add(Me.cmdSearchB)
        Me.Panel3.Controls.Add(Me.cmbKubunB)
        Me.Panel3.Controls.Add(Me.txtSearchB)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(287, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(370, 78)
        Me.Panel3.TabIndex = 1
        '
        'cmdTenkiB
        '
        Me.cmdTenkiB.Location = New System.Drawing.Point(277, 40)
        Me.cmdTenkiB.Name = "cmdTenkiB"
        Me.cmdTenkiB.Size = New System.Drawing.Size(80, 27)
        Me.cmdTenkiB.TabIndex = 3
        Me.cmdTenkiB.Text = "転記"
        Me.cmdTenkiB.UseVisualStyleBackColor = True
        '
        'cmdSearchB
        '
        Me.cmdSearchB.Location = New System.Drawing.Point(174, 40)
        Me.cmdSearchB.Name = "cmdSearchB"
        Me.cmdSearchB.Size = New System.Drawing.Size(80, 27)
        Me.cmdSearchB.TabIndex = 2
        Me.cmdSearchB.Text = "検索(&S)"
        Me.cmdSearchB.UseVisualStyleBackColor = True
        '
        'cmbKubunB
        '
        Me.cmbKubunB.BackColor = System.Drawing.Color.White
        Me.cmbKubunB.FormattingEnabled = True
        Me.cmbKubunB.Items.AddRange(New Object() {"先頭一致", "含む"})
        Me.cmbKubunB.Location = New System.Drawing.Point(260, 12)
        Me.cmbKubunB.Name = "cmbKubunB"
        Me.cmbKubunB.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.cmbKubunB.OutBackColor = System.Drawing.Color.White
        Me.cmbKubunB.Size = New System.Drawing.Size(97, 23)
        Me.cmbKubunB.TabIndex = 1
        Me.cmbKubunB.Text = "先頭一致"
        '
        'txtSearchB
        '
        Me.txtSearchB.BackColor = System.Drawing.Color.White
        Me.txtSearchB.Location = New System.Drawing.Point(5, 12)
        Me.txtSearchB.Name = "txtSearchB"
        Me.txtSearchB.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtSearchB.OutBackColor = System.Drawing.Color.White
        Me.txtSearchB.Size = New System.Drawing.Size(249, 22)
        Me.txtSearchB.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cmdTenkiA)
        Me.Panel2.Controls.Add(Me.cmdSearchA)
        Me.Panel2.Controls.Add(Me.cmbKubunA)
        Me.Panel2.Controls.Add(Me.txtSearchA)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(278, 78)
        Me.Panel2.TabIndex = 0
        '
        'cmdTenkiA
        '
        Me.cmdTenkiA.Location = New System.Drawing.Point(191, 40)
        Me.cmdTenkiA.Name = "cmdTenkiA"
        Me.cmdTenkiA.Size = New System.Drawing.Size(80, 27)
        Me.cmdTenkiA.TabIndex = 3
        Me.cmdTenkiA.Text = "転記"
        Me.cmdTenkiA.UseVisualStyleBackColor = True
        '
        'cmdSearchA
        '
        Me.cmdSearchA.Location = New System.Drawing.Point(102, 40)
        Me.cmdSearchA.Name = "cmdSearchA"
        Me.cmdSearchA.Size = New System.Drawing.Size(80, 27)
        Me.cmdSearchA.TabIndex = 2
        Me.cmdSearchA.Text = "検索(&S)"
        Me.cmdSearchA.UseVisualStyleBackColor = True
        '
        'cmbKubunA
        '
        Me.cmbKubunA.BackColor = System.Drawing.Color.White
        Me.cmbKubunA.FormattingEnabled = True
        Me.cmbKubunA.Items.AddRange(New Object() {"先頭一致", "含む"})
        Me.cmbKubunA.Location = New System.Drawing.Point(188, 12)
        Me.cmbKubunA.Name = "cmbKubunA"
        Me.cmbKubunA.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.cmbKubunA.OutBackColor = System.Drawing.Color.White
        Me.cmbKubunA.Size = New System.Drawing.Size(83, 23)
        Me.cmbKubunA.TabIndex = 1
        Me.cmbKubunA.Text = "先頭一致"
        '
        'txtSearchA
        '
        Me.txtSearchA.BackColor = System.Drawing.Color.White
        Me.txtSearchA.Location = New System.Drawing.Point(5, 12)
        Me.txtSearchA.Name = "txtSearchA"
        Me.txtSearchA.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtSearchA.OutBackColor = System.Drawing.Color.White
        Me.txtSearchA.Size = New System.Drawing.Size(177, 22)
        Me.txtSearchA.TabIndex = 0
        '
        'dgvData
        '
        Me.dgvData.AllowUserToAddRows = False
        Me.dgvData.AllowUserToDeleteRows = False
        Me.dgvData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvData.Location = New System.Drawing.Point(3, 87)
        Me.dgvData.Name = "dgvData"
        Me.dgvData.ReadOnly = True
        Me.dgvData.RowHeadersWidth = 30
        Me.dgvData.RowTemplate.Height = 21
        Me.dgvData.Size = New System.Drawing.Size(278, 330)
        Me.dgvData.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.cmdOK)
        Me.Panel1.Controls.Add(Me.txtByomeiC)
        Me.Panel1.Controls.Add(Me.txtByomeiB)
        Me.Panel1.Controls.Add(Me.txtByomeiA)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(4, 4)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(943, 50)
        Me.Panel1.TabIndex = 1
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(758, 4)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(83, 37)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(853, 4)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(86, 37)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "決定(&S)"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'txtByomeiC
        '
        Me.txtByomeiC.BackColor = System.Drawing.Color.White
        Me.txtByomeiC.Location = New System.Drawing.Point(555, 12)
        Me.txtByomeiC.Margin = New System.Windows.Forms.Padding(4)
        Me.txtByomeiC.Name = "txtByomeiC"
        Me.txtByomeiC.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtByomeiC.OutBackColor = System.Drawing.Color.White
        Me.txtByomeiC.Size = New System.Drawing.Size(198, 22)
        Me.txtByomeiC.TabIndex = 2
        '
        'txtByomeiB
        '
        Me.txtByomeiB.BackColor = System.Drawing.Color.White
        Me.txtByomeiB.Location = New System.Drawing.Point(210, 11)
        Me.txtByomeiB.Margin = New System.Windows.Forms.Padding(4)
        Me.txtByomeiB.Name = "txtByomeiB"
        Me.txtByomeiB.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtByomeiB.OutBackColor = System.Drawing.Color.White
        Me.txtByomeiB.Size = New System.Drawing.Size(337, 22)
        Me.txtByomeiB.TabIndex = 1
        '
        'txtByomeiA
        '
        Me.txtByomeiA.BackColor = System.Drawing.Color.White
        Me.txtByomeiA.Location = New System.Drawing.Point(4, 11)
        Me.txtByomeiA.Margin = New System.Windows.Forms.Padding(4)
        Me.txtByomeiA.Name = "txtByomeiA"
        Me.txtByomeiA.OnBackColor = System.Drawing.Color.LemonChiffon
        Me.txtByomeiA.OutBackColor = System.Drawing.Color.White
        Me.txtByomeiA.Size = New System.Drawing.Size(198, 22)
        Me.txtByomeiA.TabIndex = 0
        '
        'frmByomeiMasterSearch_ORCA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(951, 486)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimizeBox = False
        Me.Name = "frmByomeiMasterSearch_ORCA"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "病名マスター検索"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.dgvData3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvData2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txtByomeiC As GarrolioTextBoxEx.GarrolioTextBoxEx
    Friend WithEvents txtByomeiB As GarrolioTextBoxEx.GarrolioTextBoxEx
    Friend WithEvents txtByomeiA As GarrolioTextBoxEx.GarrolioTextBoxEx
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmbKubunA As GarrolioCombBoxEx.GarrolioComboBoxEx
    Friend WithEvents txtSearchA As GarrolioTextBoxEx.GarrolioTextBoxEx
    Friend WithEvents cmdTenkiA As System.Windows.Forms.Button
    Friend WithEvents cmdSearchA As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents cmdTenkiC As System.Windows.Forms.Button
    Friend WithEvents cmdSearchC As System.Windows.Forms.Button
    Friend WithEvents cmbKubunC As GarrolioCombBoxEx.GarrolioComboBoxEx
    Friend WithEvents txtSearchC As GarrolioTextBoxEx.GarrolioTextBoxEx
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdTenkiB As System.Windows.Forms.Button
    Friend WithEvents cmdSearchB As System.Windows.Forms.Button
    Friend WithEvents cmbKubunB As GarrolioCombBoxEx.GarrolioComboBoxEx
    Friend WithEvents txtSearchB As GarrolioTextBoxEx.GarrolioTextBoxEx
    Friend WithEvents dgvData3 As System.Windows.Forms.DataGridView
    Friend WithEvents dgvData2 As System.Windows.Forms.DataGridView
    Friend WithEvents dgvData As System.Windows.Forms.DataGridView
End Class
