''' <summary>
''' Registration / trial dialog shown at start-up while the copy is not registered. A serial of
''' the purchase pattern is checked online as a purchase, one of the trial pattern as a trial;
''' only the server's acceptance registers the copy or starts the trial. Closing the dialog in
''' any other way leaves the copy unregistered and start-up goes on.
''' </summary>
Public Class RegistrationTrialForm
    Inherits System.Windows.Forms.Form

    Private lblInfo As New Label()
    Private lblSN As New Label()
    Private txtSN As New TextBox()
    Private lblEmail As New Label()
    Private txtEmail As New TextBox()
    Private WithEvents btnOK As New Button()
    Private WithEvents btnCancel As New Button()

    ''' <param name="emailTC">e-mail the trial code was sent to</param>
    ''' <param name="emailRC">e-mail the registration code was sent to</param>
    ''' <param name="rc">the stored trial serial, or "" to start empty</param>
    Public Sub New(emailTC As String, emailRC As String, rc As String)
        Me.Text = "注册 / 试用"
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(420, 150)
        Me.Icon = My.Resources.AppIcon

        lblInfo.Text = "本软件尚未注册。请输入注册码（5组6位）或试用码（5组5位），以 - 分隔。"
        lblInfo.SetBounds(12, 10, 396, 32)
        lblSN.Text = "序列号："
        lblSN.SetBounds(12, 51, 70, 20)
        txtSN.SetBounds(85, 48, 323, 21)
        txtSN.Text = rc
        lblEmail.Text = "电子邮箱："
        lblEmail.SetBounds(12, 81, 70, 20)
        txtEmail.SetBounds(85, 78, 323, 21)
        txtEmail.ReadOnly = True
        txtEmail.Text = If(rc <> "", emailTC, emailRC)
        btnOK.Text = "注册/试用"
        btnOK.SetBounds(252, 115, 75, 25)
        btnCancel.Text = "关闭"
        btnCancel.SetBounds(333, 115, 75, 25)
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
        Me.Controls.AddRange(New Control() {lblInfo, lblSN, txtSN, lblEmail, txtEmail, btnOK, btnCancel})
    End Sub

    Private Sub RegistrationTrialForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Start-up reads SetupFormColor only for this dialog; it is still 0 when a registered copy
        ' gets here through the FnSBW check, and a transparent colour is no form colour.
        If MainForm.SetupFormColor <> 0 Then Me.BackColor = Color.FromArgb(MainForm.SetupFormColor)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim sn As String = txtSN.Text.Trim()
        With MainForm
            Dim misc As String = .mruObj.mruXElem.Element("Miscellaneous").Value
            If .ChkPattern4PurchSN(sn) Then
                ' CheckData4Purch tells the user why on refusal or when the server can't be reached.
                If .CheckData4Purch(sn, IIf(.enVersion, "E", "S"), "T", misc, .xmlCt) Then
                    .Registered = True
                    .UpdateMruXmlFileSerialNum(sn)
                    .UpdateMruXmlFileRegTime(Date.Now.ToString())
                    .UpdateMruXmlFileTadId(.CalcTadId4mRc(sn))
                    .UpdateMruXmlFileMisc("l")
                    .UpdateMruXmlFileFnsb("1")
                    .StartLicenceChecks()
                    Me.Close()
                End If
            ElseIf .ChkPattern4TrialSN(sn) Then
                If Not .CheckTrialPeriodExpired() AndAlso .CheckData4Trial(sn, "T", misc) Then
                    .TryIt = True
                    .RegWhileTryIt = True
                    .UpdateMruXmlFileSerialNum(sn)
                    .UpdateMruXmlFileMisc("l")
                    .UpdateMruXmlFileFnsb("1")
                    .StartLicenceChecks()
                    Me.Close()
                End If
            Else
                MessageBox.Show("序列号格式不正确：注册码为5组6位、试用码为5组5位的数字或大写字母，以 - 分隔。",
                                My.Resources.TadStrings.msgInfo, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End With
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
