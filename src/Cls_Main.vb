Imports System.Windows.Forms
Public Class Cls_Main
    <STAThread>
    Public Shared Sub Main()
        Dim myProcessName As String = My.Application.Info.AssemblyName
        ' Created without ownership; ownership is tried just below.
        Dim mutex As New System.Threading.Mutex(False, myProcessName)
        Dim blMutexOwnedFlag As Boolean = False
        Try
            Try
                ' A timeout of 0 tests without waiting, so a second start is turned away at once.
                blMutexOwnedFlag = mutex.WaitOne(0, False)
            Catch ex As System.Threading.AbandonedMutexException
                ' An abandoned mutex means an earlier instance ended without releasing it; the
                ' wait still grants ownership to this one.
                blMutexOwnedFlag = True
            End Try
            If Not blMutexOwnedFlag Then
                MessageBox.Show("多重起動はできません。")
                Return
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Startupエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            Try
                Cursor.Current = Cursors.WaitCursor

                Windows.Forms.Application.EnableVisualStyles()
                Windows.Forms.Application.SetCompatibleTextRenderingDefault(False)

                strSpecialFolder_MyDocuments = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
                strSpecialFolder_PublicDocuments = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonDocuments)

                strMyCurrentFolder = My.Application.Info.DirectoryPath
                strMyHostName = System.Net.Dns.GetHostName 'ホスト名 
                ' The trailing backslash lets paths be built by plain concatenation, as
                ' GetSetteiInfoFileName does.
                If strSpecialFolder_MyDocuments.EndsWith("\") = False Then strSpecialFolder_MyDocuments = strSpecialFolder_MyDocuments & "\"
                If strSpecialFolder_PublicDocuments.EndsWith("\") = False Then strSpecialFolder_PublicDocuments = strSpecialFolder_PublicDocuments & "\"
                If strMyCurrentFolder.EndsWith("\") = False Then strMyCurrentFolder = strMyCurrentFolder & "\"

                ' The run counts as development when it starts from a bin\Debug or bin\Release
                ' folder, or on one of the listed hosts, compared ignoring case.
                If strMyCurrentFolder.EndsWith("\bin\Debug\") OrElse
                   strMyCurrentFolder.EndsWith("\bin\Release\") OrElse
                   System.String.Compare(strMyHostName, "devhost1.example", True) = 0 OrElse
                   System.String.Compare(strMyHostName, "devhost2.example", True) = 0 OrElse
                   System.String.Compare(strMyHostName, "devhost3.example", True) = 0 Then
                    '開発環境ならば
                    blDevelopmentEnvironmentFlag = True
                Else
                    '本番環境ならば
                    blDevelopmentEnvironmentFlag = False
                End If

                ' Must come after the folder setup, because the constructor reads the settings
                ' file from the public documents path.
                SetteiInfo = New Check_InvoiceNo_XML.ClsSetteiInfo
            Finally
                Cursor.Current = Cursors.Default
            End Try

            ' Run blocks here until the main form closes.
            Application.Run(New Check_InvoiceNo_XML.FrmMain())
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Startupエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Held until the window closes, so a second start meets it.
            If blMutexOwnedFlag Then
                ' ReleaseMutex is called only when ownership was gained, because releasing a mutex
                ' the thread doesn't own throws.
                mutex.ReleaseMutex()
            End If
            mutex.Close()
        End Try
    End Sub
End Class
