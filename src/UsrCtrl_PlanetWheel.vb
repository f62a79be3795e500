''' <summary>
''' A wheel of two to six planets (UsrCtrl_Planet) on an orbit around the control's centre. Planet
''' i sits at the angle PlanetOrient degrees + i * 360 / n, measured the way MainForm's
''' GetCursorOrientAngle measures the cursor: 0 to the left of the centre, 90 above it. A planet
''' is picked in the ring between InnerR and OuterR, within HalfFanAngle of its direction; the
''' highlighted planet is filled and its sector shaded.
''' Clicking a highlighted planet (MainForm.TadShowTlpSCkeys) shows tlpSCkeys, where its name, keys
''' and repeat count are edited; Enter sends its keys to the window that was in front before the
''' click, Esc closes the table. While the keys repeat, lblSCrepeat counts down and the wheel turns;
''' a click on the wheel interrupts the repeating.
''' </summary>
Public Class UsrCtrl_PlanetWheel
    Inherits UserControl

    Public Enum PlanetWheelType
        TwoPlanetsWheel = 0
        ThreePlanetsWheel = 1
        FourPlanetsWheel = 2
        FivePlanetsWheel = 3
        SixPlanetsWheel = 4
    End Enum

    Public UCplanets As New List(Of UsrCtrl_Planet)
    Public lblSCrepeat As New Label With {.AutoSize = True, .Visible = False}
    Public tlpSCkeys As New TableLayoutPanel With {.ColumnCount = 2, .RowCount = 3, .AutoSize = True, .Visible = False,
                                                   .BackColor = SystemColors.Info, .CellBorderStyle = TableLayoutPanelCellBorderStyle.Single}
    Public WithEvents txtSCname As New TextBox With {.Width = 120}
    Public WithEvents txtSCkeys As New TextBox With {.Width = 120}
    Public WithEvents txtSCrepeat As New TextBox With {.Width = 120}
    Public manualActivated As Boolean
    Public manualActivated_ID As Integer
    Public oriPlanetOrient As Integer
    Public prevFGhwnd As IntPtr
    ''' <summary>0 repeats until interrupted, n sends the keys n times.</summary>
    Public scRepeat As Integer
    Public scRepeatInterrupted As Boolean

    Private _wheelType As PlanetWheelType
    Private _planetSize As Integer = 23
    Private _orbitSize As Integer = 95
    Private _planetOrient As Integer
    Private _planetColor As Color = Color.Black
    Private _orbitColor As Color = Color.Black
    Private _planetShowLetter, _showOrbit, _highlightPlanet As Boolean
    Private _highlightPlanetID As Integer

    Public Sub New()
        Me.DoubleBuffered = True
        Dim captions As String() = {"名称", "快捷键", "重复次数"}
        Dim boxes As TextBox() = {txtSCname, txtSCkeys, txtSCrepeat}
        For i As Integer = 0 To 2
            tlpSCkeys.Controls.Add(New Label With {.Text = captions(i), .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, i)
            tlpSCkeys.Controls.Add(boxes(i), 1, i)
        Next
        Controls.Add(tlpSCkeys)
        Controls.Add(lblSCrepeat)
        WheelType = PlanetWheelType.TwoPlanetsWheel
    End Sub

#Region "Properties"
    ''' <summary>Half the angle of a planet's sector, in radians; set with PlanetSize and OrbitSize.</summary>
    Public Property HalfFanAngle As Single
    Public Property InnerR As Single
    Public Property OuterR As Single
    Public Property UsedInSetupFormPreview As Boolean

    ''' <summary>Replaces the planets by WheelType + 2 new ones.</summary>
    Public Property WheelType As PlanetWheelType
        Get
            Return _wheelType
        End Get
        Set(ByVal value As PlanetWheelType)
            _wheelType = value
            For Each planet As UsrCtrl_Planet In UCplanets
                planet.Dispose()
            Next
            UCplanets.Clear()
            For i As Integer = 0 To value + 1
                UCplanets.Add(New UsrCtrl_Planet(i))
            Next
            Controls.AddRange(UCplanets.ToArray())
            Relayout()
        End Set
    End Property

    ''' <summary>The diameter of a planet in pixels.</summary>
    Public Property PlanetSize As Integer
        Get
            Return _planetSize
        End Get
        Set(ByVal value As Integer)
            _planetSize = value
            Relayout()
        End Set
    End Property

    ''' <summary>The diameter of the orbit the planets' centres sit on.</summary>
    Public Property OrbitSize As Integer
        Get
            Return _orbitSize
        End Get
        Set(ByVal value As Integer)
            _orbitSize = value
            Relayout()
        End Set
    End Property

    ''' <summary>The direction of the first planet in degrees.</summary>
    Public Property PlanetOrient As Integer
        Get
            Return _planetOrient
        End Get
        Set(ByVal value As Integer)
            _planetOrient = value
            Relayout()
        End Set
    End Property

    Public Property PlanetColor As Color
        Get
            Return _planetColor
        End Get
        Set(ByVal value As Color)
            _planetColor = value
            Invalidate(True)
        End Set
    End Property

    Public Property OrbitColor As Color
        Get
            Return _orbitColor
        End Get
        Set(ByVal value As Color)
            _orbitColor = value
            Invalidate(True)
        End Set
    End Property

    Public Property PlanetShowLetter As Boolean
        Get
            Return _planetShowLetter
        End Get
        Set(ByVal value As Boolean)
            _planetShowLetter = value
            Invalidate(True)
        End Set
    End Property

    Public Property ShowOrbit As Boolean
        Get
            Return _showOrbit
        End Get
        Set(ByVal value As Boolean)
            _showOrbit = value
            Invalidate(True)
        End Set
    End Property

    Public Property HighlightPlanet As Boolean
        Get
            Return _highlightPlanet
        End Get
        Set(ByVal value As Boolean)
            _highlightPlanet = value
            Invalidate(True)
        End Set
    End Property

    Public Property HighlightPlanetID As Integer
        Get
            Return _highlightPlanetID
        End Get
        Set(ByVal value As Integer)
            _highlightPlanetID = value
            Invalidate(True)
        End Set
    End Property
#End Region

#Region "Layout and drawing"
    ''' <summary>
    ''' The pick ring reaches a planet size beyond the orbit on both sides, and the sector half a
    ''' planet size plus half a pixel, seen from the centre, on both sides of the planet.
    ''' </summary>
    Private Sub Relayout()
        Dim r As Single = _orbitSize / 2.0F
        Dim s As Single = _planetSize + 0.5F
        InnerR = r - s
        OuterR = r + s
        HalfFanAngle = s / r
        For Each planet As UsrCtrl_Planet In UCplanets
            Dim a As Double = PlanetAngle(planet.ID)
            planet.Size = New Size(_planetSize, _planetSize)
            planet.Location = New Point(CInt(Width / 2.0 - Math.Cos(a) * r - _planetSize / 2.0), CInt(Height / 2.0 - Math.Sin(a) * r - _planetSize / 2.0))
        Next
        Invalidate(True)
    End Sub

    Private Function PlanetAngle(ByVal i As Integer) As Double
        Return _planetOrient * Math.PI / 180.0 + i * 2.0 * Math.PI / UCplanets.Count
    End Function

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        Relayout()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim cx As Single = Width / 2.0F
        Dim cy As Single = Height / 2.0F
        If _highlightPlanet Then
            ' A point at angle a lies at (-cos a, -sin a) from the centre, which GDI+ measures as
            ' a + 180 degrees clockwise from the x axis.
            Dim half As Double = Math.Min(HalfFanAngle, Math.PI / UCplanets.Count) * 180.0 / Math.PI
            Dim start As Single = CSng(PlanetAngle(_highlightPlanetID) * 180.0 / Math.PI + 180.0 - half)
            Dim rIn As Single = Math.Max(InnerR, 1.0F)
            Using path As New Drawing2D.GraphicsPath(), br As New SolidBrush(Color.FromArgb(60, _planetColor))
                path.AddArc(cx - OuterR, cy - OuterR, 2 * OuterR, 2 * OuterR, start, CSng(2 * half))
                path.AddArc(cx - rIn, cy - rIn, 2 * rIn, 2 * rIn, CSng(start + 2 * half), CSng(-2 * half))
                path.CloseFigure()
                g.FillPath(br, path)
            End Using
        End If
        If _showOrbit Then
            Dim r As Single = _orbitSize / 2.0F
            Using pen As New Pen(_orbitColor, 2)
                g.DrawEllipse(pen, cx - r, cy - r, 2 * r, 2 * r)
            End Using
        End If
    End Sub
#End Region

#Region "Highlighting and turning"
    Public Sub HighlightTheIthPlanet(ByVal i As Integer)
        If _highlightPlanet AndAlso _highlightPlanetID = i Then Return
        _highlightPlanetID = i
        HighlightPlanet = True
    End Sub

    Public Sub UnhighlightThePlanet()
        If _highlightPlanet Then HighlightPlanet = False
    End Sub

    ''' <summary>MainForm.SendSCkeys calls the four methods below from the thread sending the keys.</summary>
    Private Sub OnUiThread(ByVal action As Action)
        If InvokeRequired Then Invoke(action) Else action()
    End Sub

    ''' <summary>Turns the wheel by a sixth of the angle between two planets.</summary>
    Public Sub IncrPWorient()
        OnUiThread(Sub() PlanetOrient = (PlanetOrient + 60 \ UCplanets.Count) Mod 360)
    End Sub

    Public Sub RestorePWorient()
        OnUiThread(Sub() PlanetOrient = oriPlanetOrient)
    End Sub

    Public Sub ShowLblSCrepeat(ByVal text As String)
        OnUiThread(Sub()
                       lblSCrepeat.Text = text
                       lblSCrepeat.Left = (Width - lblSCrepeat.Width) \ 2
                       lblSCrepeat.Visible = True
                   End Sub)
    End Sub

    Public Sub HideLblSCrepeat()
        OnUiThread(Sub() lblSCrepeat.Visible = False)
    End Sub
#End Region

#Region "Shortcut keys"
    ''' <summary>Gives every planet the name, keys and repeat of the current wheel setup.</summary>
    Public Sub UpdateSCkeysPlanets()
        Dim listSCkeys As List(Of String()) = MainForm.PlanetWheelSetups(MainForm.CurWheelSetupID).listSCkeys
        For Each planet As UsrCtrl_Planet In UCplanets
            planet.UpdateMyUnparsedSCname(listSCkeys(planet.ID)(0))
            planet.UpdateMyUnparsedAndParsedSCkeys(listSCkeys(planet.ID)(1))
            planet.UpdateMyUnparsedSCrepeat(listSCkeys(planet.ID)(2))
        Next
    End Sub

    ''' <summary>Shows the highlighted planet's shortcut in the middle of the wheel for editing.</summary>
    Public Sub ShowTlpSCkeys()
        If Not _highlightPlanet Then Return
        With UCplanets(_highlightPlanetID)
            txtSCname.Text = .myUnparsedSCname
            txtSCkeys.Text = .myUnparsedSCkeys
            txtSCrepeat.Text = .myUnparsedSCrepeat
        End With
        MainForm.isEditingSCkeys = True
        tlpSCkeys.Visible = True
        tlpSCkeys.Location = New Point((Width - tlpSCkeys.Width) \ 2, (Height - tlpSCkeys.Height) \ 2)
        tlpSCkeys.BringToFront()
        txtSCname.Focus()
    End Sub

    Private Sub HideTlpSCkeys()
        tlpSCkeys.Visible = False
        MainForm.isEditingSCkeys = False
    End Sub

    Private Sub txtSCname_TextChanged(sender As Object, e As EventArgs) Handles txtSCname.TextChanged
        If tlpSCkeys.Visible Then MainForm.UpdateInfoSCname(txtSCname.Text)
    End Sub

    Private Sub txtSCkeys_TextChanged(sender As Object, e As EventArgs) Handles txtSCkeys.TextChanged
        If tlpSCkeys.Visible Then MainForm.UpdateInfoSCkeys(txtSCkeys.Text)
    End Sub

    Private Sub txtSCrepeat_TextChanged(sender As Object, e As EventArgs) Handles txtSCrepeat.TextChanged
        If tlpSCkeys.Visible Then MainForm.UpdateInfoSCrepeat(txtSCrepeat.Text)
    End Sub

    ''' <summary>
    ''' Enter closes the table and sends the planet's keys, on their own thread, to the window that
    ''' was in front before the click; Esc only closes the table.
    ''' </summary>
    Private Sub txtSC_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSCname.KeyDown, txtSCkeys.KeyDown, txtSCrepeat.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.SuppressKeyPress = True
            HideTlpSCkeys()
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            HideTlpSCkeys()
            manualActivated = True
            manualActivated_ID = _highlightPlanetID
            scRepeat = CInt(Val(UCplanets(_highlightPlanetID).myUnparsedSCrepeat))
            scRepeatInterrupted = False
            MainForm.isSCcommandRepeating = True
            MainForm.SetForegroundWindowInternal(prevFGhwnd)
            Dim sender4SCkeys As New Threading.Thread(AddressOf MainForm.SendSCkeys) With {.IsBackground = True}
            sender4SCkeys.Start()
        End If
    End Sub

    ''' <summary>A click on the wheel or a planet stops the repeating keys.</summary>
    Private Sub InterruptSCrepeat(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If MainForm.isSCcommandRepeating Then scRepeatInterrupted = True
    End Sub

    Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
        MyBase.OnControlAdded(e)
        If TypeOf e.Control Is UsrCtrl_Planet Then AddHandler e.Control.MouseDown, AddressOf InterruptSCrepeat
    End Sub
#End Region

End Class
