''' <summary>
''' A TextBox that shows its Prompt greyed while it holds no text and has no focus. Value is the
''' text the user typed; it is empty while the prompt shows.
''' </summary>
Public Class TextBoxPrompt
    Inherits System.Windows.Forms.TextBox

    Private _prompt As String = ""
    Private promptShown As Boolean
    Private textColor As Color

    Public Property Prompt As String
        Get
            Return _prompt
        End Get
        Set(ByVal value As String)
            _prompt = value
            If promptShown OrElse Text = "" Then ShowPrompt()
        End Set
    End Property

    Public Property Value As String
        Get
            If promptShown Then Return ""
            Return Text
        End Get
        Set(ByVal value As String)
            If value = "" AndAlso Not Focused Then
                ShowPrompt()
            Else
                HidePrompt()
                Text = value
            End If
        End Set
    End Property

    Private Sub ShowPrompt()
        If Not promptShown Then textColor = ForeColor
        promptShown = True
        ForeColor = SystemColors.GrayText
        Text = _prompt
    End Sub

    Private Sub HidePrompt()
        If Not promptShown Then Return
        promptShown = False
        ForeColor = textColor
        Text = ""
    End Sub

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        HidePrompt()
        MyBase.OnEnter(e)
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        If Text = "" Then ShowPrompt()
        MyBase.OnLeave(e)
    End Sub

End Class
