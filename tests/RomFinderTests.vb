Imports DS_Catalog

Public Class RomFinderTests

    <Fact> Sub StartListsTheArchivesAndTheCartAndAddsFromARar()
        ' The trailing slash lets later assertions build cart file paths by plain concatenation,
        ' such as cart & "beta.nds".
        Dim cart As String = Temp() & "/"
        Files(cart, "old.nds", 3000, "notes.txt", 10)
        Dim f As RomFinder = Start(Roms(), cart)
        ' Archives are listed by file name in alphabetical order, and the RAR is read through the
        ' Decompressor class just like the zip.
        Assert.Equal({"alpha.zip", "beta.rar"}, f.lbDSfiles.Items.Cast(Of String))
        ' Only the .nds file is listed; notes.txt in the same folder is left out.
        Assert.Equal({"old.nds"}, f.lbCart.Items.Cast(Of String))
        Assert.Matches("^[0-9.]+(GB|MB|KB|Bytes)$", f.tbFreeSpace.Text)
        ' Index 1 is beta.rar, so Add has to unpack a RAR. The single OK answers the success
        ' message box.
        f.lbDSfiles.SelectedIndex = 1
        Answer(DialogResult.OK)
        f.btnAdd.PerformClick()
        Assert.Equal("Added Successfully: Rom Has Been Added to Cart", Said())
        Assert.Equal(1000, New FileInfo(cart & "beta.nds").Length)
        ' The added rom is appended after old.nds rather than placed in sorted order.
        Assert.Equal({"old.nds", "beta.nds"}, f.lbCart.Items.Cast(Of String))
    End Sub

    <Fact> Sub ReadFolderListsEachRomAndKeepsOnlyAFolderWithRoms()
        ' The answer is queued before Start because an empty archive path makes the window open a
        ' folder browser while it is being shown. Cancel leaves the folder label empty.
        Answer(DialogResult.Cancel)
        Dim f As RomFinder = Start("", "")
        Assert.Equal("Browse For Folder: ", Said())
        Assert.Equal("", f.lblFolder.Text)
        Dim two As String = Temp(), none As String = Temp()
        ' Both b.NDS and a.nds are counted, so the extension test ignores case. The readme.txt
        ' entry is not counted.
        Zip(Path.Combine(two, "two.zip"), "a.nds", 1, "b.NDS", 1, "readme.txt", 1)
        Files(none, "c.nds", 1)
        ' Setting SelectedPath ahead of time means an OK answer returns this folder without
        ' anything being typed into the dialog.
        Dim folders As FolderBrowserDialog = Field(Of FolderBrowserDialog)(f, "mFolderBrowser")
        folders.SelectedPath = two
        Answer(DialogResult.OK)
        f.btnOpenFolder.PerformClick()
        ' Each rom adds its archive's name to the list, so a zip holding two roms appears twice.
        Assert.Equal({"two.zip", "two.zip"}, f.lbDSfiles.Items.Cast(Of String))
        Assert.Equal(two, DS_Catalog.My.Settings.sArchivePath)
        folders.SelectedPath = none
        ' The three answers cover, in order, the folder browser, the message saying the folder has
        ' no roms, and the browser shown again, which is cancelled.
        Answer(DialogResult.OK, DialogResult.OK, DialogResult.Cancel)
        f.btnOpenFolder.PerformClick()
        ' The message box title is matched loosely because it differs between runs. The browser
        ' reopens right after the refusal.
        Assert.Matches("^Browse For Folder: [^|]* \| [^|]*: This Folder Does Not Contain Any Roms \| Browse For Folder: $", Said())
        ' Because the second browser was cancelled, both the saved setting and the label keep the
        ' previous folder.
        Assert.Equal(two, DS_Catalog.My.Settings.sArchivePath)
        Assert.Equal(two, f.lblFolder.Text)
    End Sub

    ''' <summary>
    ''' alpha.zip holds 2,097,152 bytes and beta.rar holds 1,000 bytes, so sorting by size reverses
    ''' the name order.
    ''' </summary>
    <Fact> Sub ArchiveListSortsAndShowsTheSelectedRom()
        Dim f As RomFinder = Start(Roms(), "")
        f.lbDSfiles.SelectedIndex = 0
        ' The size box shows the 2,097,152-byte alpha.nds as 2MB.
        Assert.Equal({"alpha.nds", "2MB"}, {f.tbFRom.Text, f.tbRomSize.Text})
        f.btnASortSize.PerformClick()
        Assert.Equal({"beta.rar", "alpha.zip"}, f.lbDSfiles.Items.Cast(Of String))
        ' The index refers to the list as it now stands, so after the size sort index 1 is
        ' alpha.zip.
        f.lbDSfiles.SelectedIndex = 1
        Assert.Equal({"alpha.nds", "2MB"}, {f.tbFRom.Text, f.tbRomSize.Text})
        f.btnASortName.PerformClick()
        Assert.Equal({"alpha.zip", "beta.rar"}, f.lbDSfiles.Items.Cast(Of String))
    End Sub

    <Fact> Sub ReadCartListsItsRomsAndFreeSpaceAndKeepsThePath()
        Dim f As RomFinder = Start(Roms(), "")
        Dim cart As String = Temp()
        Files(cart, "b.nds", 1000, "a.NDS", 3000, "a.sav", 5)
        Field(Of FolderBrowserDialog)(f, "mCartBrowser").SelectedPath = cart
        Answer(DialogResult.OK)
        f.btnReadCart.PerformClick()
        ' Only the two roms are listed, sorted by name, while a.sav is left out.
        Assert.Equal({"a.NDS", "b.nds"}, f.lbCart.Items.Cast(Of String))
        Assert.Equal(cart, DS_Catalog.My.Settings.sCartPath)
        ' Free space can change between the two reads, so a drift of up to 10,000,000 bytes is
        ' allowed.
        Assert.Equal(New DriveInfo(cart).AvailableFreeSpace, Field(Of Long)(f, "mfreespace"), 10000000.0)
        ' These cases trace the unit steps, which are powers of 1000: 1,500,000,000 becomes 1.5GB;
        ' 999,999,999 divided by 1,000,000 is 999.999999, which rounds to 1000MB and stays in MB;
        ' 2,345,678 becomes 2.35MB, at two decimals; 1,500 becomes 1.5KB; and 999 stays in Bytes.
        For Each shown In {(1500000000L, "1.5GB"), (999999999L, "1000MB"), (2345678L, "2.35MB"), (1500L, "1.5KB"), (999L, "999Bytes")}
            f.GetType().GetField("mfreespace", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, shown.Item1)
            f.GetType().GetMethod("ShowSize", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, Nothing)
            Assert.Equal(shown.Item2, f.tbFreeSpace.Text)
        Next
    End Sub

    <Fact> Sub CartSortsOnlyOnceACartIsSet()
        Dim f As RomFinder = Start(Roms(), "")
        ' With no cart path set, the name sort leaves this hand-added entry unchanged.
        f.lbCart.Items.Add("typed.nds")
        f.btnRSortName.PerformClick()
        Assert.Equal({"typed.nds"}, f.lbCart.Items.Cast(Of String))
        Dim cart As String = Temp()
        Files(cart, "a.nds", 3000, "b.nds", 1000)
        ' A fresh Start is needed so that the window reads a cart path and lists the cart files.
        f = Start(Roms(), cart)
        f.btnRSortSize.PerformClick()
        ' Sorting by size puts the 1,000-byte b.nds ahead of the 3,000-byte a.nds.
        Assert.Equal({"b.nds", "a.nds"}, f.lbCart.Items.Cast(Of String))
        f.btnRSortName.PerformClick()
        Assert.Equal({"a.nds", "b.nds"}, f.lbCart.Items.Cast(Of String))
    End Sub

    <Fact> Sub SelectingACartRomShowsItsArchive()
        Dim cart As String = Temp()
        Files(cart, "alpha.nds", 10, "other.nds", 10)
        Dim f As RomFinder = Start(Roms(), cart)
        ' The cart's alpha.nds is matched with alpha.zip in the archive list, and that archive's
        ' 2MB rom size is shown.
        f.lbCart.SelectedIndex = 0
        Assert.Equal({"alpha.zip", "2MB"}, {f.tbCRom.Text, f.tbCRomSize.Text})
        f.lbCart.SelectedIndex = 1
        ' other.nds has no archive in the list, so a fixed text is shown in place of an archive
        ' name.
        Assert.Equal("Archive Not Found", f.tbCRom.Text)
    End Sub

    <Fact> Sub AddCopiesTheRomAndRefusesWhatItCannotAdd()
        Answer(DialogResult.OK)
        ' The window opens with no cart path, so Add refuses and its message is answered with OK.
        Start(Roms(), "").btnAdd.PerformClick()
        Assert.Equal("No Cart Path Selected: You Must Select Cart Path First", Said())
        ' The cart is a subfolder, so an entry name that climbs one level would land inside the
        ' temp folder, where the test can check for it.
        Dim archives As String = Roms(), cart As String = Directory.CreateDirectory(Path.Combine(Temp(), "cart")).FullName
        ' evil.zip sorts after alpha.zip and beta.rar, so it takes index 2 in the list.
        Zip(Path.Combine(archives, "evil.zip"), "../evil.nds", 10)
        Dim f As RomFinder = Start(archives, cart)
        Answer(DialogResult.OK)
        f.btnAdd.PerformClick()
        Assert.Equal("No File Selected: Select a File to Add", Said())
        ' The free space is recorded here so the test can check that it drops by exactly the rom's
        ' size.
        Dim free As Long = Field(Of Long)(f, "mfreespace")
        f.lbDSfiles.SelectedIndex = 0
        Answer(DialogResult.OK)
        f.btnAdd.PerformClick()
        Assert.Equal(2097152, New FileInfo(Path.Combine(cart, "alpha.nds")).Length)
        Assert.Equal({"alpha.nds"}, f.lbCart.Items.Cast(Of String))
        Assert.Equal(free - 2097152, Field(Of Long)(f, "mfreespace"))
        Answer(DialogResult.OK)
        ' A second Add of the same rom is refused because alpha.nds already exists on the cart.
        f.btnAdd.PerformClick()
        Assert.Equal("File Already Exists: Rom Already Exists on Cart", Said())
        f.lbDSfiles.SelectedIndex = 2
        Answer(DialogResult.OK)
        f.btnAdd.PerformClick()
        ' Nothing is written in the cart's parent folder, and the cart list is unchanged.
        Assert.False(File.Exists(Path.Combine(cart, "..", "evil.nds")))
        Assert.Equal({"alpha.nds"}, f.lbCart.Items.Cast(Of String))
    End Sub

    <Fact> Sub DeleteRemovesTheRomOnlyAfterYes()
        Dim cart As String = Temp()
        Files(cart, "a.nds", 3000, "b.nds", 10)
        Dim f As RomFinder = Start(Roms(), cart)
        Dim free As Long = Field(Of Long)(f, "mfreespace")
        f.lbCart.SelectedIndex = 0
        ' No answers the confirmation box, and the file stays on the cart.
        Answer(DialogResult.No)
        f.btnDelete.PerformClick()
        Assert.True(File.Exists(Path.Combine(cart, "a.nds")))
        Answer(DialogResult.Yes)
        f.btnDelete.PerformClick()
        Assert.False(File.Exists(Path.Combine(cart, "a.nds")))
        Assert.Equal({"b.nds"}, f.lbCart.Items.Cast(Of String))
        ' Deleting the 3,000-byte a.nds adds exactly 3,000 to the recorded free space.
        Assert.Equal(free + 3000, Field(Of Long)(f, "mfreespace"))
        ' The file is removed outside the program, so the list still shows b.nds. Yes confirms the
        ' delete, and OK answers the not-found error that follows.
        File.Delete(Path.Combine(cart, "b.nds"))
        f.lbCart.SelectedIndex = 0
        Answer(DialogResult.Yes, DialogResult.OK)
        f.btnDelete.PerformClick()
        Assert.EndsWith("Error Not Found: Selected Rom Not Found", Said())
    End Sub

    <Fact> Sub BackupCopiesTheSavesAndRemembersTheFolder()
        Dim cart As String = Temp(), backup As String = Temp()
        Files(cart, "a.sav", 5, "b.SAV", 6, "c.nds", 7)
        Dim f As RomFinder = Start(Roms(), cart)
        Dim saves As FolderBrowserDialog = Field(Of FolderBrowserDialog)(f, "mSavBrowser")
        saves.SelectedPath = cart
        ' The first OK answers the save-folder browser and the second answers the message box. A
        ' destination equal to the cart is refused.
        Answer(DialogResult.OK, DialogResult.OK)
        f.btnBackup.PerformClick()
        Assert.EndsWith("Invalid Paths: Source and Destination Paths Must Be Different", Said())
        saves.SelectedPath = backup
        Answer(DialogResult.OK, DialogResult.OK)
        f.btnBackup.PerformClick()
        ' Only the .sav files are copied, with any case of the extension, and c.nds is skipped.
        Assert.Equal({"a.sav", "b.SAV"}, Directory.GetFiles(backup).Select(AddressOf Path.GetFileName).OrderBy(Function(n) n))
        Assert.Equal(backup, DS_Catalog.My.Settings.sSavePath)
        ' With the cart emptied, the backup finds no saves and is stopped.
        Array.ForEach(Directory.GetFiles(cart, "*.*"), AddressOf File.Delete)
        Answer(DialogResult.OK, DialogResult.OK)
        f.btnBackup.PerformClick()
        Assert.EndsWith("Backup Aborted: No Saves Found on Cart", Said())
    End Sub

    'Opens archive through the file dialog that button shows, and returns what the program said
    Private Function Open(f As RomFinder, button As Button, archive As String) As String
        ' Pick clicks the dialog's accept button, so the dialog returns with this preset file. The
        ' following OK answers the result message.
        Field(Of OpenFileDialog)(f, "mFileBrowser").FileName = archive
        Answer(Pick, DialogResult.OK)
        button.PerformClick()
        Return Said()
    End Function

    <Fact> Sub FirmwarePutsTheUpdateOnTheCart()
        Dim cart As String = Temp() & "/", updates As String = Temp()
        ' Each archive differs in which of the two update files it holds, and the last one holds
        ' none.
        Zip(Path.Combine(updates, "dstwo.zip"), "_dstwo/dstwo.nds", 100)
        Zip(Path.Combine(updates, "evo.zip"), "update.evo", 200)
        Zip(Path.Combine(updates, "other.zip"), "readme.txt", 1)
        Zip(Path.Combine(updates, "both.zip"), "_dstwo/dstwo.nds", 100, "update.evo", 300)
        Dim f As RomFinder = Start(Roms(), cart)
        Assert.EndsWith("Firmware Has Been Updated on Cart", Open(f, f.btnUpdate, Path.Combine(updates, "dstwo.zip")))
        Assert.Equal(100, New FileInfo(cart & "_dstwo/dstwo.nds").Length)
        Assert.EndsWith("Firmware Has Been Updated on Cart", Open(f, f.btnUpdate, Path.Combine(updates, "evo.zip")))
        Assert.Equal(200, New FileInfo(cart & "update.evo").Length)
        Assert.EndsWith("Firmware Has Been Updated on Cart", Open(f, f.btnUpdate, Path.Combine(updates, "both.zip")))
        ' both.zip overwrites update.evo with its 300-byte copy, and dstwo.nds keeps its _dstwo
        ' folder instead of being written to the cart root.
        Assert.Equal(300, New FileInfo(cart & "update.evo").Length)
        Assert.False(File.Exists(cart & "dstwo.nds"))
        Assert.EndsWith("Firmware Has Been Updated on Cart", Open(f, f.btnUpdate, Data("dstwo.rar")))
        ' The dstwo.nds held in dstwo.rar is 700 bytes long, so its size shows that the RAR copy
        ' replaced the one from the zip.
        Assert.Equal(700, New FileInfo(cart & "_dstwo/dstwo.nds").Length)
        Assert.EndsWith("Update Has Failed, Check Selected File", Open(f, f.btnUpdate, Path.Combine(updates, "other.zip")))
    End Sub

    <Fact> Sub CheatsPutTheCheatFileOnTheCart()
        Dim cart As String = Temp() & "/", cheats As String = Temp()
        Zip(Path.Combine(cheats, "usr.zip"), "usrcheat.dat", 10)
        Zip(Path.Combine(cheats, "evo.zip"), "user.evoCheats", 20)
        Zip(Path.Combine(cheats, "other.zip"), "readme.txt", 1)
        ' The CycloDS folder is created before the window starts.
        Directory.CreateDirectory(cart & "CycloDS")
        Dim f As RomFinder = Start(Roms(), cart)
        Assert.EndsWith("Cheat File Has Been Copied to Cart", Open(f, f.btnCheat, Data("dstwo.rar")))
        ' The usrcheat.dat held in dstwo.rar is 7 bytes long, and it goes under _dstwo.
        Assert.Equal(7, New FileInfo(cart & "_dstwo/usrcheat.dat").Length)
        Assert.EndsWith("Cheat File Has Been Copied to Cart", Open(f, f.btnCheat, Path.Combine(cheats, "usr.zip")))
        Assert.Equal(10, New FileInfo(cart & "_dstwo/usrcheat.dat").Length)
        Assert.EndsWith("Cheat File Has Been Copied to Cart", Open(f, f.btnCheat, Path.Combine(cheats, "evo.zip")))
        ' user.evoCheats goes into the CycloDS folder.
        Assert.Equal(20, New FileInfo(cart & "CycloDS/user.evoCheats").Length)
        Assert.EndsWith("Update Has Failed, Check Selected File", Open(f, f.btnCheat, Path.Combine(cheats, "other.zip")))
    End Sub

    <Fact> Sub ChangeColorIsKeptForTheNextStart()
        Dim f As RomFinder = Start(Roms(), "")
        ' Choose sets the dialog's colour and then closes it with OK.
        Answer(Choose(f.ColorDialog1, Color.Teal))
        f.btnColor.PerformClick()
        Assert.Equal({Color.Teal, Color.Teal}, {f.BackColor, DS_Catalog.My.Settings.sColor})
        ' A new Start reads the saved colour.
        Assert.Equal(Color.Teal, Start(Roms(), "").BackColor)
    End Sub

    <Fact> Sub MenuBarRunsTheButtonsJobs()
        Dim updates As String = Temp()
        Zip(Path.Combine(updates, "evo.zip"), "update.evo", 200)
        Dim f As RomFinder = Start(Roms(), Temp() & "/")
        Field(Of OpenFileDialog)(f, "mFileBrowser").FileName = Path.Combine(updates, "evo.zip")
        ' The answers follow the six menu items in order: OK, OK, Cancel, Pick and OK, Pick and
        ' OK, and then Cancel for the colour dialog.
        Answer(DialogResult.OK, DialogResult.OK, DialogResult.Cancel, Pick, DialogResult.OK, Pick, DialogResult.OK, DialogResult.Cancel)
        Dim menu As MenuStrip = Field(Of MenuStrip)(f, "mMenuBar")
        ' Each item is clicked in turn, so the dialogs it opens come in the same order as the
        ' queued answers.
        For i As Integer = 0 To 5
            menu.Items(i).PerformClick()
        Next
        ' The fifth item opens the same file dialog on evo.zip and reports failure.
        Assert.Equal("No File Selected: Select a File to Add | No File Selected: Select a File to Delete | Browse For Folder:  | " &
                     "Select Firmware File:  | Added Successfully: Firmware Has Been Updated on Cart | " &
                     "Select Firmware File:  | Update Not Successful: Update Has Failed, Check Selected File | Color: ", Said())
        ' The seventh item closes and disposes of the main window.
        menu.Items(6).PerformClick()
        Assert.True(f.IsDisposed)
    End Sub
End Class
