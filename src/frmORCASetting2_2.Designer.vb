<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmORCASetting2_2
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtIPAdd = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtIPAddSub = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDBID = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDBPass = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.numDBTimeOut = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.numKeta = New System.Windows.Forms.NumericUpDown()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        CType(Me.numDBTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numKeta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "IPアドレス"
        '
        'txtIPAdd
        '
        Me.txtIPAdd.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtIPAdd.Location = New System.Drawing.Point(160, 20)
        Me.txtIPAdd.Name = "txtIPAdd"
        Me.txtIPAdd.Size = New System.Drawing.Size(200, 22)
        Me.txtIPAdd.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "サブIPアドレス"
        '
        'txtIPAddSub
        '
        Me.txtIPAddSub.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtIPAddSub.Location = New System.Drawing.Point(160, 52)
        Me.txtIPAddSub.Name = "txtIPAddSub"
        Me.txtIPAddSub.Size = New System.Drawing.Size(200, 22)
        Me.txtIPAddSub.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "DBユーザー"
        '
        'txtDBID
        '
        Me.txtDBID.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDBID.Location = New System.Drawing.Point(160, 84)
        Me.txtDBID.Name = "txtDBID"
        Me.txtDBID.Size = New System.Drawing.Size(200, 22)
        Me.txtDBID.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 119)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 15)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "DBパスワード"
        '
        'txtDBPass
        '
        Me.txtDBPass.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtDBPass.Location = New System.Drawing.Point(160, 116)
        Me.txtDBPass.Name = "txtDBPass"
        Me.txtDBPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtDBPass.Size = New System.Drawing.Size(200, 22)
        Me.txtDBPass.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 151)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 15)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "タイムアウト(秒)"
        '
        'numDBTimeOut
        '
        Me.numDBTimeOut.Location = New System.Drawing.Point(160, 148)
        Me.numDBTimeOut.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.numDBTimeOut.Minimum = New Decimal(New Integer() {0, 0, 0, 0})
        Me.numDBTimeOut.Name = "numDBTimeOut"
        Me.numDBTimeOut.Size = New System.Drawing.Size(80, 22)
        Me.numDBTimeOut.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(20, 183)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 15)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "患者番号桁数"
        '
        'numKeta
        '
        Me.numKeta.Location = New System.Drawing.Point(160, 180)
        Me.numKeta.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numKeta.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numKeta.Name = "numKeta"
        Me.numKeta.Size = New System.Drawing.Size(80, 22)
        Me.numKeta.TabIndex = 11
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(160, 220)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(90, 32)
        Me.cmdOK.TabIndex = 12
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(260, 220)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(90, 32)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmORCASetting2_2
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(384, 270)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.numKeta)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.numDBTimeOut)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtDBPass)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtDBID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtIPAddSub)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtIPAdd)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmORCASetting2_2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ORCA設定"
        CType(Me.numDBTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numKeta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtIPAdd As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtIPAddSub As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDBID As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDBPass As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numDBTimeOut As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents numKeta As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
