<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDefaults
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbAfolder = New System.Windows.Forms.TextBox()
        Me.tbCFolder = New System.Windows.Forms.TextBox()
        Me.tbSaveFolder = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnColor = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnBrowA = New System.Windows.Forms.Button()
        Me.btnBrowC = New System.Windows.Forms.Button()
        Me.btnBrowS = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(128, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(237, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select Program Defaults"
        '
        'tbAfolder
        '
        Me.tbAfolder.Location = New System.Drawing.Point(147, 68)
        Me.tbAfolder.Name = "tbAfolder"
        Me.tbAfolder.Size = New System.Drawing.Size(218, 20)
        Me.tbAfolder.TabIndex = 1
        '
        'tbCFolder
        '
        Me.tbCFolder.Location = New System.Drawing.Point(147, 94)
        Me.tbCFolder.Name = "tbCFolder"
        Me.tbCFolder.Size = New System.Drawing.Size(218, 20)
        Me.tbCFolder.TabIndex = 2
        '
        'tbSaveFolder
        '
        Me.tbSaveFolder.Location = New System.Drawing.Point(147, 120)
        Me.tbSaveFolder.Name = "tbSaveFolder"
        Me.tbSaveFolder.Size = New System.Drawing.Size(218, 20)
        Me.tbSaveFolder.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(57, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 15)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Archive Folder:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Maroon
        Me.Label3.Location = New System.Drawing.Point(83, 94)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Cart Path:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Maroon
        Me.Label4.Location = New System.Drawing.Point(18, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 15)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Saves Backup Folder:"
        '
        'btnColor
        '
        Me.btnColor.Location = New System.Drawing.Point(150, 164)
        Me.btnColor.Name = "btnColor"
        Me.btnColor.Size = New System.Drawing.Size(75, 23)
        Me.btnColor.TabIndex = 7
        Me.btnColor.Text = "Select"
        Me.btnColor.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Maroon
        Me.Label5.Location = New System.Drawing.Point(72, 168)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 15)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Form Color:"
        '
        'btnBrowA
        '
        Me.btnBrowA.Location = New System.Drawing.Point(371, 68)
        Me.btnBrowA.Name = "btnBrowA"
        Me.btnBrowA.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowA.TabIndex = 9
        Me.btnBrowA.Text = "Browse"
        Me.btnBrowA.UseVisualStyleBackColor = True
        '
        'btnBrowC
        '
        Me.btnBrowC.Location = New System.Drawing.Point(371, 89)
        Me.btnBrowC.Name = "btnBrowC"
        Me.btnBrowC.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowC.TabIndex = 10
        Me.btnBrowC.Text = "Browse"
        Me.btnBrowC.UseVisualStyleBackColor = True
        '
        'btnBrowS
        '
        Me.btnBrowS.Location = New System.Drawing.Point(371, 115)
        Me.btnBrowS.Name = "btnBrowS"
        Me.btnBrowS.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowS.TabIndex = 11
        Me.btnBrowS.Text = "Browse"
        Me.btnBrowS.UseVisualStyleBackColor = True
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(231, 164)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 23)
        Me.btnReset.TabIndex = 12
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(444, 23)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 13
        Me.btnClear.Text = "Clear All"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'frmDefaults
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(549, 281)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnBrowS)
        Me.Controls.Add(Me.btnBrowC)
        Me.Controls.Add(Me.btnBrowA)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.btnColor)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbSaveFolder)
        Me.Controls.Add(Me.tbCFolder)
        Me.Controls.Add(Me.tbAfolder)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmDefaults"
        Me.Text = "frmDefaults"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbAfolder As System.Windows.Forms.TextBox
    Friend WithEvents tbCFolder As System.Windows.Forms.TextBox
    Friend WithEvents tbSaveFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnColor As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnBrowA As System.Windows.Forms.Button
    Friend WithEvents btnBrowC As System.Windows.Forms.Button
    Friend WithEvents btnBrowS As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
End Class
