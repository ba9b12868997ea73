' Counts running processes named EXCEL and lets the user forcibly end them. Both the Load handler
' and the count button go through btnGetProcessCount_Click, which shows the count and enables the
' kill button only when the count is above zero. While a kill run is active, the kill button's
' caption is the cancel text, and that caption is what marks the run as active. Clicking the
' button then sets blCancelFlag, which the retry loop checks on each pass; the click is only
' handled because the loop pumps messages with Application.DoEvents.
Imports System.Threading

Public Class Frm990KillProcess_Excel
    ''' <summary>
    ''' Set only by a confirmed cancel click during a run, and cleared at the start of each run.
    ''' </summary>
    Private blCancelFlag As Boolean
    Private strCaption_Start_ExcelKill As String = "エクセル強制開放(&K)"
    Private strCaption_Cancel As String = "キャンセル"
    Private Const strExcelProcessName As String = "EXCEL"

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Private Sub Frm990KillProcess_Excel_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub Frm990KillProcess_Excel_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

    End Sub

    Private Sub Frm990KillProcess_Excel_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress

    End Sub

    Private Sub Frm990KillProcess_Excel_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            '初期設定

            '画面の事前設定（未作成）
            Me.Text = "990.エクセル開放処理"
            Me.KeyPreview = False
            Me.Icon = FrmMain.Icon

            ' Fills the count and sets the kill button state when the form opens. Called directly:
            ' PerformClick does nothing while the form is not yet shown.
            btnGetProcessCount_Click(btnGetProcessCount, EventArgs.Empty)
            Exit Sub

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
        Exit Sub
    End Sub

    Private Sub btnGetProcessCount_Click(sender As Object, e As EventArgs) Handles btnGetProcessCount.Click
        Try
            Dim processCount As Integer = GetProcessRunedNow(strExcelProcessName)
            '起動数
            With Me.txtProcessCount
                ' The count is shown with thousands separators, so 1234 is displayed as "1,234".
                .Text = processCount.ToString("#,##0")
                If processCount > 0 Then
                    .ForeColor = Color.DarkBlue
                    Me.btnExcelKill.Enabled = True
                Else
                    .ForeColor = Color.LightGray
                    Me.btnExcelKill.Enabled = False
                End If
            End With
            Exit Sub

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub btnExcelKill_Click(sender As Object, e As EventArgs) Handles btnExcelKill.Click
        Try
            ' The caption tells the two modes apart. This click comes in through DoEvents while
            ' the earlier click's loop is still on the stack, so it only sets the flag and
            ' returns, and that loop stops at its next check.
            If Me.btnExcelKill.Text = Me.strCaption_Cancel Then
                If MessageBox.Show("処理を中止しますか？", "中止の確認",
                               MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.OK Then
                    Me.blCancelFlag = True
                End If
                Exit Sub
            End If

            If MessageBox.Show("起動中のエクセルを強制解放しますか？", "確認",
                               MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.OK Then
                Exit Sub
            End If

            Try
                '砂時計
                Me.Cursor = Cursors.WaitCursor

                'Ｆｌａｇ
                Me.blCancelFlag = False

                'キャプション変更
                Me.btnExcelKill.Text = Me.strCaption_Cancel
                ' Lets the new caption paint before the loop starts.
                Application.DoEvents()

                Dim intTickCount As Integer

                intTickCount = Environment.TickCount
                ' Retries for at most about 5000 ms. With the 500 ms pause that is roughly ten
                ' passes, and it ends early once a pass finds no match or a cancel is confirmed.
                While Environment.TickCount - intTickCount < 5000 AndAlso Me.blCancelFlag = False
                    Dim blLoopFlag As Boolean = False

                    For Each p As Process In Process.GetProcesses
                        ' One that has already ended, or may not be ended, is passed over so the
                        ' others are still ended.
                        Try
                            ' The comparison ignores case, so a process reported as "excel" or
                            ' "Excel" also matches.
                            If String.Compare(p.ProcessName, strExcelProcessName, True) = 0 Then
                                ' The flag is set before Kill, so a pass whose kills all throw
                                ' still counts as a match, and the loop keeps retrying until time
                                ' runs out.
                                blLoopFlag = True
                                p.Kill()
                            End If
                        Catch ex As InvalidOperationException
                        Catch ex As System.ComponentModel.Win32Exception
                        End Try
                    Next
                    ' For example, if the second pass finds no EXCEL process, the loop ends after
                    ' about 500 ms instead of 5000 ms.
                    If blLoopFlag = False Then
                        Exit While
                    End If
                    Application.DoEvents()
                    ' The UI is frozen during the pause, so a cancel click is only handled at the
                    ' next DoEvents.
                    System.Threading.Thread.Sleep(500)
                End While

            Finally
                ' This runs even when the loop throws, so the button never stays in cancel mode.
                Me.Cursor = Cursors.Default

                'キャプション変更
                Me.btnExcelKill.Text = Me.strCaption_Start_ExcelKill

                ' Unlike in Load, PerformClick works here because the form is already shown, and
                ' it refreshes the count and the button state.
                btnGetProcessCount.PerformClick()

                MessageBox.Show("処理が終了しました。")

            End Try
            Exit Sub

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

End Class
