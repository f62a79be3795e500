''' <summary>
''' The heading label of a group in the settings dialog. Clicking an Expandable label shows or
''' hides the other controls of its container (the group) and fits the group, and the containers
''' around it, to what is shown. An ExpandAll label instead sets every LabelExpand inside its
''' container to its own new state, so one click opens or folds all the groups of a section.
''' </summary>
Public Class LabelExpand
    Inherits System.Windows.Forms.Label

    Private Const GapBelow As Integer = 6
    Private _expanded As Boolean = True

    Public Property Expandable As Boolean
    Public Property ExpandAll As Boolean

    Public Property Expanded As Boolean
        Get
            Return _expanded
        End Get
        Set(ByVal value As Boolean)
            _expanded = value
            If Created Then ApplyExpanded()
        End Set
    End Property

    Public Sub New()
        Cursor = Cursors.Hand
    End Sub

    ''' <summary>The state set before the label was shown takes effect once the group exists.</summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ApplyExpanded()
    End Sub

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        MyBase.OnClick(e)
        If Expandable Then Expanded = Not Expanded
    End Sub

    Private Sub ApplyExpanded()
        If Parent Is Nothing Then Return

        If ExpandAll Then
            For Each lbl As LabelExpand In InnerLabels(Parent)
                lbl.Expanded = _expanded
            Next
            Return
        End If

        For Each ctrl As Control In Parent.Controls
            If ctrl IsNot Me Then ctrl.Visible = _expanded
        Next
        ' Groups inside this one were fitted while hidden; fit them again now they show.
        If _expanded Then
            For Each lbl As LabelExpand In InnerLabels(Parent)
                If lbl IsNot Me Then lbl.ApplyExpanded()
            Next
        End If
        FitContainers(Parent)
    End Sub

    Private Shared Function InnerLabels(ByVal container As Control) As List(Of LabelExpand)
        Dim res As New List(Of LabelExpand)
        For Each ctrl As Control In container.Controls
            If TypeOf ctrl Is LabelExpand Then
                If Not DirectCast(ctrl, LabelExpand).ExpandAll Then res.Add(DirectCast(ctrl, LabelExpand))
            Else
                res.AddRange(InnerLabels(ctrl))
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' Whether the control shows once its container does: Visible reads False for every control
    ''' of a hidden container, so there the group's heading label decides.
    ''' </summary>
    Private Shared Function IsShown(ByVal ctrl As Control) As Boolean
        If ctrl.Parent.Visible Then Return ctrl.Visible
        For Each lbl As Control In ctrl.Parent.Controls
            If TypeOf lbl Is LabelExpand AndAlso lbl IsNot ctrl AndAlso Not DirectCast(lbl, LabelExpand).ExpandAll Then
                Return DirectCast(lbl, LabelExpand).Expanded
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Sets the height of the group and of each container above it, up to the tab page's own
    ''' scrolling panel, to the bottom of its lowest shown control.
    ''' </summary>
    Private Shared Sub FitContainers(ByVal container As Control)
        Do While container IsNot Nothing AndAlso Not TypeOf container Is TabPage _
            AndAlso Not (TypeOf container Is Panel AndAlso DirectCast(container, Panel).AutoScroll)
            container.PerformLayout()
            Dim bottom As Integer = 0
            For Each ctrl As Control In container.Controls
                If IsShown(ctrl) Then bottom = Math.Max(bottom, ctrl.Bottom + ctrl.Margin.Bottom)
            Next
            container.Height = bottom + If(TypeOf container Is GroupBox, GapBelow, 0)
            container = container.Parent
        Loop
        If container IsNot Nothing Then container.PerformLayout()
    End Sub

End Class
