Imports System.Collections
Imports System.Reflection
Imports DS_Catalog

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'Drives the program's own forms: answers their modal dialogs and makes the folders they read.
Module Harness
    Private ReadOnly Answers As New Queue(Of Object)
    Private ReadOnly Seen As New List(Of String)
    Private WithEvents Ticker As New Timer With {.Interval = 50}
    Private LastDialog As Form, LastAnswer As Object

    'Queues the answers for the next modal dialogs: a DialogResult, or an Action that closes the dialog.
    'A dialog with no answer left is cancelled.
    Sub Answer(ParamArray results As Object())
        Seen.Clear()
        Answers.Clear()
        LastDialog = Nothing
        For Each result As Object In results
            Answers.Enqueue(result)
        Next
        Ticker.Start()
    End Sub

    'Answers a file dialog with the file that it was opened on
    Public ReadOnly Pick As Action(Of Form) = Sub(dialog) dialog.AcceptButton.PerformClick()

    'Answers a colour dialog with OK on the given colour
    Function Choose(colors As ColorDialog, chosen As Color) As Action(Of Form)
        Return Sub(dialog)
                   colors.Color = chosen
                   dialog.DialogResult = DialogResult.OK
               End Sub
    End Function

    'The title and text of each dialog answered since the last Answer
    Function Said() As String
        Return String.Join(" | ", Seen)
    End Function

    'A dialog shown while its owner is still being shown can miss its answer; it gets it again.
    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each dialog As Form In New ArrayList(Application.OpenForms)
            If dialog.Modal AndAlso dialog.Visible Then
                If dialog IsNot LastDialog Then
                    Seen.Add(dialog.Text & ": " & CStr(dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(dialog)))
                    LastDialog = dialog
                    LastAnswer = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.Cancel)
                End If
                If TypeOf LastAnswer Is Action(Of Form) Then CType(LastAnswer, Action(Of Form))(dialog) Else dialog.DialogResult = CType(LastAnswer, DialogResult)
            End If
        Next
    End Sub

    'Opens the main window anew, as a start with these saved folders does
    Function Start(archives As String, cart As String) As RomFinder
        DS_Catalog.My.Forms.RomFinder = Nothing
        DS_Catalog.My.Settings.sArchivePath = archives
        DS_Catalog.My.Settings.sCartPath = cart
        DS_Catalog.My.Settings.sSavePath = String.Empty
        DS_Catalog.My.Forms.RomFinder.Show()
        Return DS_Catalog.My.Forms.RomFinder
    End Function

    Function Field(Of T)(form As Object, name As String) As T
        Return CType(form.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), T)
    End Function

    Function Temp() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "dsc" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    'Writes zero-filled files of the given sizes into folder
    Sub Files(folder As String, ParamArray namesAndSizes As Object())
        For i As Integer = 0 To namesAndSizes.Length - 1 Step 2
            Dim name As String = CStr(namesAndSizes(i)), bytes(CInt(namesAndSizes(i + 1)) - 1) As Byte
            File.WriteAllBytes(Path.Combine(folder, name), bytes)
        Next
    End Sub

    'Writes a zip holding the named entries, each of the given size
    Sub Zip(archive As String, ParamArray namesAndSizes As Object())
        Using z As New Ionic.Zip.ZipFile(archive)
            For i As Integer = 0 To namesAndSizes.Length - 1 Step 2
                z.AddEntry(CStr(namesAndSizes(i)), New Byte(CInt(namesAndSizes(i + 1)) - 1) {})
            Next
            z.Save()
        End Using
    End Sub

    'A folder with alpha.zip, holding a 2 MiB alpha.nds, and beta.rar, holding a 1000 byte beta.nds
    Function Roms() As String
        Dim folder As String = Temp()
        Zip(Path.Combine(folder, "alpha.zip"), "alpha.nds", 2097152)
        File.Copy(Data("beta.rar"), Path.Combine(folder, "beta.rar"))
        Return folder
    End Function

    Function Data(name As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", name)
    End Function
End Module
