Imports System.IO

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Drawer menu (cmsDrawer)"
    ''' <summary>
    ''' The items are listed big, medium, small, so item i gives SizeLvl 2 - i, as MainForm_Shown
    ''' checks them; the drawer is then laid out again as MainForm_Shown lays it out.
    ''' </summary>
    Private Sub tsmiDrawerSize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        tsmiDrawerSizeBig.Click, tsmiDrawerSizeMedium.Click, tsmiDrawerSizeSmall.Click
        ClearAndCheckMenuItem(sender)
        SizeLvl = 2 - tsmiDrawerSize.DropDownItems.IndexOf(sender)
        ChangeBkImage()
        ChangeBtnsLocSizeFont()
        ChangeFormSize(GetDrawerSide(), GetDrawerSide())
    End Sub

    ''' <summary>
    ''' The drawer goes out of sight to the notification area; a click on the tray icon brings it
    ''' back.
    ''' </summary>
    Private Sub tsmiMinimize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiMinimize.Click
        If isDrawerGuiVisible Then DrawerShowHideSwitch(isDrawerGuiVisible)
    End Sub

    Private Sub NotifyIcon1_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles NotifyIcon1.MouseClick
        If e.Button = MouseButtons.Left AndAlso Not isDrawerGuiVisible Then DrawerShowHideSwitch(isDrawerGuiVisible)
    End Sub

    ''' <summary>
    ''' Closing the form saves the settings (MainForm_FormClosing and MainForm_FormClosed) and ends
    ''' the program.
    ''' </summary>
    Private Sub tsmiExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiExit.Click, tsmiExit1.Click
        Me.Close()
    End Sub
#End Region

#Region "Tray menu (cmsNotifyIcon)"
    ''' <summary>
    ''' tsmiAddInWordRibbon installs the add-in when its Tag is "0" and uninstalls it otherwise; it
    ''' is checked while the add-in is in Word.
    ''' </summary>
    Private Sub cmsNotifyIcon_Opened(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmsNotifyIcon.Opened
        tsmiAddInWordRibbon.Checked = CheckRegistry4WordAddInTAD()
        tsmiAddInWordRibbon.Tag = If(tsmiAddInWordRibbon.Checked, "1", "0")
    End Sub

    Private Sub tsmiAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiAbout.Click
        aboutForm = New AboutForm
        Me.Activate()
        aboutForm.ShowDialog()
        DisposeFormAndEmptySpace(aboutForm)
    End Sub

    Private Sub tsmiAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiAction.Click
        Process.Start(urlHome & "/prod_tad/ch/action.html")
    End Sub

    Private Sub tsmiVideos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiVideos.Click
        Process.Start(urlHome & "/prod_tad/ch/videos.html")
    End Sub

    Private Sub tsmiUserMannual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiUserMannual.Click
        Process.Start(urlHome & "/prod_tad/ch/user_manual.html")
    End Sub
#End Region

#Region "Photo menu (cmsPhoto)"
    ''' <summary>
    ''' Each click turns the frame a quarter turn clockwise; the fourth brings it back.
    ''' </summary>
    Private Sub tsmiFrmRotate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiFrmRotate.Click
        PhotoFrmPos = (PhotoFrmPos + 1) Mod 4
        ChangeBkImage()
    End Sub

    Private Sub tsmiFrmType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        tsmiFrmTypeLandscape.Click, tsmiFrmTypePortrait.Click
        ClearAndCheckMenuItem(sender)
        PhotoFrmPortrait = (sender Is tsmiFrmTypePortrait)
        ChangeBkImage()
    End Sub

    ''' <summary>
    ''' The items show the names of the recent pictures (MainForm_Shown).
    ''' </summary>
    Private Sub PicItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        PicItem0ToolStripMenuItem.Click, PicItem1ToolStripMenuItem.Click, PicItem2ToolStripMenuItem.Click,
        PicItem3ToolStripMenuItem.Click, PicItem4ToolStripMenuItem.Click, PicItem5ToolStripMenuItem.Click,
        PicItem6ToolStripMenuItem.Click, PicItem7ToolStripMenuItem.Click, PicItem8ToolStripMenuItem.Click,
        PicItem9ToolStripMenuItem.Click
        ShowPhoto(CType(sender, ToolStripMenuItem).Text)
    End Sub

    Private Sub tsmiBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiBrowse.Click
        ChoosePhoto(Environment.GetFolderPath(Environment.SpecialFolder.MyPictures))
    End Sub

    ''' <summary>
    ''' The pictures once chosen are kept in the Photos folder.
    ''' </summary>
    Private Sub tsmiFavorites_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiFavorites.Click
        ChoosePhoto(fileDir)
    End Sub

    Private Sub ChoosePhoto(ByVal initialDir As String)
        With OpenFileDialog1
            .FileName = ""
            .Title = "选择照片"
            .InitialDirectory = initialDir
            .Multiselect = False
            .Filter = "图片文件(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
            If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then AddPhoto(.FileName)
        End With
    End Sub

    ''' <summary>
    ''' The recent list names pictures of the Photos folder, so a picture from elsewhere is copied
    ''' there first; one of the same name already there is taken as it is.
    ''' </summary>
    Friend Sub AddPhoto(ByVal picPath As String)
        Dim picName As String = Path.GetFileName(picPath)
        If Not File.Exists(fileDir & picName) Then File.Copy(picPath, fileDir & picName)
        ShowPhoto(picName)
    End Sub

    ''' <summary>
    ''' The picture becomes the photo of the frame and the first, checked entry of the recent list,
    ''' which keeps as many pictures as the menu has items (ten, as New Mru(path, 10) reads). The
    ''' list is saved with the settings at exit.
    ''' </summary>
    Private Sub ShowPhoto(ByVal picName As String)
        Dim mruPics As XElement = mruObj.mruXElem.Descendants("PicItem").First().Parent
        mruPics.Elements("PicItem").Where(Function(p) p.@Name = picName).Remove()
        For Each picItem As XElement In mruPics.Elements("PicItem")
            picItem.@State = "0"
        Next
        mruPics.AddFirst(New XElement("PicItem", New XAttribute("Name", picName), New XAttribute("State", "1")))
        mruPics.Elements("PicItem").Skip(tsmiMruPics.DropDownItems.Count).Remove()

        mruObj.mruQue.Clear()
        For Each picItem As XElement In mruPics.Elements("PicItem")
            mruObj.mruQue.Add(New Mru.ValuePair With {.Name = picItem.@Name, .State = CInt(picItem.@State)})
        Next
        For idx As Integer = 0 To tsmiMruPics.DropDownItems.Count - 1
            Dim menuItem As ToolStripMenuItem = CType(tsmiMruPics.DropDownItems.Item(idx), ToolStripMenuItem)
            Dim inList As Boolean = idx < mruObj.mruQue.Count
            menuItem.Enabled = inList
            menuItem.Visible = inList
            If inList Then
                menuItem.Text = mruObj.mruQue(idx).Name
                menuItem.Checked = (mruObj.mruQue(idx).State <> 0)
            End If
        Next

        targePath = fileDir & picName
        bPicFileNotFound = Not File.Exists(targePath)
        ChangeBkImage()
    End Sub
#End Region

End Class
