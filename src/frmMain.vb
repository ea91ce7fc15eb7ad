Imports System.IO

Public Class frmMain
    Dim sDrive As String
    Dim sDrives() As String
    Dim IconPath As String
    Dim SafeIconPath As String
    Dim DrivePath As String

    Private Sub FindDrives()
        'Looks for all drives attached to the computer and puts them in the list
        sDrives = Directory.GetLogicalDrives
        cmbDrives.Items.Clear()
        For Each sDrive In sDrives
            ' Drives that are not ready, such as empty card readers, are left out.
            If My.Computer.FileSystem.GetDriveInfo(sDrive).IsReady = True Then
                cmbDrives.Items.Add(sDrive)
            End If
        Next
        ' Selecting an entry raises SelectedIndexChanged, which fills DrivePath for the label preview.
        cmbDrives.SelectedIndex = 0
    End Sub
    Private Sub HideFile(ByVal strFilePath As String)
        'Sets the file to hidden
        Try
            'set the fileinfo object
            Dim fi As New System.IO.FileInfo(strFilePath)
            'set the file attributes
            fi.Attributes = System.IO.FileAttributes.Hidden
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Sets up Drives on Load
        FindDrives()
        'Sets up Drag n' Drop
        picIconPreview.AllowDrop = True
    End Sub

    Private Sub cmbDrives_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDrives.SelectedIndexChanged
        'When the selected item in the combobox is changed, this happens
        DrivePath = cmbDrives.Text
        ' A drive that was removed or is no longer ready has no space to read.
        If My.Computer.FileSystem.GetDriveInfo(cmbDrives.Text).IsReady = True Then
            'Checks the available free space on the specified drive
            Dim DriveSpaceFree As Long = My.Computer.FileSystem.GetDriveInfo(cmbDrives.Text).AvailableFreeSpace
            Dim DriveSizeMax As Long = My.Computer.FileSystem.GetDriveInfo(cmbDrives.Text).TotalSize
            ' Format rounds to two decimals and the text becomes a Double again; 8589934592 bytes free
            ' / 1073741824 gives 8.
            Dim DriveSpaceFreeGB As Double = Format((DriveSpaceFree / 1073741824), "0.00")
            Dim DriveSizeMaxGB As Double = Format((DriveSizeMax / 1073741824), "0.00")
            lblDriveSize.Text = DriveSpaceFreeGB.ToString & " GB free" & " of " & DriveSizeMaxGB.ToString & " GB"
            Dim usage As Integer
            ' Percent used, from the rounded GB values: 8 free of 32 gives 100 - 25 = 75. The bar
            ' keeps its default 0 to 100 range.
            usage = 100 - ((DriveSpaceFreeGB / DriveSizeMaxGB) * 100)
            prbDriveSize.Value = usage
        End If
        'If not drive is selected then disable Textboxes and the Browse button
        If My.Computer.FileSystem.GetDriveInfo(cmbDrives.Text).IsReady = True Then
            txtUSBIcon.Enabled = True
            txtUSBLabel.Enabled = True
            btnIconBrowse.Enabled = True
        Else
            txtUSBIcon.Enabled = False
            txtUSBLabel.Enabled = False
            btnIconBrowse.Enabled = False
        End If
        ' DrivePath looks like "E:\"; dropping the last character shows "Name (E:)".
        lblVolumeLabel.Text = txtUSBLabel.Text & " " & "(" & DrivePath.Substring(0, DrivePath.Length - 1) & ")"
    End Sub

    Private Sub picIconPreview_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles picIconPreview.DragEnter, txtUSBIcon.DragEnter
        'Drag & Drop set up from here
        ' Check whether or not file can be dropped
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub


    Private Sub picIconPreview_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles picIconPreview.DragDrop, txtUSBIcon.DragDrop
        ' Drag and DROP!
        Dim MyFiles() As Object 'Declare array to save the dropped file names
        ' Set up dropped file copy
        MyFiles = e.Data.GetData(DataFormats.FileDrop)
        ' When several files are dropped, the last .ico wins.
        Dim i As Integer
        ' Get the file name
        For i = 0 To MyFiles.Length - 1
            ' Check if is an Icon file
            If Path.GetExtension(MyFiles(i)).ToLower = ".ico" Then
                IconPath = MyFiles(i)
                txtUSBIcon.Text = IconPath
            Else
                MsgBox("Please drop an Icon File")
            End If
        Next
    End Sub

    Private Sub txtUSBLabel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUSBLabel.TextChanged
        lblVolumeLabel.Text = txtUSBLabel.Text & " " & "(" & DrivePath.Substring(0, DrivePath.Length - 1) & ")"
    End Sub

    Private Sub txtUSBIcon_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUSBIcon.TextChanged
        ' The box is read as it is typed in, so only a path to a file is loaded.
        IconPath = txtUSBIcon.Text
        If File.Exists(IconPath) Then
            Dim OldImage As Image = picIconPreview.Image
            picIconPreview.Image = Image.FromFile(IconPath)
            OldImage.Dispose()
        End If
        SafeIconPath = Path.GetFileName(IconPath)
    End Sub

    Private Sub ofdIconBrowse_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ofdIconBrowse.FileOk
        IconPath = ofdIconBrowse.FileName
        txtUSBIcon.Text = IconPath
    End Sub

    Private Sub btnIconBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIconBrowse.Click
        'Allows user to browse to Icon File and selects it
        ofdIconBrowse.Multiselect = False
        ofdIconBrowse.ShowDialog()
    End Sub

    Private Sub btnCompile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCompile.Click
        'Compiles the Autorun.inf file and copies the icon to the Root of the selected drive, then hides them
        Try
            'Transfers file to root of Drive
            If File.Exists(IconPath) Then
                If File.Exists(DrivePath & SafeIconPath) Then
                    ' When the chosen icon already sits at the target, deleting would remove the
                    ' source, so nothing is done.
                    If IconPath <> DrivePath & SafeIconPath Then
                        ' Deleting first also clears the hidden copy left by an earlier run.
                        File.Delete(DrivePath & SafeIconPath)
                        FileCopy(IconPath, DrivePath & SafeIconPath)
                    End If
                Else
                    FileCopy(IconPath, DrivePath & SafeIconPath)
                End If
            End If

            'deletes existing autorun.inf from root of drive
            If File.Exists(DrivePath & "autorun.inf") Then
                ' An earlier run leaves this file hidden, and creating over a hidden file is
                ' refused, so it is deleted first.
                File.Delete(DrivePath & "autorun.inf")
            End If
            'creates new autorun.inf in root of drive
            File.Create(DrivePath & "autorun.inf").Dispose()
            'writes to autorun.inf
            Using objWriter As New System.IO.StreamWriter(DrivePath & "autorun.inf")
                objWriter.Write("[autorun]")
                objWriter.WriteLine("")
                objWriter.Write("Label=" & txtUSBLabel.Text)
                objWriter.WriteLine("")
                ' Only the file name is written, because the icon was copied to the root beside this
                ' file.
                If File.Exists(IconPath) Then
                    objWriter.Write("Icon=" & SafeIconPath)
                    objWriter.WriteLine("")
                End If
                objWriter.Close()
            End Using

            'hides icon and autorun
            If File.Exists(IconPath) Then HideFile(DrivePath & SafeIconPath)
            HideFile(DrivePath & "autorun.inf")

            MsgBox("Proccess Complete")
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub btnDriveRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDriveRefresh.Click
        FindDrives()
    End Sub
End Class
