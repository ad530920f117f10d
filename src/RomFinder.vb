' Lists the NDS roms found inside the zip and rar archives of one folder, lists the roms already
' in a cart folder, and copies, deletes or backs up files between them. Load restores the saved
' folders and color, then GetRoms and ReadCart fill zipFiles and romFiles. SortRoms and SortCart
' copy those lists into the two list boxes in the same order, so a list box index is also an index
' into its list. The add, firmware and cheat handlers set marchive, mfiletocopy, mCopyPath and
' mCopyMode, then call CopyToCart, which reports back through maddsuccess. mfreespace is read from
' the drive in ReadCart, adjusted after each add and delete, and formatted by ShowSize.
Imports System.IO
Imports Ionic.Zip

Public Class RomFinder
    ''' <summary>
    ''' Form1_Load checks that this file exists and ends the program if it does not.
    ''' </summary>
    Dim m_dll As String = Application.StartupPath & "\unrar.dll" 'Path to unrar.dll
    ''' <summary>
    ''' Shared by GetRoms and CopyToCart, each of which replaces it with a new decompressor for the
    ''' archive it is working on.
    ''' </summary>
    Dim r As RARNET.Decompressor  'For Unrar library
    Dim mFolderBrowser As New System.Windows.Forms.FolderBrowserDialog
    Dim mCartBrowser As New System.Windows.Forms.FolderBrowserDialog
    Dim mSavBrowser As New System.Windows.Forms.FolderBrowserDialog
    Dim mFileBrowser As New System.Windows.Forms.OpenFileDialog

    Dim mfiletocopy As String 'Archived filename to be copied
    Dim marchive As String    'Path to archive file
    ''' <summary>
    ''' Each caller resets this to 0 before CopyToCart, then reads it afterwards to decide which
    ''' success or failure message to show.
    ''' </summary>
    Dim maddsuccess As Int32 = 0 'If copy to cart successful set to 1
    Dim mFileAdded As String  'Filename without path when added success
    Dim mFileSize As Int32    'Filesize of Rom
    ''' <summary>
    ''' Mode 1 joins mCopyPath and the file name with no separator, so callers that use mode 1 end
    ''' mCopyPath with a backslash where they need one.
    ''' </summary>
    Dim mCopyMode As Int32    'Copy method 0=single file 1=Update files add 2=Copy all from _dstwo folder
    Dim mCopyPath As String   'Path to move file(s) to.
    Dim mcart As System.IO.DriveInfo 'Type System.IO to access freespace on drive
    Dim mfreespace As Int64    'freespace on cart
    Dim m_romfolder As String = "" 'Folder that holds the rom archives
    ''' <summary>
    ''' A value of 1 means no rom has been found yet in the current scan. GetRoms clears zipFiles on
    ''' the first rom it finds and sets this to 0, so a folder with no roms leaves the previous list
    ''' in place.
    ''' </summary>
    Dim m_found As Int32 = 1    'Initialize for searching file dir.
    Dim m_tmpfolder As String = ""
    Dim z_path As String        'Archive Path
    ''' <summary>
    ''' Set just before a cart item is removed, so the selection-change event raised by that removal
    ''' is skipped once.
    ''' </summary>
    Dim mIgnoreMe As Boolean = False

    ''' <summary>
    ''' Kept in the same order as lbDSfiles, because handlers index it with lbDSfiles.SelectedIndex.
    ''' </summary>
    Dim zipFiles As New List(Of DSroms) ' Generic list for sorting
    ''' <summary>
    ''' Kept in the same order as lbCart, which SortCart fills from this list.
    ''' </summary>
    Dim romFiles As New List(Of DScart) ' Generic list for sorting
    ''' <summary>
    ''' Working fields that GetRoms and the cart code reuse while building the two lists.
    ''' </summary>
    Dim zip As DSroms
    Dim cart As DScart
    ' Variables for sorting list
    Dim mSortA As String = "name"
    Dim mSortC As String = "name"
    ''' <summary>
    ''' Root of the system drive, for example "C:\". It is the starting folder of the folder
    ''' dialogs, and the zip extraction in CopyToCart builds its temporary folder under it.
    ''' </summary>
    Dim m_drv As String
    Dim m_cdrv As String 'Cart drive letter
    Dim mSaveFolder As String 'Folder to copy .sav files to.
    Dim mMenuBar As New MenuStrip() 'for menubar tips

    ''' <summary>
    ''' The order of the steps matters. The menu and its handlers are built first, the screen and
    ''' unrar.dll checks can end the process, and only then are the saved paths applied, so GetRoms
    ''' and ReadCart run against labels that are already initialized.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnDefaults.Visible = False
        btnTestClear.Visible = False

        'code below makes menu bar visible for some unknown reason in vs2010
        mMenuBar.ShowItemToolTips = True
        ' Each menu item reuses the Click handler of the matching button, so the menu and the
        ' buttons behave the same.
        Dim i1 As New ToolStripMenuItem
        i1.Text = "Add"
        i1.ToolTipText = "Add Selected Rom to Cart"
        Dim i2 As New ToolStripMenuItem
        i2.Text = "Delete"
        i2.ToolTipText = "Delete Selected Rom from Cart"
        Dim i3 As New ToolStripMenuItem
        i3.Text = "Backup Saves"
        i3.ToolTipText = "Backup .sav files"
        Dim i4 As New ToolStripMenuItem
        i4.Text = "Update Firmware"
        i4.ToolTipText = "Update Firmware"
        Dim i44 As New ToolStripMenuItem
        i44.Text = "Update Cheats"
        i44.ToolTipText = " Update Cheat File"
        Dim i5 As New ToolStripMenuItem
        i5.Text = "Color"
        i5.ToolTipText = "Change Form Color"
        Dim i6 As New ToolStripMenuItem
        i6.Text = "Quit"
        i6.ToolTipText = "Quit Program"
        mMenuBar.Items.Add(i1)
        mMenuBar.Items.Add(i2)
        mMenuBar.Items.Add(i3)
        mMenuBar.Items.Add(i4)
        mMenuBar.Items.Add(i44)
        mMenuBar.Items.Add(i5)
        mMenuBar.Items.Add(i6)
        Me.Controls.Add(mMenuBar)
        AddHandler i1.Click, AddressOf btnAdd_Click
        AddHandler i2.Click, AddressOf btnDelete_Click
        AddHandler i3.Click, AddressOf btnBackup_Click
        AddHandler i4.Click, AddressOf btnUpdate_Click
        AddHandler i44.Click, AddressOf btnCheat_Click
        AddHandler i5.Click, AddressOf btnColor_Click
        AddHandler i6.Click, AddressOf btnQuit_Click

        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle 'Disable resize to keep menu bar visible for vs2010
        Me.MaximizeBox = False 'Hides Maximize Btn in vs2010
        lblAdding.Visible = False
        Me.BackColor = System.Drawing.Color.Beige 'Defailt Color
        'Check ScreenResolution
        Dim s As String
        Dim iWidth As Integer 'Screen Resolution Width
        Dim iHeight As Integer 'Screen Resolution Height
        ' The result has the form "width,height". For "1366,768", v is 4, Left gives "1366" and
        ' Right takes 8 - 4 - 1 = 3 characters, giving "768".
        s = ScreenResolution()
        Dim v As Integer = s.IndexOf(",")
        iWidth = CInt(Val(Strings.Left(s, v)))
        iHeight = CInt(Val(Strings.Right(s, Len(s) - v - 1)))
        If iWidth < 1024 Or iHeight < 600 Then 'If screen Resolution less than set height/width then quit
            MessageBox.Show("Sorry, Your Screen Resolution MUST be 1024x768 or Higher" & vbCrLf & "Program Menus Will Not Be Visible in a Lower Res" & vbCrLf & "Please Change Your Display Settings", "Invalid Screen Resolution")
            Environment.Exit(1)
        End If


        ' A path under the system folder has its root taken, so on a typical install this yields a
        ' value such as "C:\".
        m_drv = System.IO.Path.GetPathRoot(Environment.GetFolderPath(Environment.SpecialFolder.System) & Path.DirectorySeparatorChar) 'Returns drive letter for root install.
        If File.Exists(m_dll) = False Then
            MessageBox.Show("Missing Install File: UnRar.dll" & vbCrLf & vbCrLf & "Please Reinstall the Program", "Missing dll File")
            Environment.Exit(1)
        End If
        mFolderBrowser.Description = "Select your ROMS folder"
        mFolderBrowser.ShowNewFolderButton = False
        mFolderBrowser.SelectedPath = m_drv
        lblFolder.Text = "None Selected"
        mCartBrowser.Description = "Select ROMS folder on Cart"
        mCartBrowser.ShowNewFolderButton = False
        mCartBrowser.SelectedPath = m_drv
        lblCPath.Text = "None Selected"
        mSavBrowser.Description = "Backup Saves to This Folder"
        mSavBrowser.ShowNewFolderButton = True
        mSavBrowser.SelectedPath = m_drv
        mFileBrowser.Title = "Select Firmware File"

        Dim Version As String
        Version = GetOSVersion()

        ' An unset Color compares equal to Nothing, so the form keeps Beige until a color has been
        ' saved.
        If My.Settings.sColor <> Nothing Then Me.BackColor = My.Settings.sColor
        'Read Default Folder
        If My.Settings.sArchivePath = String.Empty Then
            ReadFolder()
        Else
            m_romfolder = My.Settings.sArchivePath
            lblFolder.Text = m_romfolder
            GetRoms()
        End If
        ' A saved cart path whose folder no longer exists is ignored, and lblCPath stays "None
        ' Selected".
        If My.Settings.sCartPath <> String.Empty Then
            If My.Computer.FileSystem.DirectoryExists(My.Settings.sCartPath) Then
                lblCPath.Text = My.Settings.sCartPath
                ReadCart()
            Else
            End If
        End If
        mFileBrowser.InitialDirectory = m_romfolder
        lblFolder.Text = m_romfolder
        lblFolder.Visible = True
        tbCRom.ReadOnly = True
        tbCRom.BackColor = Color.White
        tbCRomSize.ReadOnly = True
        tbCRomSize.BackColor = Color.White
        tbFreeSpace.ReadOnly = True
        tbFreeSpace.BackColor = Color.White
        tbFRom.ReadOnly = True
        tbFRom.BackColor = Color.White
        tbRomSize.ReadOnly = True
        tbRomSize.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Shows the folder dialog again and again until a folder holding at least one rom is picked or
    ''' the dialog is cancelled. The folder is stored in m_romfolder and in the settings only when
    ''' GetRoms found a rom.
    ''' </summary>
    Private Sub ReadFolder()
        ' GetRoms reads the folder from lblFolder, so the label is set to each candidate folder
        ' and the previous text is kept here so it can be put back after a cancel.
        m_tmpfolder = lblFolder.Text
        'Do until a valid folder with .zip files is found.
        m_found = 1 'Initialize to exit loop on reading folder...see Getroms().
        Do While m_found = 1
            If mFolderBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
                lblFolder.Text = mFolderBrowser.SelectedPath
                GetRoms()
                If m_found = 0 Then
                    m_romfolder = mFolderBrowser.SelectedPath
                    My.Settings.sArchivePath = m_romfolder
                Else
                    MsgBox("This Folder Does Not Contain Any Roms") 'If no .zip files in folder loop and choose a new one.
                End If
            Else 'User Clicked Cancel Only
                ' After a cancel, lblFolder shows again the folder it showed before the dialog.
                lblFolder.Text = m_tmpfolder
                Exit Sub 'Exit function if the user clicks cancel.
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Scans the top level of the folder in lblFolder. Each .nds entry inside a valid zip or a .rar
    ''' becomes one DSroms item, so an archive holding two roms appears twice. The list is only
    ''' replaced once the first rom is found, as m_found describes.
    ''' </summary>
    Private Sub GetRoms()
        Try
            Dim diArch As New DirectoryInfo(lblFolder.Text)
            Dim aryFi As System.IO.FileInfo() = diArch.GetFiles()
            Dim fi As System.IO.FileInfo
            For Each fi In aryFi
                If fi.Name <> "." And fi.Name <> ".." Then 'Skip directories that are not files
                    ' Only the .zip and .rar extensions are looked at. Any other file is passed
                    ' over without being opened.
                    z_path = lblFolder.Text & "\" & fi.Name
                    If UCase(Strings.Right(z_path, 4)) = ".ZIP" Then
                        If Ionic.Zip.ZipFile.IsZipFile(z_path) Then
                            Dim z As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(z_path)
                            For Each Zitem As ZipEntry In z
                                ' If the file is an NDS rom, add it
                                If UCase(Strings.Right(Zitem.FileName, 4)) = ".NDS" Then
                                    If m_found = 1 Then
                                        zipFiles.Clear()
                                        m_found = 0
                                    End If
                                    zip = New DSroms(fi.Name)
                                    ' The rar branch below does not set archive itself, because
                                    ' the DSroms constructor already stores the archive file name.
                                    zip.archive = fi.Name
                                    zip.romfile = Zitem.FileName
                                    ' The uncompressed size in bytes is stored, and the size sort
                                    ' and the MB display both use it.
                                    zip.size = Zitem.UncompressedSize
                                    zipFiles.Add(zip)
                                End If
                                'Process each Rom within the archive
                            Next
                            ' The archive is disposed so its file is released once its entries
                            ' have been read.
                            z.Dispose()
                        End If
                    Else
                        If IsRar(z_path) Then
                            'Process RAR files
                            Try
                                r = New RARNET.Decompressor(z_path)
                                For Each item As RARNET.Decompressor.RAREntry In r.RARFiles
                                    ' If the file is an NDS rom, add it
                                    If UCase(Strings.Right(item.FileName, 4)) = ".NDS" Then
                                        If m_found = 1 Then
                                            zipFiles.Clear()
                                            m_found = 0
                                        End If
                                        zip = New DSroms(fi.Name)
                                        zip.romfile = item.FileName
                                        zip.size = item.UnpSize
                                        zipFiles.Add(zip)
                                    End If
                                Next
                            Catch ex As Exception

                            End Try
                        Else
                            ' File Type not recognized skip it
                        End If
                    End If
                End If
            Next
            SortRoms() 'Sort Per user settings
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds lbDSfiles from zipFiles after sorting it by archive name or by uncompressed size,
    ''' so that list box indexes match zipFiles indexes again.
    ''' </summary>
    Private Sub SortRoms()
        lbDSfiles.Items.Clear()
        If mSortA = "name" Then zipFiles.Sort(Function(x, y) x.archive.CompareTo(y.archive)) Else zipFiles.Sort(Function(x, y) x.size.CompareTo(y.size)) 'Sort by user choice, name or size.
        For Each z As DSroms In zipFiles
            lbDSfiles.Items.Add(z.archive)
        Next
    End Sub

    Private Sub btnOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFolder.Click
        ReadFolder() 'Read folder, check files contents
    End Sub

    Private Sub btnReadCart_Click(sender As Object, e As EventArgs) Handles btnReadCart.Click
        If mCartBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then
            lblCPath.Text = mCartBrowser.SelectedPath
            ReadCart()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds romFiles from the .nds files in the cart folder, then reads the drive's free space.
    ''' The path is saved to the settings only when every step has succeeded.
    ''' </summary>
    Private Sub ReadCart()
        Try
            Dim diCart As New DirectoryInfo(lblCPath.Text)
            Dim aryFiles As System.IO.FileInfo() = diCart.GetFiles()
            Dim fc As System.IO.FileInfo
            lbCart.Items.Clear()
            romFiles.Clear()
            For Each fc In aryFiles
                'If the file is an NDS rom, add it
                If UCase(Strings.Right(fc.Name, 3)) = "NDS" Then
                    cart = New DScart(fc.Name)
                    cart.size = fc.Length
                    romFiles.Add(cart)
                End If
            Next
            SortCart()
            ' The first two characters are taken as the drive, for example "E:" from "E:\roms",
            ' which assumes the path begins with a drive letter.
            m_cdrv = Strings.Left(lblCPath.Text, 2)
            mcart = My.Computer.FileSystem.GetDriveInfo(m_cdrv) 'Get free space on cart
            mfreespace = mcart.AvailableFreeSpace
            ShowSize()
            My.Settings.sCartPath = lblCPath.Text
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub SortCart() 'Roms on Cart
        lbCart.Items.Clear()
        ' Sorted either by file name or by size in bytes. lbCart is then filled in the same order.
        If mSortC = "name" Then romFiles.Sort(Function(x, y) x.romfile.CompareTo(y.romfile)) Else romFiles.Sort(Function(x, y) x.size.CompareTo(y.size)) 'Sort By filename or size
        For Each z As DScart In romFiles
            lbCart.Items.Add(z.romfile)
        Next
    End Sub

    ''' <summary>
    ''' Copies the rom selected in lbDSfiles out of its archive into the cart folder, unless a file
    ''' with the same name is already there. On success it adds the rom to romFiles and lbCart and
    ''' takes the copied file's size away from mfreespace.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        If lbDSfiles.SelectedIndex <> -1 And lblCPath.Text <> "None Selected" Then 'Make sure something is selected
            ' The selected index can be used directly on zipFiles only because SortRoms fills
            ' lbDSfiles in zipFiles order.
            mfiletocopy = zipFiles(lbDSfiles.SelectedIndex).romfile
            marchive = lblFolder.Text & "\" & lbDSfiles.SelectedItem.ToString
            maddsuccess = 0
            If My.Computer.FileSystem.FileExists(lblCPath.Text & "\" & mfiletocopy) = False Then
                mCopyPath = lblCPath.Text
                mCopyMode = 0
                CopyToCart()
                If maddsuccess = 1 Then
                    cart = New DScart(mfiletocopy)
                    ' The uncompressed size from the archive listing is used here, not the size of
                    ' the file read from the cart.
                    cart.size = zipFiles(lbDSfiles.SelectedIndex).size
                    romFiles.Add(cart)
                    ' The new item goes at the end of both romFiles and lbCart, so their order
                    ' stays the same until the next sort.
                    lbCart.Items.Add(mfiletocopy)
                    MessageBox.Show("Rom Has Been Added to Cart", "Added Successfully")
                End If
                ' If the copy failed, the cart file does not exist and the size lookup raises an
                ' error, which is shown here.
                Try
                    mfreespace = mfreespace - My.Computer.FileSystem.GetFileInfo(lblCPath.Text & "\" & mfiletocopy).Length
                    ShowSize()
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Else
                MessageBox.Show("Rom Already Exists on Cart", "File Already Exists")
            End If
        ElseIf lblCPath.Text = "None Selected" Then
            MessageBox.Show("You Must Select Cart Path First", "No Cart Path Selected")
        Else
            MessageBox.Show("Select a File to Add", "No File Selected")
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a zip or rar archive and decides from its contents how to install it.
    ''' When the firmware folder entry is found, everything is copied (mode 2). When update.evo is
    ''' found, that one file is copied (mode 0). That check comes second, so it wins when both
    ''' entries are present.
    ''' </summary>
    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        If lblCPath.Text <> "None Selected" Then
            If mFileBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then 'Select File dialog
                ' A marker value. If no known entry is found it is left unchanged, CopyToCart is
                ' not called, and the failure message is shown.
                mfiletocopy = "Not Update Archive"
                mCopyPath = lblCPath.Text
                marchive = mFileBrowser.FileName
                maddsuccess = 0
                mCopyMode = 0
                If Ionic.Zip.ZipFile.IsZipFile(marchive) Then 'add a file, or show files in zip and let user choose
                    Dim z1 As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(marchive)
                    If z1.ContainsEntry("_dstwo/dstwo.nds") Then
                        mfiletocopy = "_dstwo"
                        mCopyPath = lblCPath.Text & "_dstwo"
                        mCopyMode = 2 'Copy all from selected directory.
                    End If
                    If z1.ContainsEntry("update.evo") Then
                        mfiletocopy = "update.evo"
                        mCopyPath = lblCPath.Text
                        mCopyMode = 0
                    End If
                    z1.Dispose()
                    marchive = mFileBrowser.FileName
                Else
                    If IsRar(marchive) Then
                        Dim r As New RARNET.Decompressor(marchive)
                        Dim zitem As List(Of String) = New List(Of String)()
                        For Each item As RARNET.Decompressor.RAREntry In r.RARFiles
                            zitem.Add(item.FileName)
                        Next
                        ' Rar entry names are matched exactly against the list, unlike the zip
                        ' branch, which checks the full entry path.
                        If zitem.Contains("_dstwo") Then
                            mfiletocopy = "_dstwo"
                            mCopyPath = lblCPath.Text
                            mCopyMode = 2 'Copy all from selected directory.
                        End If

                        If zitem.Contains("update.evo") Then
                            mfiletocopy = "update.evo"
                            mCopyPath = lblCPath.Text
                            mCopyMode = 0
                        End If
                        marchive = mFileBrowser.FileName
                    End If
                End If

                If mfiletocopy <> "Not Update Archive" Then
                    CopyToCart()
                End If
                If maddsuccess = 1 Then
                    MessageBox.Show("Firmware Has Been Updated on Cart", "Added Successfully")
                Else
                    MessageBox.Show("Update Has Failed, Check Selected File", "Update Not Successful")
                End If
            End If 'closes the select file
        Else
            MessageBox.Show("You Must Select Cart Path First", "No Cart Path Selected")
        End If
    End Sub

    ''' <summary>
    ''' Works like btnUpdate_Click but looks for a cheat file, and always copies one file in mode 1.
    ''' In mode 1 CopyToCart joins the folder and the file name directly, which is why the zip
    ''' branch ends each target folder with a backslash.
    ''' </summary>
    Private Sub btnCheat_Click(sender As Object, e As EventArgs) Handles btnCheat.Click
        If lblCPath.Text <> "None Selected" Then
            If mFileBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then 'Select File dialog
                mfiletocopy = "Not Cheat Archive"
                mCopyPath = lblCPath.Text
                marchive = mFileBrowser.FileName
                maddsuccess = 0

                If Ionic.Zip.ZipFile.IsZipFile(marchive) Then 'add a file, or show files in zip and let user choose
                    Dim z1 As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(marchive)
                    If z1.ContainsEntry("usrcheat.dat") Then
                        mfiletocopy = "usrcheat.dat"
                        mCopyPath = lblCPath.Text & "_dstwo\"
                    End If
                    If z1.ContainsEntry("user.evoCheats") Then
                        mfiletocopy = "user.evoCheats"
                        mCopyPath = lblCPath.Text & "CycloDS\"
                    End If
                    z1.Dispose()
                Else
                    If IsRar(marchive) Then
                        Dim r As New RARNET.Decompressor(marchive)
                        Dim zitem As List(Of String) = New List(Of String)()
                        For Each item As RARNET.Decompressor.RAREntry In r.RARFiles
                            zitem.Add(item.FileName)
                        Next
                        If zitem.Contains("usrcheat.dat") Then
                            mfiletocopy = "usrcheat.dat"
                            mCopyPath = lblCPath.Text & "_dstwo"
                        End If
                        If zitem.Contains("user.evoCheats") Then
                            mfiletocopy = "user.evoCheats"
                            mCopyPath = lblCPath.Text & "cyclods"
                        End If
                    End If
                End If

                If mfiletocopy <> "Not Cheat Archive" Then
                    mCopyMode = 1
                    CopyToCart()
                End If
                If maddsuccess = 1 Then
                    MessageBox.Show("Cheat File Has Been Copied to Cart", "Added Successfully")
                Else
                    MessageBox.Show("Update Has Failed, Check Selected File", "Update Not Successful")
                End If
            End If 'closes the select file
        Else
            MessageBox.Show("You Must Select Cart Path First", "No Cart Path Selected")
        End If
    End Sub

    ''' <summary>
    ''' Extracts mfiletocopy, or the whole archive in mode 2, from marchive into mCopyPath, and sets
    ''' maddsuccess to 1 when it succeeds. A rar is unpacked straight to the target. A zip entry is
    ''' first extracted into a temporary romtemp folder under m_drv, then copied to the cart, and
    ''' the temporary copy is deleted. Every entry name is checked with IsInsideFolder before
    ''' anything is written.
    ''' </summary>
    Private Sub CopyToCart()
        lblAdding.Visible = True
        ' The work runs on the UI thread, so the form is repainted by hand to make lblAdding
        ' appear before the copy starts.
        Me.Refresh()
        If IsRar(marchive) Then
            Try
                r = New RARNET.Decompressor(marchive)
                ' In mode 2 every entry is checked before anything is unpacked, so one bad name
                ' stops the whole unpack and nothing is written.
                If mCopyMode = 2 Then
                    For Each item As RARNET.Decompressor.RAREntry In r.RARFiles
                        If Not IsInsideFolder(mCopyPath, item.FileName) Then
                            ' The IOException goes to the Catch below, which shows its message and
                            ' leaves maddsuccess at 0.
                            Throw New IOException("Invalid file name in archive: " & item.FileName)
                        End If
                    Next
                ElseIf Not IsInsideFolder(mCopyPath, mfiletocopy) Then
                    Throw New IOException("Invalid file name in archive: " & mfiletocopy)
                End If
                Select Case mCopyMode
                    Case 0
                        ' Modes 0 and 1 behave the same for rar archives. The folder joining that
                        ' tells them apart only applies to zip archives.
                        r.UnPack(mfiletocopy, mCopyPath)
                    Case 1
                        r.UnPack(mfiletocopy, mCopyPath)
                    Case 2
                        r.UnPackAll(mCopyPath)
                End Select

                maddsuccess = 1
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            If Ionic.Zip.ZipFile.IsZipFile(marchive) Then 'Code for zip files
                Dim z1 As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(marchive)
                For Each z1item As ZipEntry In z1
                    If mCopyMode <> 2 Then
                        ' Only the entry whose full path is exactly mfiletocopy is extracted, and
                        ' only if its name stays inside both the temporary folder and the target
                        ' folder.
                        If z1item.FileName = mfiletocopy AndAlso IsInsideFolder(m_drv & "windows\temp\romtemp", mfiletocopy) AndAlso IsInsideFolder(mCopyPath, mfiletocopy) Then
                            Try
                                ' Existing files of the same name in the temporary folder are
                                ' overwritten, so leftovers from an earlier run do not stop the
                                ' extraction.
                                z1item.Extract(m_drv & "windows\temp\romtemp", ExtractExistingFileAction.OverwriteSilently)
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                            Try
                                Select Case mCopyMode
                                    Case 0
                                        File.Copy(m_drv & "windows\temp\romtemp\" & mfiletocopy, mCopyPath & "\" & mfiletocopy, True)
                                    Case 1
                                        File.Copy(m_drv & "windows\temp\romtemp\" & mfiletocopy, mCopyPath & mfiletocopy, True)
                                End Select
                                ' This is only reached when File.Copy succeeded, so a failed
                                ' extraction or copy leaves the flag at 0.
                                maddsuccess = 1

                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                            Try
                                ' The temporary copy is removed whether or not the copy to the
                                ' cart succeeded.
                                My.Computer.FileSystem.DeleteFile(m_drv & "windows\temp\romtemp\" & mfiletocopy)
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try

                        End If
                    ElseIf IsInsideFolder(m_drv & "windows\temp\romtemp", z1item.FileName) Then
                        Try
                            z1item.Extract(m_drv & "windows\temp\romtemp", ExtractExistingFileAction.OverwriteSilently)
                        Catch ex As Exception
                            MsgBox("extract")
                        End Try
                    End If

                Next
                z1.Dispose()
            End If

            If mCopyMode = 2 Then
                'Copy _dstwo folder to cart
                Try
                    ' Only the _dstwo subfolder of the extracted tree is copied, merged over
                    ' mCopyPath with files overwritten, and then the whole temporary folder is
                    ' deleted.
                    My.Computer.FileSystem.CopyDirectory(m_drv & "windows\temp\romtemp\_dstwo", mCopyPath, True)
                    maddsuccess = 1
                    Directory.Delete(m_drv & "windows\temp\romtemp\", True)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If
        lblAdding.Visible = False
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' After a confirmation, deletes the file selected in lbCart from the cart folder, adds its
    ''' size back to mfreespace and removes it from romFiles and lbCart.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        If lbCart.SelectedIndex <> -1 And lblCPath.Text <> "None Selected" Then
            Dim myresult As DialogResult = MessageBox.Show("Delete Selected Rom from Cart?", "Delete Rom", MessageBoxButtons.YesNo)
            If myresult = System.Windows.Forms.DialogResult.Yes Then
                Dim x_file As String = lblCPath.Text & "\" & lbCart.SelectedItem.ToString
                If File.Exists(x_file) Then
                    ' The file's size is added to mfreespace before the delete, because it can no
                    ' longer be read afterwards. If the delete fails, the same amount is taken
                    ' away again.
                    mfreespace = mfreespace + My.Computer.FileSystem.GetFileInfo(x_file).Length
                    Try
                        File.Delete(x_file)
                    Catch ex As Exception
                        mfreespace = mfreespace - My.Computer.FileSystem.GetFileInfo(x_file).Length
                        MsgBox(ex.Message)
                        Exit Sub
                    End Try
                    ' Every romFiles entry with the selected name is removed, and this is done
                    ' before RemoveAt, which would change the selection.
                    romFiles.RemoveAll(Function(c) c.romfile = lbCart.Items(lbCart.SelectedIndex))
                    ' RemoveAt can raise lbCart_SelectedIndexChanged, and the flag makes that
                    ' handler skip its lookup once and clear the flag.
                    mIgnoreMe = True
                    lbCart.Items.RemoveAt(lbCart.SelectedIndex)
                    tbCRom.Text = ""
                    tbCRomSize.Text = ""
                    ShowSize()
                Else
                    MessageBox.Show("Selected Rom Not Found", "Error Not Found")
                End If
            End If
        ElseIf lblCPath.Text = "None Selected" Then
            MessageBox.Show("You Must Select Cart Path First", "No Cart Path Selected")
        Else
            MessageBox.Show("Select a File to Delete", "No File Selected")
        End If
    End Sub
    ''' <summary>
    ''' Copies every cart file whose name ends in "sav", in any case, to a folder the user picks,
    ''' overwriting files there. The chosen folder is saved to the settings only when at least one
    ''' file was copied.
    ''' </summary>
    Private Sub btnBackup_Click(sender As Object, e As EventArgs) Handles btnBackup.Click
        Dim fc As String
        If lblCPath.Text <> "None Selected" Then
            Dim c As Int32 = 0     'Count no of .sav files backed up
            'Backup .Sav files
            If My.Settings.sSavePath <> String.Empty Then 'Use Previous Save path if set.
                mSavBrowser.SelectedPath = My.Settings.sSavePath
            End If
            If mSavBrowser.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                mSaveFolder = mSavBrowser.SelectedPath
            Else
                Exit Sub
            End If
            If mSaveFolder <> String.Empty Then
                ' The cart folder and the backup folder must differ, because copying a file onto
                ' itself would fail.
                If lblCPath.Text <> mSaveFolder Then
                    lblAdding.Visible = True
                    Me.Refresh()
                    Try
                        Dim dirs() As String = Directory.GetFiles(lblCPath.Text)
                        For Each fi As String In dirs
                            If UCase(Strings.Right(fi, 3)) = "SAV" Then

                                fc = Path.GetFileName(fi)
                                Try
                                    ' A file that fails to copy is reported and skipped, and the
                                    ' loop goes on with the rest.
                                    File.Copy(fi, mSavBrowser.SelectedPath & "\" & fc, True)
                                    c = c + 1
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox(ex.Message)
                    End Try
                    lblAdding.Visible = False
                    If c > 0 Then
                        MessageBox.Show("All Save Files Backed Up", "Backup Complete")
                        My.Settings.sSavePath = mSaveFolder
                    Else
                        MessageBox.Show("No Saves Found on Cart", "Backup Aborted")
                    End If
                Else
                    MessageBox.Show("Source and Destination Paths Must Be Different", "Invalid Paths")
                End If
            End If
        Else
            MessageBox.Show("You Must Select Cart Path First", "No Cart Path Selected")
        End If
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Formats mfreespace in decimal units. For example, 2,500,000,000 bytes shows as "2.5GB",
    ''' 1,500,000 as "1.5MB", 1500 as "1.5KB", and 999 as "999Bytes". Zero and negative values fall
    ''' through to the bytes branch.
    ''' </summary>
    Private Sub ShowSize()
        If mfreespace > 999999999 Then
            tbFreeSpace.Text = CStr(Math.Round(mfreespace / 1000 / 1000 / 1000, 2)) & "GB"
        ElseIf mfreespace >= 1000000 And mfreespace <= 999999999 Then
            tbFreeSpace.Text = CStr(Math.Round(mfreespace / 1000 / 1000, 2)) & "MB"
        ElseIf mfreespace >= 1000 And mfreespace <= 999999 Then
            tbFreeSpace.Text = CStr(Math.Round(mfreespace / 1000, 2)) & "KB"
        Else
            tbFreeSpace.Text = CStr(mfreespace) & "Bytes"
        End If

    End Sub

    Private Sub lbDSfiles_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbDSfiles.SelectedValueChanged
        'Shows File size and rom name
        If lbDSfiles.SelectedIndex <> -1 Then
            ' The index is valid for zipFiles because lbDSfiles is filled in zipFiles order.
            tbFRom.Text = zipFiles(lbDSfiles.SelectedIndex).romfile
            ' Binary units are used here, unlike ShowSize. For example, 134,217,728 bytes divided
            ' by 1024 twice shows as "128MB".
            tbRomSize.Text = CStr(zipFiles(lbDSfiles.SelectedIndex).size / 1024 / 1024) & "MB"
        End If
    End Sub

    ''' <summary>
    ''' Looks up the first archive rom whose path contains the selected cart file name, so
    ''' "game.nds" also matches "roms/game.nds", and shows that archive and its size.
    ''' </summary>
    Private Sub lbCart_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbCart.SelectedIndexChanged
        Dim x As DSroms
        If mIgnoreMe = False And lbCart.SelectedIndex <> -1 Then
            x = (From y In zipFiles Where y.romfile.Contains(lbCart.SelectedItem.ToString) Select y).FirstOrDefault
            If x IsNot Nothing Then
                tbCRom.Text = x.archive
                tbCRomSize.Text = CStr(x.size / 1024 / 1024) & "MB"
            Else
                tbCRom.Text = "Archive Not Found"
            End If
        Else
            ' Reached when mIgnoreMe was set or nothing is selected. The flag is cleared in both
            ' cases, so only the next event is skipped.
            mIgnoreMe = False
        End If
    End Sub

    Private Sub lbDSfiles_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles lbDSfiles.MouseHover
        ToolTip1.SetToolTip(Me.lbDSfiles, "Click an Archive to Display the Rom")
    End Sub

    Private Sub lbCart_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles lbCart.MouseHover
        ToolTip1.SetToolTip(Me.lbCart, "Click a Rom to Display the Archive")
    End Sub

    'Version Functions
    Public Function GetOSVersion() As String
        ' Maps the platform and the version numbers to a label. Every Win32NT major version 6
        ' gives one label, and major versions above 6 give "Unknown".
        Select Case Environment.OSVersion.Platform

            Case PlatformID.Win32NT
                Select Case Environment.OSVersion.Version.Major
                    Case 3
                        Return "NT 3.51"
                    Case 4
                        Return "NT 4.0"
                    Case 5
                        Select Case Environment.OSVersion.Version.Minor
                            Case 0
                                Return "Win2000"
                            Case 1
                                Return "WinXP"
                            Case 2
                                Return "Win2003"
                            Case Else
                                Return "Unknown"
                        End Select
                    Case 6
                        Return "Vista/Win2008Server"
                    Case Else
                        Return "Unknown"
                End Select

            Case PlatformID.WinCE
                Return "Win CE"

            Case Else
                Return "Unknown"
        End Select
    End Function

    'Function to determine screen resolution
    Public Function ScreenResolution() As String
        ' Only the primary screen is measured, and its full bounds are used, taskbar included.
        Dim ScreenWidth As Integer = Screen.PrimaryScreen.Bounds.Width
        Dim ScreenHeight As Integer = Screen.PrimaryScreen.Bounds.Height
        Return ScreenWidth & "," & ScreenHeight
    End Function

    'Determines if a relative name from an archive stays within the given folder
    Private Function IsInsideFolder(folder As String, name As String) As Boolean
        Try
            Dim root As String = Path.GetFullPath(folder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar) & Path.DirectorySeparatorChar
            Dim target As String = Path.GetFullPath(Path.Combine(folder, name))
            Return target.StartsWith(root, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            ' A name that Path.GetFullPath cannot handle, such as one with invalid characters,
            ' counts as outside the folder.
            Return False
        End Try
    End Function

    'Determines if an archive is rar or zip
    Public Function IsRar(x_file As String) As Boolean
        If UCase(Strings.Right(x_file, 4)) = ".RAR" Then
            Return True
        Else
        End If
    End Function

    Private Sub btnASortName_Click(sender As Object, e As EventArgs) Handles btnASortName.Click
        mSortA = "name"
        SortRoms()
    End Sub

    Private Sub btnASortSize_Click(sender As Object, e As EventArgs) Handles btnASortSize.Click
        mSortA = "size"
        SortRoms()
    End Sub

    Private Sub btnRSortName_Click(sender As Object, e As EventArgs) Handles btnRSortName.Click
        ' Cart sorting only runs once a cart folder has been chosen. Archive sorting has no such
        ' check.
        If lblCPath.Text <> "None Selected" Then
            mSortC = "name"
            SortCart()
        End If
    End Sub

    Private Sub btnRSortSize_Click(sender As Object, e As EventArgs) Handles btnRSortSize.Click
        If lblCPath.Text <> "None Selected" Then
            mSortC = "size"
            SortCart()
        End If
    End Sub

    Private Sub btnDefaults_Click(sender As Object, e As EventArgs) Handles btnDefaults.Click
        If frmDefaults.Visible = False Then frmDefaults.ShowDialog()
    End Sub

    'For Color Change
    Private Sub btnColor_Click(sender As Object, e As EventArgs) Handles btnColor.Click
        ColorDialog1.FullOpen = True
        ' The dialog opens on the saved color, and a new color is saved only when the user
        ' confirms with OK.
        ColorDialog1.Color = My.Settings.sColor
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.BackColor = ColorDialog1.Color
            My.Settings.sColor = ColorDialog1.Color
        End If
    End Sub

    ''' <summary>
    ''' Clears every saved setting. The default Color value equals Nothing, so the next Load keeps
    ''' the Beige background.
    ''' </summary>
    Private Sub btnTestClear_Click(sender As Object, e As EventArgs) Handles btnTestClear.Click
        My.Settings.sArchivePath = String.Empty
        My.Settings.sCartPath = String.Empty
        My.Settings.sSavePath = String.Empty
        Dim nullColor As Color
        My.Settings.sColor = nullColor
    End Sub

    ''' <summary>
    ''' One rom found in an archive: the archive's file name, the rom entry's path inside the
    ''' archive, and its uncompressed size in bytes. GetRoms fills romfile and size after
    ''' construction.
    ''' </summary>
    Public Class DSroms
        Public archive As String
        Public romfile As String
        Public size As Int64

        Public Sub New(ByVal archive As String)
            Me.archive = archive
            Me.romfile = romfile
            Me.size = size
        End Sub

    End Class

    ''' <summary>
    ''' One rom file on the cart, with its name and its size in bytes. It is kept separate from
    ''' DSroms so the cart list can be sorted on its own. ReadCart and btnAdd_Click set size after
    ''' construction.
    ''' </summary>
    Public Class DScart 'New class for sorting cart contents seperately for a different sort order.
        Private _romfile As String
        Public Property romfile() As String ' For property getter and setter of romfile
            Get
                Return _romfile
            End Get 'End property getter romfile
            Set(value As String)
                _romfile = value
            End Set
        End Property ' End Property romfile
        Private _size As Int64
        Public Property size() As Int64 ' Property getter and setter for size.
            Get
                Return _size
            End Get
            Set(value As Int64)
                _size = value
            End Set
        End Property
        Public Sub New(ByVal _romfile As String) ' Constructor
            Me.romfile = _romfile
            Me.size = _size
        End Sub
    End Class

End Class
