''' <summary>
''' Notice shown to a trial copy: when the trial ends and how many hours of use remain
''' (MainForm's trialExpireDate and trialHoursRemain, as the server reports them).
''' </summary>
Public Class TrialNotifyForm
    Inherits System.Windows.Forms.Form

    Private lblNotice As New Label()
    Private WithEvents btnOK As New Button()

    Public Sub New(trialExpireDate As String, trialHoursRemain As String)
        Me.Text = "试用提示"
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(340, 100)
        Me.Icon = My.Resources.AppIcon
        lblNotice.Text = "您正在使用试用版。" & vbCrLf & "试用截止日期：" & trialExpireDate & vbCrLf & "剩余试用时间：" & trialHoursRemain & " 小时"
        lblNotice.SetBounds(12, 10, 316, 50)
        btnOK.Text = "确定"
        btnOK.SetBounds(253, 66, 75, 25)
        Me.AcceptButton = btnOK
        Me.Controls.AddRange(New Control() {lblNotice, btnOK})
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
