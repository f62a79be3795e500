Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32

''' <summary>
''' The drawer window, its photo frame and its menus. Mouse and paint events are raised
''' through the form's own On... methods, as Windows Forms raises them.
''' </summary>
Public Class DrawerTests
    ''' <summary>
    ''' Reaches the protected On... raisers and the private MainForm_FormClosed handler by
    ''' reflection; public or Shared members are not found with these flags.
    ''' </summary>
    Private Const Inst As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ''' <summary>
    ''' Finds the overload whose single parameter is exactly the runtime type of args, so a
    ''' MouseEventArgs picks OnMouseDown(MouseEventArgs); if nothing matches, GetMethod returns
    ''' Nothing and the Invoke line throws, and an exception inside the handler arrives wrapped in a
    ''' TargetInvocationException.
    ''' </summary>
    Private Shared Sub Raise(target As Object, onMethod As String, args As EventArgs)
        target.GetType().GetMethod(onMethod, Inst, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    ''' <summary>
    ''' One click with no wheel delta; x and y are client coordinates of the target, so they may be
    ''' negative or lie past its edges.
    ''' </summary>
    Private Shared Function Mouse(button As MouseButtons, x As Integer, y As Integer) As MouseEventArgs
        Return New MouseEventArgs(button, 1, x, y, 0)
    End Function

    ''' <summary>What MainForm.Paint draws (the photo) on an empty bitmap of the drawer's size.</summary>
    Private Shared Function PaintedPhoto(f As MainForm) As Bitmap
        ' A new Bitmap is 32-bit ARGB and fully transparent, so alpha 0 at a pixel means the paint
        ' drew nothing there and 255 means it did; the Graphics is disposed before the bitmap is
        ' returned so the drawing is complete.
        Dim bmp As New Bitmap(f.Width, f.Height)
        Using g As Graphics = Graphics.FromImage(bmp)
            Raise(f, "OnPaint", New PaintEventArgs(g, New Rectangle(0, 0, f.Width, f.Height)))
        End Using
        Return bmp
    End Function

    ''' <summary>
    ''' Each move shifts the form by the pointer's offset from the press point: (60-10, 40-10) =
    ''' (50, 30) moves it right and down, then (-40-10, -20-10) = (-50, -30) brings it back to
    ''' start.
    ''' </summary>
    <Fact>
    Public Sub DrawerDragsAndRightClickOpensMenuOfPart()
        Dim f = Ui.Main
        Ui.Run(Sub()
                   Dim start As Point = f.Location
                   Raise(f, "OnMouseDown", Mouse(MouseButtons.Left, 10, 10))
                   Raise(f, "OnMouseMove", Mouse(MouseButtons.Left, 60, 40))
                   Assert.Equal(New Point(start.X + 50, start.Y + 30), f.Location)
                   Raise(f, "OnMouseMove", Mouse(MouseButtons.Left, -40, -20))
                   Assert.Equal(start, f.Location)

                   ' A right press at the centre must open only the photo menu, and one at (3, 3)
                   ' near the corner the drawer menu; each menu is closed so no open menu is left
                   ' for the next step or test.
                   Raise(f, "OnMouseDown", Mouse(MouseButtons.Right, f.Width \ 2, f.Height \ 2))
                   Assert.True(f.cmsPhoto.Visible)
                   Assert.False(f.cmsDrawer.Visible)
                   f.cmsPhoto.Close()
                   Raise(f, "OnMouseDown", Mouse(MouseButtons.Right, 3, 3))
                   Assert.True(f.cmsDrawer.Visible)
                   f.cmsDrawer.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub DrawerSizeBigMediumSmall()
        Dim f = Ui.Main
        Ui.Run(Sub()
                   ' Read before any click, so this is the caption font at the size the drawer
                   ' starts with, and the scaling below is measured against a 192-pixel side;
                   ' medium is clicked last to leave the drawer at that size.
                   Dim fontMedium As Single = f.btnQuickCaption.Font.Size
                   ' Each tuple holds the size item, the SizeLvl it must set and the side in
                   ' pixels of both the square form and its background image.
                   For Each c In {(f.tsmiDrawerSizeSmall, 0, 128), (f.tsmiDrawerSizeBig, 2, 256), (f.tsmiDrawerSizeMedium, 1, 192)}
                       c.Item1.PerformClick()
                       Assert.Equal(c.Item2, f.SizeLvl)
                       Assert.Equal(New Size(c.Item3, c.Item3), f.Size)
                       Assert.Equal(c.Item3, f.BackgroundImage.Width)
                       ' The caption font scales linearly with the side, e.g. small gives
                       ' fontMedium * 128 / 192, two thirds of the medium size, compared to two
                       ' decimal places.
                       Assert.Equal(fontMedium * c.Item3 / 192, f.btnQuickCaption.Font.Size, 2)
                       Assert.Equal(1, f.tsmiDrawerSize.DropDownItems.OfType(Of ToolStripMenuItem).Count(Function(i) i.Checked))
                       Assert.True(c.Item1.Checked)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub PhotoFrameTurnsAndPhotoChanges()
        Dim f = Ui.Main
        Dim photos As String = Path.Combine(Application.StartupPath, "Photos")
        Dim added As New List(Of String)
        Ui.Run(Sub()
                   f.tsmiFrmTypeLandscape.PerformClick()
                   ' Above a lying window, inside a standing one.
                   Dim probe As New Point(f.Width \ 2, f.Height * 3 \ 16)
                   ' For the medium drawer the probe is (96, 36): transparent while the frame
                   ' lies, painted once it stands.
                   Assert.Equal(0, PaintedPhoto(f).GetPixel(probe.X, probe.Y).A)
                   f.tsmiFrmTypePortrait.PerformClick()
                   Assert.True(f.PhotoFrmPortrait AndAlso Not f.tsmiFrmTypeLandscape.Checked)
                   Assert.Equal(255, PaintedPhoto(f).GetPixel(probe.X, probe.Y).A)
                   Dim pos As Integer = f.PhotoFrmPos
                   f.tsmiFrmRotate.PerformClick()
                   ' PhotoFrmPos steps through 0 to 3 and wraps, so a rotate from 3 gives 0.
                   Assert.Equal((pos + 1) Mod 4, f.PhotoFrmPos)
                   ' If the new position is odd the frame has turned onto its side and the probe
                   ' is transparent; even positions stand it and the probe is painted.
                   Assert.Equal(If(pos Mod 2 = 0, 0, 255), PaintedPhoto(f).GetPixel(probe.X, probe.Y).A)

                   ' The recent list: the picked one comes first, checked, and is painted.
                   Dim centre = Function() PaintedPhoto(f).GetPixel(f.Width \ 2, f.Height \ 2)
                   ' First throws if no item has this text, so the test needs meadow.png among the
                   ' recent pictures before it starts.
                   Dim item = f.tsmiMruPics.DropDownItems.OfType(Of ToolStripMenuItem).First(Function(i) i.Text = "meadow.png")
                   item.PerformClick()
                   Dim meadow As Color = centre()
                   Assert.Equal("meadow.png", f.mruObj.mruQue(0).Name)
                   Assert.True(f.PicItem0ToolStripMenuItem.Checked AndAlso f.PicItem0ToolStripMenuItem.Text = "meadow.png")
                   f.tsmiMruPics.DropDownItems.OfType(Of ToolStripMenuItem).First(Function(i) i.Text = "sky.png").PerformClick()
                   Assert.NotEqual(meadow, centre())
                   ' Picking sky.png moves it to the first item, so the checked item is the first
                   ' and the second, now meadow.png, is unchecked.
                   Assert.False(f.PicItem1ToolStripMenuItem.Checked)

                   ' A browsed picture is copied into Photos and joins the list; ten are kept.
                   For i As Integer = 0 To 10
                       ' Eleven pictures (i = 0 to 10) are made, one more than the ten kept, so
                       ' with meadow.png all older entries fall off; red i * 20 stays within 0 to
                       ' 200, giving each a different colour.
                       Dim pic As String = Path.Combine(Path.GetTempPath(), "drw_pic" & i & ".png")
                       Using b As New Bitmap(40, 30), g As Graphics = Graphics.FromImage(b)
                           g.Clear(Color.FromArgb(i * 20, 0, 0))
                           b.Save(pic, Imaging.ImageFormat.Png)
                       End Using
                       ' The Photos copy, not the temp file, is recorded, since the cleanup after
                       ' the run deletes the copies that AddPhoto makes.
                       added.Add(Path.Combine(photos, Path.GetFileName(pic)))
                       f.AddPhoto(pic)
                   Next
                   Assert.True(File.Exists(added(10)))
                   Assert.Equal(10, f.mruObj.mruQue.Count)
                   Assert.Equal("drw_pic10.png", f.mruObj.mruQue(0).Name)
                   Assert.Equal("drw_pic10.png", f.PicItem0ToolStripMenuItem.Text)
                   Assert.DoesNotContain(f.mruObj.mruQue, Function(p) p.Name = "meadow.png")
                   ' Landscape again, with sky.png added back to head the list, so later tests
                   ' meet the state this one found.
                   f.tsmiFrmTypeLandscape.PerformClick()
                   f.AddPhoto(Path.Combine(photos, "sky.png"))
               End Sub)
        added.ForEach(Sub(p) File.Delete(p))
    End Sub

    <Fact>
    Public Sub MinimizeRestoreAndExitSavesSettings()
        Dim f = Ui.Main
        Ui.Run(Sub()
                   ' Minimizing hides the drawer by opacity rather than by window state; a left
                   ' click on the tray icon, raised through the NotifyIcon's own OnMouseClick,
                   ' brings it back to full opacity.
                   f.tsmiMinimize.PerformClick()
                   Assert.Equal(0.0, f.Opacity)
                   Assert.False(f.isDrawerGuiVisible)
                   Raise(f.NotifyIcon1, "OnMouseClick", Mouse(MouseButtons.Left, 0, 0))
                   Assert.Equal(1.0, f.Opacity)
                   Assert.True(f.isDrawerGuiVisible)

                   ' Both exit items close the form; the run keeps it, so the closing is cancelled.
                   Dim closings As Integer = 0
                   ' Counts each FormClosing and cancels it so the form stays open; the handler is
                   ' removed before the asserts so closes elsewhere are not cancelled.
                   Dim keepOpen As FormClosingEventHandler = Sub(s, e)
                                                                 closings += 1
                                                                 e.Cancel = True
                                                             End Sub
                   AddHandler f.FormClosing, keepOpen
                   f.tsmiExit.PerformClick()
                   f.tsmiExit1.PerformClick()
                   RemoveHandler f.FormClosing, keepOpen
                   Assert.Equal(2, closings)

                   ' What FormClosed saves is what a restart reads.
                   f.tsmiDrawerSizeSmall.PerformClick()
                   ' Small size and a portrait frame are set so the saved values differ from the
                   ' defaults this test restores afterwards.
                   f.tsmiFrmTypePortrait.PerformClick()
                   f.AddPhoto(Path.Combine(Application.StartupPath, "Photos", "sunset.png"))
                   ' The FormClosed handler is called directly, since the closings above were
                   ' cancelled; it takes (sender, e) like any event handler.
                   GetType(MainForm).GetMethod("MainForm_FormClosed", Inst).Invoke(f, {f, New FormClosedEventArgs(CloseReason.UserClosing)})
                   ' A fresh Mru over the same mru.dat, kept to ten entries, reads back what was
                   ' saved; DrawerSize "0" is small's SizeLvl.
                   Dim saved = New Mru(Path.Combine(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData, "mru.dat"), 10)
                   Assert.Equal("0", saved.mruXElem.Element("DrawerSize").Value)
                   Assert.Equal("True", saved.mruXElem.Element("PhotoFrmPortrait").Value)
                   Assert.Equal("sunset.png", saved.mruQue(0).Name)
                   f.tsmiDrawerSizeMedium.PerformClick()
                   f.tsmiFrmTypeLandscape.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub TrayMenuStateAboutAndLinks()
        Dim f = Ui.Main
        ' The add-in item is checked (and uninstalls) only while Word lists the add-in.
        Const addInKey As String = "Software\Microsoft\Office\Word\Addins\WordAddIn_TAD"
        ' True runs first so the key exists when DeleteSubKeyTree runs, which throws for a missing
        ' key; the loop ends with the key gone.
        For Each installed In {True, False}
            If installed Then Registry.CurrentUser.CreateSubKey(addInKey).Close() Else Registry.CurrentUser.DeleteSubKeyTree(addInKey)
            Ui.Run(Sub()
                       ' Showing the tray menu lets its opening logic read the registry; the
                       ' item's check and its Tag ("1" or "0") must follow the key.
                       f.cmsNotifyIcon.Show(100, 100)
                       f.cmsNotifyIcon.Close()
                   End Sub)
            Assert.Equal(installed, Ui.Run(Function() f.tsmiAddInWordRibbon.Checked))
            Assert.Equal(If(installed, "1", "0"), Ui.Run(Function() f.tsmiAddInWordRibbon.Tag))
        Next

        ' BeginInvoke posts the click for later so the modal About dialog does not block this
        ' thread; the loop then polls up to 50 times for its labels.
        Ui.Run(Sub() f.BeginInvoke(New Action(Sub() f.tsmiAbout.PerformClick())))
        Dim texts As String = ""
        For i As Integer = 1 To 50
            Ui.Pump(100)
            texts = Ui.Run(Function() String.Join("|", Application.OpenForms.OfType(Of AboutForm)().SelectMany(
                                                      Function(a) a.Controls.OfType(Of Label)().Select(Function(l) l.Text))))
            If texts <> "" Then Exit For
        Next
        Ui.CloseDialogs(Of AboutForm)()
        Ui.Pump()
        ' The About labels joined by "|" in the order of the dialog's Controls collection.
        Assert.Equal("ThesesAssistDrawer Word|版本 1.0.0|Copyright © ThesesAssistDrawer Word", texts)
        Assert.Null(Ui.Run(Function() f.aboutForm))

        ' The pages open from urlHome; here urlHome is a folder whose "pages" record being opened.
        Dim home As String = Path.Combine(Path.GetTempPath(), "drw_home")
        ' Each page is a shell script named <page>.html under urlHome/prod_tad/ch and made
        ' executable with chmod, so opening it runs it and appends its name to opened.txt;
        ' deleting the old log first makes the count of three lines mean this run.
        Dim log As String = Path.Combine(home, "opened.txt")
        Directory.CreateDirectory(Path.Combine(home, "prod_tad", "ch"))
        File.Delete(log)
        For Each page In {"action", "videos", "user_manual"}
            Dim p As String = Path.Combine(home, "prod_tad", "ch", page & ".html")
            File.WriteAllText(p, "#!/bin/sh" & vbLf & "echo " & page & " >> " & log & vbLf)
            Process.Start("chmod", "+x " & p).WaitForExit()
        Next
        ' urlHome is saved and restored within the same run so other tests open the real pages.
        Dim oldHome As String = Ui.Run(Function() f.urlHome)
        Ui.Run(Sub()
                   f.urlHome = home
                   f.tsmiAction.PerformClick()
                   f.tsmiVideos.PerformClick()
                   f.tsmiUserMannual.PerformClick()
                   f.urlHome = oldHome
               End Sub)
        ' The pages are opened separately, so their lines may arrive late and in any order; up to
        ' 50 waits of 100 ms, then the lines are sorted before comparing.
        For i As Integer = 1 To 50
            If File.Exists(log) AndAlso File.ReadAllLines(log).Length = 3 Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal({"action", "user_manual", "videos"}, File.ReadAllLines(log).OrderBy(Function(s) s).ToArray())
    End Sub

    <Fact>
    Public Sub FunctionMenuColourTooltipsAndSeparators()
        Dim f = Ui.Main
        Ui.Run(Sub()
                   ' CmsColor is applied to each of the five drop-downs and then set back to the
                   ' saved value.
                   Dim oldColor As Integer = f.CmsColor
                   f.CmsColor = Color.LightSteelBlue.ToArgb()
                   For Each menu As ToolStripDropDown In {f.cmsFunctions, f.cmsDrawer, f.cmsPhoto, f.tsmiMainFuncs1.DropDown, f.tsmiDrawerSize.DropDown}
                       Assert.Equal(Color.LightSteelBlue.ToArgb(), menu.BackColor.ToArgb())
                   Next
                   f.CmsColor = oldColor
                   Assert.Equal(ThesesAssistDrawer_Word.My.Resources.TadStrings.tttDrawerOpenClose, f.ToolTip1.GetToolTip(f))
                   Assert.Equal(ThesesAssistDrawer_Word.My.Resources.TadStrings.ttt4QuickCaption, f.tsmiQuickCap.ToolTipText)
                   Assert.Equal(ThesesAssistDrawer_Word.My.Resources.TadStrings.tttThesesCheck, f.tsmiThesesCheck2.ToolTipText)

                   ' A press on a separator keeps the menu open once.
                   f.cmsFunctions.Show(200, 200)
                   ' The first Close after a separator press is swallowed and the menu stays
                   ' visible; the second one closes it.
                   Raise(f.ToolStripSeparator7, "OnMouseDown", Mouse(MouseButtons.Left, 1, 1))
                   f.cmsFunctions.Close()
                   Assert.True(f.cmsFunctions.Visible)
                   f.cmsFunctions.Close()
                   Assert.False(f.cmsFunctions.Visible)
               End Sub)
    End Sub
End Class
