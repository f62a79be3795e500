Imports System.Text.RegularExpressions

''' <summary>
''' One planet of UsrCtrl_PlanetWheel: a round button holding a shortcut's name, its keys and how
''' many times they are sent. It paints itself with the wheel's planet colour, filled while it is
''' the highlighted planet, and shows its letter (A for the first planet) when the wheel says so.
''' </summary>
Public Class UsrCtrl_Planet
    Inherits UserControl

    Public ReadOnly ID As Integer
    Public myUnparsedSCname As String = ""
    ''' <summary>Keystrokes like "Ctrl+C, Ctrl+V": strokes split by commas, keys by "+".</summary>
    Public myUnparsedSCkeys As String = ""
    Public myUnparsedSCrepeat As String = ""
    Public myParsedSCkeys As New List(Of ParsedSCkey)

    Public Sub New(ByVal id As Integer)
        Me.ID = id
        Me.DoubleBuffered = True
    End Sub

    Public Sub UpdateMyUnparsedSCname(ByVal scName As String)
        myUnparsedSCname = scName
    End Sub

    Public Sub UpdateMyUnparsedSCrepeat(ByVal scRepeat As String)
        myUnparsedSCrepeat = scRepeat
    End Sub

    ''' <summary>
    ''' Ctrl, Shift and Alt become modifier key codes; every other key name is looked up in
    ''' MainForm.dicKeyCode. A stroke without a known key is left out, so text still being typed
    ''' gives only its complete strokes.
    ''' </summary>
    Public Sub UpdateMyUnparsedAndParsedSCkeys(ByVal scKeys As String)
        myUnparsedSCkeys = scKeys
        myParsedSCkeys = New List(Of ParsedSCkey)
        For Each stroke As String In Regex.Split(scKeys, "\s*(?<!(?<!Num )\+\s*),\s*")
            Dim sc As New ParsedSCkey With {.modifiers = New List(Of UShort), .keys = New List(Of UShort)}
            For Each token As String In Regex.Split(stroke, "(?<!Num )\+").Select(Function(t) t.Trim())
                Select Case token
                    Case "Ctrl" : sc.modifiers.Add(CUShort(Keys.ControlKey))
                    Case "Shift" : sc.modifiers.Add(CUShort(Keys.ShiftKey))
                    Case "Alt" : sc.modifiers.Add(CUShort(Keys.Menu))
                    Case Else
                        Dim code As UShort = MainForm.dicKeyCode.FirstOrDefault(Function(kv) kv.Value = token).Key
                        If code <> 0 Then sc.keys.Add(code)
                End Select
            Next
            If sc.keys.Count > 0 Then myParsedSCkeys.Add(sc)
        Next
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim wheel As UsrCtrl_PlanetWheel = CType(Parent, UsrCtrl_PlanetWheel)
        Dim highlighted As Boolean = wheel.HighlightPlanet AndAlso wheel.HighlightPlanetID = ID
        Dim rect As New Rectangle(1, 1, Width - 3, Height - 3)
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        If highlighted Then
            Using br As New SolidBrush(wheel.PlanetColor)
                e.Graphics.FillEllipse(br, rect)
            End Using
        Else
            Using pen As New Pen(wheel.PlanetColor, 2)
                e.Graphics.DrawEllipse(pen, rect)
            End Using
        End If
        If wheel.PlanetShowLetter Then
            Using letterFont As New Font(Font.FontFamily, Height / 3.0F, FontStyle.Bold, GraphicsUnit.Pixel)
                TextRenderer.DrawText(e.Graphics, Chr(65 + ID), letterFont, rect, If(highlighted, Color.White, wheel.PlanetColor),
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End Using
        End If
    End Sub

End Class
