''' <summary>
''' Shown when the trial has ended (MainForm's trialExpireDate): the trial functions stop and
''' the user is told to register with a purchased serial.
''' </summary>
Public Class TrialExpireFormNew
    Inherits System.Windows.Forms.Form

    Private lblExpire As New Label()
    Private WithEvents btnOK As New Button()

    Public Sub New(trialExpireDate As String)
        Me.Text = "试用期已结束"
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(340, 100)
        Me.Icon = My.Resources.AppIcon
        lblExpire.Text = "试用期已于 " & trialExpireDate & " 结束。" & vbCrLf & "请购买注册码，注册后继续使用全部功能。"
        lblExpire.SetBounds(12, 10, 316, 50)
        btnOK.Text = "确定"
        btnOK.SetBounds(253, 66, 75, 25)
        Me.AcceptButton = btnOK
        Me.Controls.AddRange(New Control() {lblExpire, btnOK})
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
