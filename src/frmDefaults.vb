''' <summary>
''' Dialog that shows the stored archive, cart and save folders read-only and lets the user pick or
''' reset a background color, which it applies to this form and to RomFinder and stores in
''' My.Settings.
''' </summary>
Public Class frmDefaults

    Private Sub frmDefaults_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.FormBorderStyle = FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.BackColor = My.Settings.sColor
        ' The folder boxes only display the stored paths loaded below, so the user cannot type
        ' into them.
        tbAfolder.ReadOnly = True
        tbCFolder.ReadOnly = True
        tbSaveFolder.ReadOnly = True


        tbAfolder.Text = My.Settings.sArchivePath
        tbCFolder.Text = My.Settings.sCartPath
        tbSaveFolder.Text = My.Settings.sSavePath


    End Sub

    Private Sub btnColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColor.Click

        ' Only OK applies the color; cancelling leaves both forms and the setting unchanged.
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then


            Me.BackColor = ColorDialog1.Color
            RomFinder.BackColor = ColorDialog1.Color
            My.Settings.sColor = ColorDialog1.Color

        End If

    End Sub


    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        Me.BackColor = Color.Beige
        RomFinder.BackColor = Color.Beige
        My.Settings.sColor = Color.Beige
    End Sub

    ''' <summary>
    ''' Resets the stored color and paths only; the open form's color and text boxes keep their
    ''' current values.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        My.Settings.sColor = Color.Beige
        My.Settings.sArchivePath = String.Empty
        My.Settings.sCartPath = String.Empty
        My.Settings.sSavePath = String.Empty

    End Sub
End Class
