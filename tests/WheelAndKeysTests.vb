Imports System.Drawing
Imports System.Reflection

''' <summary>
''' The key and mouse rules behind the global hooks: which keys pop up the drawer, the
''' planet wheel opened at the cursor and the planet picked under it, and how the wheel draws. The
''' hooks themselves need Windows; these are the parts they call.
''' </summary>
Public Class WheelAndKeysTests
    Private Const Inst As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Private Shared Function CallF(f As Object, name As String, ParamArray args() As Object) As Object
        Dim types As Type() = args.Select(Function(a) a.GetType()).ToArray()
        Return f.GetType().GetMethod(name, Inst, Nothing, types, Nothing).Invoke(f, args)
    End Function

    ''' <summary>A WithEvents field is read through its property.</summary>
    Private Shared Function GetP(f As Object, name As String) As Object
        Return f.GetType().GetProperty(name, Inst).GetValue(f)
    End Function

    Private Shared Sub SetF(f As Object, name As String, value As Object)
        f.GetType().GetField(name, Inst).SetValue(f, value)
    End Sub

    ''' <summary>
    ''' Left, right and generic codes of Ctrl, Shift and Alt count as the pop-up key chosen in the
    ''' settings, any other key does not; the last key alone is not enough while no modifier is held.
    ''' </summary>
    <Fact>
    Public Sub PopUpKeyFoldsLeftRightAndGenericCodes()
        Dim f = Ui.Main
        Ui.Run(Sub()
                   Dim saved As Integer = f.PopUpDrawerSCKeys
                   Dim groups As UInteger()() = {New UInteger() {17, 162, 163}, New UInteger() {16, 160, 161}, New UInteger() {18, 164, 165}, New UInteger() {65, 91}}
                   For setting As Integer = 0 To 2
                       f.PopUpDrawerSCKeys = setting
                       For g As Integer = 0 To 3
                           For Each code As UInteger In groups(g)
                               SetF(f, "prevKeyCode", code)
                               Assert.Equal(g = setting, CallF(f, "IsKeyPressed4PopUpDrawer"))
                               Assert.Equal(g = setting, CallF(f, "IsModiKeyDown4PopUpDrawer", CType(code, Keys)))
                               Assert.False(CallF(f, "IsModiKeyDown4PopUpDrawer"))
                           Next
                       Next
                   Next
                   f.PopUpDrawerSCKeys = saved
               End Sub)
    End Sub

    ''' <summary>The mouse must get strictly farther than MfFmPopupPixels from where the pop-up key went down.</summary>
    <Fact>
    Public Sub PopUpNeedsMouseMovedBeyondPixels()
        Dim f = Ui.Main
        Ui.Run(Sub()
                   Dim saved As Decimal = f.MfFmPopupPixels
                   f.MfFmPopupPixels = 5
                   SetF(f, "circleCenter", New Point(300, 300))
                   For Each c In {(New Point(303, 304), False), (New Point(297, 296), False), (New Point(303, 305), True), (New Point(306, 300), True)}
                       Cursor.Position = c.Item1
                       Assert.Equal(c.Item2, CallF(f, "IsMouseMoveEnough4PopUpDrawer"))
                   Next
                   f.MfFmPopupPixels = saved
               End Sub)
    End Sub

    ''' <summary>0 to the left of the centre, growing through above (Pi/2), right (Pi) and below (3Pi/2).</summary>
    <Fact>
    Public Sub CursorOrientAngleGoesRoundFromTheLeft()
        Dim f = Ui.Main
        Dim q As Double = Math.PI / 4
        For Each c In {(-10, 0, 0.0), (-5, -5, q), (0, -7, 2 * q), (5, -5, 3 * q), (10, 0, 4 * q), (5, 5, 5 * q), (0, 3, 6 * q), (-5, 5, 7 * q)}
            Assert.Equal(c.Item3, CDbl(CallF(f, "GetCursorOrientAngle", c.Item1, c.Item2)), 4)
        Next
    End Sub

    ''' <summary>
    ''' The wheel key (either Ctrl) opens the four-planet wheel centred at the cursor; the planet
    ''' under the cursor is highlighted, the centre and the outside highlight none; the key again
    ''' hides the wheel.
    ''' </summary>
    <Fact>
    Public Sub WheelOpensAtCursorAndHighlightsPlanetUnderIt()
        Dim f = Ui.Main
        Ui.Run(Sub()
                   f.PlanetWheelOn = True
                   f.ShowWheelKey = 0
                   f.CurWheelSetupID = 2
                   Cursor.Position = New Point(500, 400)
                   CallF(f, "ShowPlanetWheelIfKeyMatch", Keys.A)
                   Assert.Null(GetP(f, "planetWheelForm"))
                   CallF(f, "ShowPlanetWheelIfKeyMatch", Keys.RControlKey)
               End Sub)
        Ui.Pump(200)
        Ui.Run(Sub()
                   Dim wheelForm As Form = GetP(f, "planetWheelForm")
                   Assert.True(wheelForm.Visible)
                   Assert.Equal(New Point(500 - wheelForm.Width \ 2, 400 - wheelForm.Height \ 2), wheelForm.Location)
                   Dim wheel As UsrCtrl_PlanetWheel = f.ucPlanetWheel
                   Assert.Equal(4, wheel.UCplanets.Count)
                   Assert.Equal("Ctrl+V", wheel.UCplanets(1).myUnparsedSCkeys)
                   For Each planet As UsrCtrl_Planet In wheel.UCplanets
                       Cursor.Position = planet.PointToScreen(New Point(planet.Width \ 2, planet.Height \ 2))
                       CallF(f, "TadDetectCursorLocInPlanetWheel")
                       Assert.True(wheel.HighlightPlanet)
                       Assert.Equal(planet.ID, wheel.HighlightPlanetID)
                   Next
                   For Each p In {New Point(500, 400), New Point(500, 400 - wheelForm.Height \ 2 + 2)}
                       Cursor.Position = p
                       CallF(f, "TadDetectCursorLocInPlanetWheel")
                       Assert.False(wheel.HighlightPlanet)
                   Next
                   CallF(f, "ShowPlanetWheelIfKeyMatch", Keys.LControlKey)
                   Assert.False(wheelForm.Visible)
                   f.ClosePlanetWheel()
                   f.PlanetWheelOn = False
                   f.ShowWheelKey = 3
               End Sub)
    End Sub

    ''' <summary>
    ''' The highlighted planet is filled with the planet colour and its sector shaded, the others
    ''' are rings; a planet's keys are parsed into strokes of modifiers and keys.
    ''' </summary>
    <Fact>
    Public Sub WheelDrawsHighlightedPlanetFilledAndParsesItsKeys()
        Dim f = Ui.Main
        Ui.Run(Sub()
                   Using wheel As New UsrCtrl_PlanetWheel With {.Size = New Size(300, 300), .BackColor = Color.White}
                       wheel.WheelType = UsrCtrl_PlanetWheel.PlanetWheelType.FourPlanetsWheel
                       wheel.PlanetSize = 40
                       wheel.OrbitSize = 200
                       wheel.PlanetColor = Color.Blue
                       wheel.ShowOrbit = True
                       wheel.OrbitColor = Color.Lime
                       wheel.HighlightTheIthPlanet(1)
                       ' The planets are child controls, drawn on their own.
                       For Each c In {(1, True), (0, False)}
                           Dim pl As UsrCtrl_Planet = wheel.UCplanets(c.Item1)
                           Using bmp As New Bitmap(pl.Width, pl.Height)
                               pl.DrawToBitmap(bmp, New Rectangle(0, 0, pl.Width, pl.Height))
                               Assert.Equal(c.Item2, bmp.GetPixel(pl.Width \ 2, pl.Height \ 2).ToArgb() = Color.Blue.ToArgb())
                               Dim ring As Color = bmp.GetPixel(1, pl.Height \ 2)
                               Assert.True(ring.B > 200 AndAlso ring.R < 150)
                           End Using
                       Next
                       ' Planet 0 is left of the centre, planet 1 above it: the orbit between them,
                       ' and the shaded sector of planet 1 just inside it.
                       Using bmp As New Bitmap(300, 300)
                           wheel.DrawToBitmap(bmp, New Rectangle(0, 0, 300, 300))
                           Dim orbit As Color = bmp.GetPixel(79, 79)
                           Assert.True(orbit.G > 200 AndAlso orbit.R < 150)
                           Dim shade As Color = bmp.GetPixel(150, 80)
                           Assert.True(shade.B = 255 AndAlso shade.R < 255)
                           Dim plain As Color = bmp.GetPixel(80, 150 - 10)
                           Assert.Equal(Color.White.ToArgb(), plain.ToArgb())
                       End Using
                   End Using

                   Dim planet As New UsrCtrl_Planet(0)
                   planet.UpdateMyUnparsedAndParsedSCkeys("Ctrl+Shift+S, Num +, Alt+F4")
                   Assert.Equal(3, planet.myParsedSCkeys.Count)
                   Assert.Equal({CUShort(Keys.ControlKey), CUShort(Keys.ShiftKey)}, planet.myParsedSCkeys(0).modifiers)
                   Assert.Equal({CUShort(Keys.S)}, planet.myParsedSCkeys(0).keys)
                   Assert.Equal({CUShort(Keys.Add)}, planet.myParsedSCkeys(1).keys)
                   Assert.Equal({CUShort(Keys.Menu)}, planet.myParsedSCkeys(2).modifiers)
                   Assert.Equal({CUShort(Keys.F4)}, planet.myParsedSCkeys(2).keys)
               End Sub)
    End Sub
End Class
