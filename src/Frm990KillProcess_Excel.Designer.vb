<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm990KillProcess_Excel
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnExcelKill = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnGetProcessCount = New System.Windows.Forms.Button()
        Me.lblProcessCountMsg1 = New System.Windows.Forms.Label()
        Me.txtProcessCount = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(8, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(562, 69)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "※注意）編集中のエクセルを含めて、エクセルを強制終了させますので" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) &
            "　　　　　手動で出来るだけ閉じてから処理して下さい。"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnExcelKill
        '
        Me.btnExcelKill.Location = New System.Drawing.Point(162, 184)
        Me.btnExcelKill.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnExcelKill.Name = "btnExcelKill"
        Me.btnExcelKill.Size = New System.Drawing.Size(219, 58)
        Me.btnExcelKill.TabIndex = 11
        Me.btnExcelKill.Text = "エクセル強制開放(&K)"
        Me.btnExcelKill.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnGetProcessCount)
        Me.GroupBox1.Controls.Add(Me.lblProcessCountMsg1)
        Me.GroupBox1.Controls.Add(Me.txtProcessCount)
        Me.GroupBox1.Location = New System.Drawing.Point(62, 78)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(437, 76)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "現在のエクセル起動数"
        '
        'btnGetProcessCount
        '
        Me.btnGetProcessCount.Location = New System.Drawing.Point(349, 28)
        Me.btnGetProcessCount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnGetProcessCount.Name = "btnGetProcessCount"
        Me.btnGetProcessCount.Size = New System.Drawing.Size(64, 33)
        Me.btnGetProcessCount.TabIndex = 11
        Me.btnGetProcessCount.Text = "更新"
        Me.btnGetProcessCount.UseVisualStyleBackColor = True
        '
        'lblProcessCountMsg1
        '
        Me.lblProcessCountMsg1.Location = New System.Drawing.Point(128, 31)
        Me.lblProcessCountMsg1.Name = "lblProcessCountMsg1"
        Me.lblProcessCountMsg1.Size = New System.Drawing.Size(179, 27)
        Me.lblProcessCountMsg1.TabIndex = 1
        Me.lblProcessCountMsg1.Text = "個のプロセスが起動中"
        Me.lblProcessCountMsg1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtProcessCount
        '
        Me.txtProcessCount.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtProcessCount.Enabled = False
        Me.txtProcessCount.Location = New System.Drawing.Point(21, 33)
        Me.txtProcessCount.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtProcessCount.MaxLength = 4
        Me.txtProcessCount.Name = "txtProcessCount"
        Me.txtProcessCount.Size = New System.Drawing.Size(93, 26)
        Me.txtProcessCount.TabIndex = 0
        Me.txtProcessCount.Text = "0000"
        Me.txtProcessCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 274)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(563, 52)
        Me.Panel1.TabIndex = 100
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(421, 1)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(132, 49)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "閉じる"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Frm990KillProcess_Excel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(563, 326)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnExcelKill)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "Frm990KillProcess_Excel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "990.エクセル開放処理"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents btnExcelKill As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents btnGetProcessCount As Button
    Friend WithEvents lblProcessCountMsg1 As Label
    Friend WithEvents txtProcessCount As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents btnClose As Button
End Class
