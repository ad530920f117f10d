<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RomFinder
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lbDSfiles = New System.Windows.Forms.ListBox()
        Me.btnOpenFolder = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbFRom = New System.Windows.Forms.TextBox()
        Me.tbCRom = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnReadCart = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.btnASortName = New System.Windows.Forms.Button()
        Me.btnASortSize = New System.Windows.Forms.Button()
        Me.btnRSortName = New System.Windows.Forms.Button()
        Me.btnRSortSize = New System.Windows.Forms.Button()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.btnColor = New System.Windows.Forms.Button()
        Me.btnCheat = New System.Windows.Forms.Button()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.lblPath = New System.Windows.Forms.Label()
        Me.Title1 = New System.Windows.Forms.Label()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.lblTitle2 = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.lbCart = New System.Windows.Forms.ListBox()
        Me.lblCart = New System.Windows.Forms.Label()
        Me.lblCPath = New System.Windows.Forms.Label()
        Me.tbFreeSpace = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbRomSize = New System.Windows.Forms.TextBox()
        Me.tbCRomSize = New System.Windows.Forms.TextBox()
        Me.lblAdding = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnDefaults = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.btnTestClear = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbDSfiles
        '
        Me.lbDSfiles.FormattingEnabled = True
        Me.lbDSfiles.HorizontalScrollbar = True
        Me.lbDSfiles.ItemHeight = 18
        Me.lbDSfiles.Location = New System.Drawing.Point(22, 130)
        Me.lbDSfiles.Margin = New System.Windows.Forms.Padding(4)
        Me.lbDSfiles.Name = "lbDSfiles"
        Me.lbDSfiles.Size = New System.Drawing.Size(382, 256)
        Me.lbDSfiles.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.lbDSfiles, "Click an Archive to Display the Rom")
        '
        'btnOpenFolder
        '
        Me.btnOpenFolder.Location = New System.Drawing.Point(145, 98)
        Me.btnOpenFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.btnOpenFolder.Name = "btnOpenFolder"
        Me.btnOpenFolder.Size = New System.Drawing.Size(112, 28)
        Me.btnOpenFolder.TabIndex = 1
        Me.btnOpenFolder.Text = "Read Folder"
        Me.ToolTip1.SetToolTip(Me.btnOpenFolder, "Read Archives from Hard Drive")
        Me.btnOpenFolder.UseVisualStyleBackColor = True
        '
        'btnQuit
        '
        Me.btnQuit.Location = New System.Drawing.Point(804, 340)
        Me.btnQuit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(122, 28)
        Me.btnQuit.TabIndex = 4
        Me.btnQuit.Text = "Quit"
        Me.ToolTip1.SetToolTip(Me.btnQuit, "Quit Program")
        Me.btnQuit.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 108)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 18)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Archived Roms:"
        '
        'tbFRom
        '
        Me.tbFRom.Location = New System.Drawing.Point(22, 420)
        Me.tbFRom.Name = "tbFRom"
        Me.tbFRom.Size = New System.Drawing.Size(304, 26)
        Me.tbFRom.TabIndex = 13
        '
        'tbCRom
        '
        Me.tbCRom.Location = New System.Drawing.Point(411, 420)
        Me.tbCRom.Name = "tbCRom"
        Me.tbCRom.Size = New System.Drawing.Size(299, 26)
        Me.tbCRom.TabIndex = 15
        '
        'btnReadCart
        '
        Me.btnReadCart.Location = New System.Drawing.Point(522, 98)
        Me.btnReadCart.Name = "btnReadCart"
        Me.btnReadCart.Size = New System.Drawing.Size(112, 28)
        Me.btnReadCart.TabIndex = 25
        Me.btnReadCart.Text = "Read Cart"
        Me.ToolTip1.SetToolTip(Me.btnReadCart, "Read Roms From Cart")
        Me.btnReadCart.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(803, 165)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(122, 28)
        Me.btnDelete.TabIndex = 26
        Me.btnDelete.Text = "Delete"
        Me.ToolTip1.SetToolTip(Me.btnDelete, "Delete Selected Rom from Cart")
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(804, 130)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(122, 28)
        Me.btnAdd.TabIndex = 27
        Me.btnAdd.Text = "Add"
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Add Selected Rom to Cart")
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnBackup
        '
        Me.btnBackup.Location = New System.Drawing.Point(804, 200)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(122, 28)
        Me.btnBackup.TabIndex = 30
        Me.btnBackup.Text = "Backup Saves"
        Me.ToolTip1.SetToolTip(Me.btnBackup, "Backup .sav files")
        Me.btnBackup.UseVisualStyleBackColor = True
        '
        'btnASortName
        '
        Me.btnASortName.Location = New System.Drawing.Point(327, 98)
        Me.btnASortName.Name = "btnASortName"
        Me.btnASortName.Size = New System.Drawing.Size(29, 28)
        Me.btnASortName.TabIndex = 40
        Me.btnASortName.Text = "N"
        Me.ToolTip1.SetToolTip(Me.btnASortName, "Sort by Name")
        Me.btnASortName.UseVisualStyleBackColor = True
        '
        'btnASortSize
        '
        Me.btnASortSize.Location = New System.Drawing.Point(362, 98)
        Me.btnASortSize.Name = "btnASortSize"
        Me.btnASortSize.Size = New System.Drawing.Size(30, 28)
        Me.btnASortSize.TabIndex = 41
        Me.btnASortSize.Text = "S"
        Me.ToolTip1.SetToolTip(Me.btnASortSize, "Sort by Size")
        Me.btnASortSize.UseVisualStyleBackColor = True
        '
        'btnRSortName
        '
        Me.btnRSortName.Location = New System.Drawing.Point(709, 98)
        Me.btnRSortName.Name = "btnRSortName"
        Me.btnRSortName.Size = New System.Drawing.Size(29, 28)
        Me.btnRSortName.TabIndex = 43
        Me.btnRSortName.Text = "N"
        Me.ToolTip1.SetToolTip(Me.btnRSortName, "Sort by Name")
        Me.btnRSortName.UseVisualStyleBackColor = True
        '
        'btnRSortSize
        '
        Me.btnRSortSize.Location = New System.Drawing.Point(744, 98)
        Me.btnRSortSize.Name = "btnRSortSize"
        Me.btnRSortSize.Size = New System.Drawing.Size(29, 28)
        Me.btnRSortSize.TabIndex = 44
        Me.btnRSortSize.Text = "S"
        Me.ToolTip1.SetToolTip(Me.btnRSortSize, "Sort by Size")
        Me.btnRSortSize.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(804, 235)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(122, 28)
        Me.btnUpdate.TabIndex = 46
        Me.btnUpdate.Text = "Firmware"
        Me.ToolTip1.SetToolTip(Me.btnUpdate, "Update Firmware")
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'btnColor
        '
        Me.btnColor.Location = New System.Drawing.Point(804, 305)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.Size = New System.Drawing.Size(122, 28)
        Me.btnColor.TabIndex = 48
        Me.btnColor.Text = "Change Color"
        Me.ToolTip1.SetToolTip(Me.btnColor, "Change Form Color")
        Me.btnColor.UseVisualStyleBackColor = True
        '
        'btnCheat
        '
        Me.btnCheat.Location = New System.Drawing.Point(804, 270)
        Me.btnCheat.Name = "btnCheat"
        Me.btnCheat.Size = New System.Drawing.Size(122, 28)
        Me.btnCheat.TabIndex = 50
        Me.btnCheat.Text = "Cheats"
        Me.ToolTip1.SetToolTip(Me.btnCheat, " Update Cheat File")
        Me.btnCheat.UseVisualStyleBackColor = True
        '
        'lblFolder
        '
        Me.lblFolder.AutoSize = True
        Me.lblFolder.Location = New System.Drawing.Point(147, 465)
        Me.lblFolder.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(53, 18)
        Me.lblFolder.TabIndex = 8
        Me.lblFolder.Text = "Folder"
        '
        'lblPath
        '
        Me.lblPath.AutoSize = True
        Me.lblPath.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPath.Location = New System.Drawing.Point(39, 465)
        Me.lblPath.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.Size = New System.Drawing.Size(100, 18)
        Me.lblPath.TabIndex = 7
        Me.lblPath.Text = "Archive Path:"
        '
        'Title1
        '
        Me.Title1.AutoSize = True
        Me.Title1.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Title1.Location = New System.Drawing.Point(293, 47)
        Me.Title1.Name = "Title1"
        Me.Title1.Size = New System.Drawing.Size(264, 24)
        Me.Title1.TabIndex = 17
        Me.Title1.Text = "Rom Management Program"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(958, 523)
        Me.ShapeContainer1.TabIndex = 19
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Location = New System.Drawing.Point(288, 35)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(271, 48)
        '
        'lblTitle2
        '
        Me.lblTitle2.AutoSize = True
        Me.lblTitle2.Location = New System.Drawing.Point(408, 108)
        Me.lblTitle2.Name = "lblTitle2"
        Me.lblTitle2.Size = New System.Drawing.Size(108, 18)
        Me.lblTitle2.TabIndex = 22
        Me.lblTitle2.Text = "Roms on Cart:"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(19, 35)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(82, 16)
        Me.lblVersion.TabIndex = 23
        Me.lblVersion.Text = "(c) 2010 v1.2"
        '
        'lbCart
        '
        Me.lbCart.FormattingEnabled = True
        Me.lbCart.ItemHeight = 18
        Me.lbCart.Location = New System.Drawing.Point(411, 130)
        Me.lbCart.Name = "lbCart"
        Me.lbCart.Size = New System.Drawing.Size(377, 256)
        Me.lbCart.TabIndex = 24
        '
        'lblCart
        '
        Me.lblCart.AutoSize = True
        Me.lblCart.Location = New System.Drawing.Point(61, 490)
        Me.lblCart.Name = "lblCart"
        Me.lblCart.Size = New System.Drawing.Size(78, 18)
        Me.lblCart.TabIndex = 28
        Me.lblCart.Text = "Cart Path:"
        '
        'lblCPath
        '
        Me.lblCPath.AutoSize = True
        Me.lblCPath.Location = New System.Drawing.Point(147, 490)
        Me.lblCPath.Name = "lblCPath"
        Me.lblCPath.Size = New System.Drawing.Size(53, 18)
        Me.lblCPath.TabIndex = 29
        Me.lblCPath.Text = "Folder"
        '
        'tbFreeSpace
        '
        Me.tbFreeSpace.Location = New System.Drawing.Point(804, 420)
        Me.tbFreeSpace.Name = "tbFreeSpace"
        Me.tbFreeSpace.Size = New System.Drawing.Size(131, 26)
        Me.tbFreeSpace.TabIndex = 31
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(800, 398)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(146, 18)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Free Space on Cart"
        '
        'tbRomSize
        '
        Me.tbRomSize.Location = New System.Drawing.Point(332, 420)
        Me.tbRomSize.Name = "tbRomSize"
        Me.tbRomSize.Size = New System.Drawing.Size(72, 26)
        Me.tbRomSize.TabIndex = 33
        '
        'tbCRomSize
        '
        Me.tbCRomSize.Location = New System.Drawing.Point(716, 420)
        Me.tbCRomSize.Name = "tbCRomSize"
        Me.tbCRomSize.Size = New System.Drawing.Size(72, 26)
        Me.tbCRomSize.TabIndex = 34
        '
        'lblAdding
        '
        Me.lblAdding.AutoSize = True
        Me.lblAdding.BackColor = System.Drawing.Color.Crimson
        Me.lblAdding.Font = New System.Drawing.Font("Arial", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdding.ForeColor = System.Drawing.Color.LightGray
        Me.lblAdding.Location = New System.Drawing.Point(253, 226)
        Me.lblAdding.Name = "lblAdding"
        Me.lblAdding.Size = New System.Drawing.Size(394, 32)
        Me.lblAdding.TabIndex = 35
        Me.lblAdding.Text = "Copying File(s)...Please Wait..."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(22, 398)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 18)
        Me.Label3.TabIndex = 36
        Me.Label3.Text = "Rom Name"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(332, 398)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 18)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "Size"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(411, 398)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(106, 18)
        Me.Label5.TabIndex = 38
        Me.Label5.Text = "Archive Name"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(716, 398)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 18)
        Me.Label6.TabIndex = 39
        Me.Label6.Text = "Size"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(280, 108)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 18)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "Sort:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(662, 108)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 18)
        Me.Label8.TabIndex = 45
        Me.Label8.Text = "Sort:"
        '
        'btnDefaults
        '
        Me.btnDefaults.Location = New System.Drawing.Point(793, 79)
        Me.btnDefaults.Name = "btnDefaults"
        Me.btnDefaults.Size = New System.Drawing.Size(142, 28)
        Me.btnDefaults.TabIndex = 47
        Me.btnDefaults.Text = "Change Defaults"
        Me.btnDefaults.UseVisualStyleBackColor = True
        '
        'btnTestClear
        '
        Me.btnTestClear.Location = New System.Drawing.Point(51, 61)
        Me.btnTestClear.Name = "btnTestClear"
        Me.btnTestClear.Size = New System.Drawing.Size(223, 30)
        Me.btnTestClear.TabIndex = 49
        Me.btnTestClear.Text = "Testing - Clear My.Settings"
        Me.btnTestClear.UseVisualStyleBackColor = True
        '
        'RomFinder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 18.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.ClientSize = New System.Drawing.Size(958, 523)
        Me.Controls.Add(Me.btnCheat)
        Me.Controls.Add(Me.btnTestClear)
        Me.Controls.Add(Me.btnColor)
        Me.Controls.Add(Me.btnDefaults)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnRSortSize)
        Me.Controls.Add(Me.btnRSortName)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnASortSize)
        Me.Controls.Add(Me.btnASortName)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblAdding)
        Me.Controls.Add(Me.tbCRomSize)
        Me.Controls.Add(Me.tbRomSize)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbFreeSpace)
        Me.Controls.Add(Me.btnBackup)
        Me.Controls.Add(Me.lblCPath)
        Me.Controls.Add(Me.lblCart)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnReadCart)
        Me.Controls.Add(Me.lbCart)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.lblTitle2)
        Me.Controls.Add(Me.Title1)
        Me.Controls.Add(Me.tbCRom)
        Me.Controls.Add(Me.tbFRom)
        Me.Controls.Add(Me.lblFolder)
        Me.Controls.Add(Me.lblPath)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.btnOpenFolder)
        Me.Controls.Add(Me.lbDSfiles)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.DarkRed
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "RomFinder"
        Me.Text = "Rom Manager"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbDSfiles As System.Windows.Forms.ListBox
    Friend WithEvents btnOpenFolder As System.Windows.Forms.Button
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbFRom As System.Windows.Forms.TextBox
    Friend WithEvents tbCRom As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents lblPath As System.Windows.Forms.Label
    Friend WithEvents Title1 As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblTitle2 As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents lbCart As System.Windows.Forms.ListBox
    Friend WithEvents btnReadCart As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents lblCart As System.Windows.Forms.Label
    Friend WithEvents lblCPath As System.Windows.Forms.Label
    Friend WithEvents btnBackup As System.Windows.Forms.Button
    Friend WithEvents tbFreeSpace As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbRomSize As System.Windows.Forms.TextBox
    Friend WithEvents tbCRomSize As System.Windows.Forms.TextBox
    Friend WithEvents lblAdding As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnASortName As System.Windows.Forms.Button
    Friend WithEvents btnASortSize As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnRSortName As System.Windows.Forms.Button
    Friend WithEvents btnRSortSize As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnDefaults As System.Windows.Forms.Button
    Friend WithEvents btnColor As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents btnTestClear As System.Windows.Forms.Button
    Friend WithEvents btnCheat As System.Windows.Forms.Button

End Class
