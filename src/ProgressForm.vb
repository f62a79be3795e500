''' <summary>
''' Small progress dialog shown, TopMost and modeless, while a long Word job runs. A job that
''' counts its steps (marquee = False) moves the bar one step per IncrePrgs; a job with a fixed
''' nominal maximum that does not count (marquee = True) gets a running marquee bar.
''' </summary>
Public Class ProgressForm
    Inherits System.Windows.Forms.Form

    Private lblText As New Label()
    Private prgsBar As New ProgressBar()

    Public Sub New(title As String, text As String, max As Integer, marquee As Boolean)
        Me.Text = title
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        ' No close box: the job closes it; a right click minimises it (MainForm.MinimizePrgsForm).
        Me.ControlBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(360, 80)
        Me.Icon = My.Resources.AppIcon

        lblText.Text = text
        lblText.SetBounds(12, 12, 336, 20)
        prgsBar.SetBounds(12, 40, 336, 23)
        prgsBar.Minimum = 0
        prgsBar.Maximum = max
        prgsBar.Step = 1
        If marquee Then prgsBar.Style = ProgressBarStyle.Marquee
        Me.Controls.Add(lblText)
        Me.Controls.Add(prgsBar)
    End Sub

    ''' <summary>
    ''' One step done. The job runs on the UI thread, so the form repaints itself here.
    ''' </summary>
    Public Sub IncrePrgs()
        prgsBar.PerformStep()
        Me.Refresh()
    End Sub
End Class
