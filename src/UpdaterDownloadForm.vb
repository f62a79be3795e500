Imports System.ComponentModel
Imports System.Net

''' <summary>
''' Downloads the updater of the given version from the maker's site to MainForm.updaterPath,
''' showing its progress. On success MainForm.updateAfterClose is set, so the updater runs once
''' the program closes.
''' </summary>
Public Class UpdaterDownloadForm
    Inherits System.Windows.Forms.Form

    Private lblText As New Label()
    Private prgsBar As New ProgressBar()
    Private WithEvents btnCancel As New Button()
    Private WithEvents wc As New WebClient()
    Private newVersion As String

    Public Sub New(version As String)
        newVersion = version
        Me.Text = "下载更新 " & version
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(360, 105)
        Me.Icon = My.Resources.AppIcon
        lblText.Text = "正在下载新版本 " & version & " 的更新程序..."
        lblText.SetBounds(12, 12, 336, 20)
        prgsBar.SetBounds(12, 38, 336, 23)
        btnCancel.Text = "取消"
        btnCancel.SetBounds(273, 70, 75, 25)
        Me.CancelButton = btnCancel
        Me.Controls.AddRange(New Control() {lblText, prgsBar, btnCancel})
    End Sub

    Private Sub UpdaterDownloadForm_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Named like the release notes of the same version.
        Dim updaterUrl As String
        If MainForm.enVersion Then
            updaterUrl = MainForm.urlHome & "/prod_tad/en/updater/updater_" & newVersion & ".exe"
        Else
            updaterUrl = MainForm.urlHome & "/prod_tad/ch/updater/updater_" & newVersion & "-word.exe"
        End If
        wc.DownloadFileAsync(New Uri(updaterUrl), MainForm.updaterPath)
    End Sub

    Private Sub wc_DownloadProgressChanged(sender As Object, e As DownloadProgressChangedEventArgs) Handles wc.DownloadProgressChanged
        ' WebClient raises its events on a pool thread when the thread that started it has no
        ' Windows Forms context at that moment; the form is then updated on its own thread.
        If InvokeRequired Then BeginInvoke(New DownloadProgressChangedEventHandler(AddressOf wc_DownloadProgressChanged), sender, e) : Return
        prgsBar.Value = e.ProgressPercentage
    End Sub

    Private Sub wc_DownloadFileCompleted(sender As Object, e As AsyncCompletedEventArgs) Handles wc.DownloadFileCompleted
        If InvokeRequired Then BeginInvoke(New AsyncCompletedEventHandler(AddressOf wc_DownloadFileCompleted), sender, e) : Return
        If e.Cancelled Then Return
        If e.Error IsNot Nothing Then
            MessageBox.Show("更新程序下载失败：" & vbCrLf & e.Error.Message, My.Resources.TadStrings.msgException, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Else
            MainForm.updateAfterClose = True
            MessageBox.Show("更新程序已下载，关闭本程序后将自动安装新版本。", My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub UpdaterDownloadForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If wc.IsBusy Then wc.CancelAsync()
    End Sub
End Class
