Imports USB_Name_And_Icon_Editor

Public Class frmMainTests

    ' Creates the main form as My.Application does at the start.
    Private Class Startup
        Inherits USB_Name_And_Icon_Editor.My.MyApplication

        ''' <summary>
        ''' OnCreateMainForm is protected in the application class, so this subclass calls it to set
        ''' MainForm, then casts MainForm to frmMain without running the full application start.
        ''' </summary>
        Public Function CreateMainForm() As frmMain
            OnCreateMainForm()
            Return CType(MainForm, frmMain)
        End Function
    End Class

    Private Shared Function Open() As frmMain
        Dim form = New Startup().CreateMainForm()
        ' Show raises the form's Load event, so each test reads the controls in the state the user
        ' would see after start.
        form.Show()
        Return form
    End Function

    ' Runs act, answering each window it opens over the form with that window's accept button,
    ' and returns what each window said: a message box's text, else the window's title.
    Private Shared Function Answer(ByVal form As frmMain, ByVal act As Action) As List(Of String)
        Dim said As New List(Of String)
        ' A WinForms Timer ticks on the UI thread, so it fires only while act pumps messages, as a
        ' modal window does. Each tick answers at most one window because of Exit For, so a chain
        ' of windows is answered one per 100 ms. Using disposes the timer after act returns, which
        ' stops further ticks.
        Using timer As New Timer With {.Interval = 100}
            AddHandler timer.Tick, Sub()
                                       For Each window As Form In Application.OpenForms
                                           If window IsNot form Then
                                               ' GetField looks on the window's runtime type and
                                               ' returns Nothing when no non-public msgbox_text
                                               ' field exists. In that case the window's title is
                                               ' recorded instead.
                                               Dim text = window.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                               said.Add(If(text Is Nothing, window.Text, CStr(text.GetValue(window))))
                                               ' Every window answered this way must have an
                                               ' AcceptButton. Clicking it closes the modal window
                                               ' and lets act's call return.
                                               window.AcceptButton.PerformClick()
                                               Exit For
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            act()
        End Using
        Return said
    End Function

    ' A temporary folder stands as a drive: Mono's DriveInfo answers for the mount that holds it.
    Private Shared Function SelectTempDrive(ByVal form As frmMain) As String
        ' The trailing "/" makes the folder read as a drive root. Tests then append file names
        ' straight to it, as in drive & "autorun.inf".
        Dim drive = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & "/"
        Directory.CreateDirectory(drive)
        ' Items.Add returns the new item's index, so assigning that index selects the folder and
        ' raises the same selection change a user pick would.
        form.cmbDrives.SelectedIndex = form.cmbDrives.Items.Add(drive)
        Return drive
    End Function

    ' Saves the form's own icon as blank.ico in a new temporary folder.
    Private Shared Function IconFile(ByVal form As frmMain) As String
        ' Each call uses a fresh folder, so icons from different tests never clash. The name
        ' blank.ico is the name Compile is checked for on the drive.
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim file = Path.Combine(folder, "blank.ico")
        Using stream = System.IO.File.Create(file)
            form.Icon.Save(stream)
        End Using
        Return file
    End Function

    ''' <summary>
    ''' OnDragEnter and OnDragDrop are protected members of Control, so they are invoked by
    ''' reflection. Effect starts as None, so the caller sees only what the handler sets.
    ''' </summary>
    Private Shared Function Drag(ByVal data As DataObject, ByVal target As Control, ByVal handler As String) As DragEventArgs
        Dim e As New DragEventArgs(data, 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
        Return e
    End Function

    Private Shared Function Drop(ByVal form As frmMain, ByVal ParamArray files() As String) As List(Of String)
        ' Running the drop inside Answer answers any message box the drop raises and returns its
        ' text.
        Return Answer(form, Sub() Drag(New DataObject(DataFormats.FileDrop, files), form.picIconPreview, "OnDragDrop"))
    End Function

    <Fact>
    Public Sub StartOpensTheMainWindowWithItsPicturesAndDrives()
        Using form = Open()
            Assert.Equal("USB Icon Name and Icon Editor", form.Text)
            Assert.NotNull(form.Icon)
            Assert.NotNull(form.picIconPreview.Image)
            Assert.NotEmpty(form.cmbDrives.Items)
        End Using
    End Sub

    <Fact>
    Public Sub RefreshListsTheReadyDrivesAndSelectsTheFirst()
        Using form = Open()
            SelectTempDrive(form)
            form.btnDriveRefresh.PerformClick()
            ' The expected list comes from this machine's ready drives, so the temporary folder
            ' added just before must not be in it after refresh.
            Dim ready = Directory.GetLogicalDrives().Where(Function(d) New DriveInfo(d).IsReady)
            Assert.Equal(ready, form.cmbDrives.Items.Cast(Of String)())
            Assert.Equal(0, form.cmbDrives.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub SelectingADriveShowsItsSpaceAndName()
        Using form = Open()
            form.txtUSBLabel.Text = "MyStick"
            Dim drive = SelectTempDrive(form)
            Dim info As New DriveInfo(drive)
            ' Bytes are divided by 1073741824 (1024 cubed) and rounded to two places. For example,
            ' 5368709120 bytes free gives 5.
            Dim free = Math.Round(info.AvailableFreeSpace / 1073741824, 2, MidpointRounding.AwayFromZero)
            Dim size = Math.Round(info.TotalSize / 1073741824, 2, MidpointRounding.AwayFromZero)
            Assert.Equal(free & " GB free of " & size & " GB", form.lblDriveSize.Text)
            ' The bar shows the used percentage. For example, 5 GB free of 20 GB gives 100 - 25 =
            ' 75.
            Assert.Equal(CInt(100 - free / size * 100), form.prbDriveSize.Value)
            Assert.True(form.txtUSBLabel.Enabled And form.txtUSBIcon.Enabled And form.btnIconBrowse.Enabled)
            Assert.Equal("MyStick (" & drive.TrimEnd("/"c) & ")", form.lblVolumeLabel.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TypingANameUpdatesTheLabelPreview()
        Using form = Open()
            Dim drive = SelectTempDrive(form)
            ' The name is set after the drive is selected, so the preview must follow typing, not
            ' only a drive change.
            form.txtUSBLabel.Text = "MyStick"
            Assert.Equal("MyStick (" & drive.TrimEnd("/"c) & ")", form.lblVolumeLabel.Text)
        End Using
    End Sub

    <Fact>
    Public Sub BrowseTakesTheChosenIcon()
        Using form = Open()
            Dim ico = IconFile(form)
            Dim before = form.picIconPreview.Image
            ' The preset FileName is what the dialog returns when Answer accepts it. The only
            ' window seen is the dialog, which has the given title.
            form.ofdIconBrowse.FileName = ico
            Assert.Equal({"Please select your icon"}, Answer(form, AddressOf form.btnIconBrowse.PerformClick))
            Assert.Equal(ico, form.txtUSBIcon.Text)
            Assert.NotSame(before, form.picIconPreview.Image)
        End Using
    End Sub

    <Fact>
    Public Sub DroppingFilesTakesTheIconAndRefusesTheRest()
        Using form = Open()
            Assert.Equal(DragDropEffects.None, Drag(New DataObject(DataFormats.Text, "text"), form.txtUSBIcon, "OnDragEnter").Effect)
            Dim ico = IconFile(form)
            Dim txt = Path.ChangeExtension(ico, ".txt")
            ' Only file names are dropped, so the .txt file never needs to exist.
            Assert.Equal(DragDropEffects.Copy, Drag(New DataObject(DataFormats.FileDrop, {txt, ico}), form.txtUSBIcon, "OnDragEnter").Effect)
            Dim before = form.picIconPreview.Image
            ' The .txt comes first and produces the one message. The .ico after it is then taken
            ' without any message.
            Assert.Equal({"Please drop an Icon File"}, Drop(form, txt, ico))
            Assert.Equal(ico, form.txtUSBIcon.Text)
            Assert.NotSame(before, form.picIconPreview.Image)
        End Using
    End Sub

    <Fact>
    Public Sub CompileWritesTheIconAndAutorunToTheDriveRoot()
        Using form = Open()
            Dim drive = SelectTempDrive(form)
            form.txtUSBLabel.Text = "MyStick"
            ' Without an icon only the name is written.
            Assert.Equal({"Proccess Complete"}, Answer(form, AddressOf form.btnCompile.PerformClick))
            Assert.Equal({"[autorun]", "Label=MyStick"}, File.ReadAllLines(drive & "autorun.inf"))
            ' A path typed into the Icon box is taken once it names a file.
            Dim ico = IconFile(form)
            ' A folder path is not a file, so it is not taken. Only the second assignment supplies
            ' the icon.
            form.txtUSBIcon.Text = Path.GetDirectoryName(ico)
            form.txtUSBIcon.Text = ico
            ' The second run goes over the hidden files of the first.
            For run = 1 To 2
                Assert.Equal({"Proccess Complete"}, Answer(form, AddressOf form.btnCompile.PerformClick))
            Next
            Assert.Equal(File.ReadAllBytes(ico), File.ReadAllBytes(drive & "blank.ico"))
            Assert.Equal({"[autorun]", "Label=MyStick", "Icon=blank.ico"}, File.ReadAllLines(drive & "autorun.inf"))
            ' The icon chosen from the drive's root itself is left in place.
            Drop(form, drive & "blank.ico")
            Assert.Equal({"Proccess Complete"}, Answer(form, AddressOf form.btnCompile.PerformClick))
            Assert.Equal(File.ReadAllBytes(ico), File.ReadAllBytes(drive & "blank.ico"))
        End Using
    End Sub

    <Fact>
    Public Sub CompileShowsAnErrorInAMessage()
        Using form = Open()
            ' The folder is removed after it is selected, so Compile writes into a missing
            ' directory. Assert.Single requires exactly one message, and that message must carry
            ' the exception's type name.
            Directory.Delete(SelectTempDrive(form))
            Assert.Contains("DirectoryNotFoundException", Assert.Single(Answer(form, AddressOf form.btnCompile.PerformClick)))
        End Using
    End Sub
End Class
