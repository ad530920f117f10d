Imports DS_Catalog

Public Class StartTests

    ''' <summary>
    ''' The defaults window shows the saved paths. A colour change there also recolours the main
    ''' window and the setting, Reset returns all three to Beige, and Clear empties the paths and
    ''' resets the colour.
    ''' </summary>
    <Fact> Sub DefaultsWindowShowsAndChangesTheSettings()
        Dim archives As String = Roms(), cart As String = Temp()
        Dim main As RomFinder = Start(archives, cart)
        ' The save path is set after the main window opens but before the defaults window is
        ' shown, and the defaults window still shows it.
        DS_Catalog.My.Settings.sSavePath = "/saves"
        Dim d As frmDefaults = DS_Catalog.My.Forms.frmDefaults
        d.Show()
        Assert.Equal({archives, cart, "/saves"}, {d.tbAfolder.Text, d.tbCFolder.Text, d.tbSaveFolder.Text})
        Answer(Choose(d.ColorDialog1, Color.Red))
        d.btnColor.PerformClick()
        Assert.Equal({Color.Red, Color.Red, Color.Red}, {d.BackColor, main.BackColor, DS_Catalog.My.Settings.sColor})
        d.btnReset.PerformClick()
        Assert.Equal({Color.Beige, Color.Beige, Color.Beige}, {d.BackColor, main.BackColor, DS_Catalog.My.Settings.sColor})
        DS_Catalog.My.Settings.sColor = Color.Red
        d.btnClear.PerformClick()
        Assert.Equal({"", "", "", "Beige"}, {DS_Catalog.My.Settings.sArchivePath, DS_Catalog.My.Settings.sCartPath, DS_Catalog.My.Settings.sSavePath, DS_Catalog.My.Settings.sColor.Name})
        d.Close()
    End Sub

    <Fact> Sub QuitWritesTheSettingsThatTheNextStartRestores()
        Dim archives As String = Roms(), cart As String = Temp()
        DS_Catalog.My.Forms.RomFinder = Nothing
        DS_Catalog.My.Settings.sArchivePath = archives
        DS_Catalog.My.Settings.sCartPath = cart
        DS_Catalog.My.Settings.sColor = Color.Teal
        ' Main blocks until the window closes, so a timer clicks Quit once the loop is running.
        Dim quit As New Timer With {.Interval = 300, .Enabled = True}
        AddHandler quit.Tick, Sub()
                                  quit.Stop()
                                  DS_Catalog.My.Forms.RomFinder.btnQuit.PerformClick()
                              End Sub
        DS_Catalog.My.MyApplication.Main({})
        ' These values are overwritten in memory. Reload then restores what Quit saved, so the
        ' restored values show the settings were written.
        DS_Catalog.My.Settings.sArchivePath = ""
        DS_Catalog.My.Settings.sCartPath = ""
        DS_Catalog.My.Settings.sColor = Color.Red
        DS_Catalog.My.Settings.Reload()
        Dim f As RomFinder = DS_Catalog.My.Forms.RomFinder
        f.Show()
        Assert.Equal({archives, cart, "Teal"}, {f.lblFolder.Text, f.lblCPath.Text, f.BackColor.Name})
    End Sub
End Class
