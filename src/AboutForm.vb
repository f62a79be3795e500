''' <summary>
''' Product name, version and copyright, all taken from the program's assembly.
''' </summary>
Public Class AboutForm
    Inherits System.Windows.Forms.Form

    Private lblProduct As New Label()
    Private lblVersion As New Label()
    Private lblCopyright As New Label()
    Private WithEvents btnOK As New Button()

    Public Sub New()
        Dim info As New ApplicationServices.AssemblyInfo(GetType(AboutForm).Assembly)
        Me.Text = "关于 " & info.ProductName
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(320, 130)
        Me.Icon = My.Resources.AppIcon

        lblProduct.Text = info.ProductName
        lblProduct.Font = New Font(Me.Font, FontStyle.Bold)
        lblProduct.SetBounds(12, 12, 296, 20)
        lblVersion.Text = "版本 " & info.Version.ToString(3)
        lblVersion.SetBounds(12, 38, 296, 20)
        lblCopyright.Text = info.Copyright
        lblCopyright.SetBounds(12, 64, 296, 20)
        btnOK.Text = "确定"
        ' 233 + 75 = 308 puts the button's right edge level with the labels (12 + 296), leaving a
        ' 12-pixel margin in the 320-wide client area.
        btnOK.SetBounds(233, 95, 75, 25)
        ' Enter presses btnOK, whose Click handler closes the dialog.
        Me.AcceptButton = btnOK
        Me.Controls.AddRange(New Control() {lblProduct, lblVersion, lblCopyright, btnOK})
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
