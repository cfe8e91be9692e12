''' <summary>
''' Each job run through a real Form1 in the folder that the program takes as its own, with the
''' stand-in scripts put there, its button clicked and its dialogs answered.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' The folder holding Form1's assembly is where the tests create folders and .tara archives,
    ''' and Dispose deletes every subfolder and every .tara file in it.
    ''' </summary>
    Private ReadOnly dir As String = Path.GetDirectoryName(GetType(Form1).Assembly.Location)
    ''' <summary>
    ''' A random temp folder that holds sources and unpacked copies, so they never count among the
    ''' folders or archives in dir.
    ''' </summary>
    Private ReadOnly outside As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly form As New Form1

    Public Sub New()
        ' Copies each .cmd file from the test base folder into dir, overwriting older copies, then
        ' makes dir the current directory.
        For Each script In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.cmd")
            File.Copy(script, Path.Combine(dir, Path.GetFileName(script)), True)
        Next
        Environment.CurrentDirectory = dir
        Directory.CreateDirectory(outside)
        ' Showing the form makes its buttons selectable; PerformClick only raises Click on a
        ' button that can be selected.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        For Each folder In Directory.GetDirectories(dir)
            Directory.Delete(folder, True)
        Next
        For Each archive In Directory.GetFiles(dir, "*.tara")
            File.Delete(archive)
        Next
        Directory.Delete(outside, True)
    End Sub

    ''' <summary>Makes root\name holding sub\name.txt with the text name.</summary>
    Private Shared Function MakeFolder(root As String, name As String) As String
        Dim folder = Path.Combine(root, name)
        Directory.CreateDirectory(Path.Combine(folder, "sub"))
        File.WriteAllText(Path.Combine(folder, "sub", name & ".txt"), name)
        Return folder
    End Function

    Private Shared Sub AssertHolds(folder As String, name As String)
        Assert.Equal(name, File.ReadAllText(Path.Combine(folder, "sub", name & ".txt")))
    End Sub

    Private Shared Sub Tar(arguments As String)
        Dim tarProcess = Process.Start(New ProcessStartInfo("tar", arguments) With {.UseShellExecute = False})
        tarProcess.WaitForExit()
        Assert.Equal(0, tarProcess.ExitCode)
    End Sub

    ''' <summary>Makes root\name.tara from a folder with files made elsewhere.</summary>
    Private Sub MakeArchive(root As String, name As String)
        Dim source = MakeFolder(Path.Combine(outside, "sources"), name)
        ' "-C source ." stores the folder's contents without the folder itself, so a.tara holds
        ' ./sub/a.txt.
        Tar("-cf " & Path.Combine(root, name & ".tara") & " -C " & source & " .")
    End Sub

    Private Sub AssertArchiveHolds(name As String)
        Dim target = Path.Combine(outside, "unpacked", name)
        Directory.CreateDirectory(target)
        ' Unpacks into a fresh folder under outside, then checks for sub\name.txt holding name.
        Tar("-xf " & Path.Combine(dir, name & ".tara") & " -C " & target)
        AssertHolds(target, name)
    End Sub

    ''' <summary>
    ''' Clicks the button and answers each dialog that opens, in turn: OK clicks its accept
    ''' button, any other answer is set as its DialogResult.
    ''' </summary>
    Private Sub Click(button As String, ParamArray answers() As DialogResult)
        Dim pending As New Queue(Of DialogResult)(answers)
        ' Ensures each dialog gets at most one answer, even when it stays visible across several
        ' ticks.
        Dim answered As New HashSet(Of Form)
        ' This timer ticks on the UI thread, so its ticks run inside the modal loop of whatever
        ' dialog the click opens.
        Dim timer As New Timer With {.Interval = 300}
        AddHandler timer.Tick,
            Sub()
                For Each dialog As Form In Application.OpenForms.Cast(Of Form).ToArray()
                    ' Skips the main form, hidden forms, already answered forms, and every form
                    ' once no answers remain.
                    If dialog Is form OrElse Not dialog.Visible OrElse pending.Count = 0 OrElse Not answered.Add(dialog) Then Continue For
                    Dim answer = pending.Dequeue()
                    ' Clicking the accept button runs the dialog's own OK handling, as a user's
                    ' click would.
                    If answer = DialogResult.OK AndAlso dialog.AcceptButton IsNot Nothing Then
                        dialog.AcceptButton.PerformClick()
                    Else
                        ' Setting DialogResult on a modal form closes it and makes ShowDialog
                        ' return that value.
                        dialog.DialogResult = answer
                    End If
                Next
            End Sub
        timer.Start()
        ' Returns only after every dialog opened by the click has closed.
        CType(form.Controls(button), Button).PerformClick()
        timer.Dispose()
        ' A leftover answer means fewer dialogs opened than the test expected.
        Assert.Empty(pending)
    End Sub

    <Fact>
    Public Sub UnpackAllUnpacksEveryArchiveOnlyAfterYes()
        MakeArchive(dir, "a")
        MakeArchive(dir, "b")
        Click("Button1", DialogResult.No)
        Assert.Empty(Directory.GetDirectories(dir))

        ' Yes answers the confirmation, and OK closes the message shown after the job.
        Click("Button1", DialogResult.Yes, DialogResult.OK)
        AssertHolds(Path.Combine(dir, "a"), "a")
        AssertHolds(Path.Combine(dir, "b"), "b")
        Assert.Equal("Готово.", CType(form.Controls("StatusStrip1"), StatusStrip).Items(0).Text)
    End Sub

    <Fact>
    Public Sub PackAllPacksEveryFolderOnlyAfterYes()
        MakeFolder(dir, "a")
        MakeFolder(dir, "b")
        ' The dotted name checks that the whole name is kept, giving c.1.tara holding sub\c.1.txt.
        MakeFolder(dir, "c.1")
        Click("Button2", DialogResult.No)
        Assert.Empty(Directory.GetFiles(dir, "*.tara"))

        Click("Button2", DialogResult.Yes, DialogResult.OK)
        AssertArchiveHolds("a")
        AssertArchiveHolds("b")
        AssertArchiveHolds("c.1")
    End Sub

    <Fact>
    Public Sub UnpackSomeUnpacksThePickedArchivesIntoTheProgramFolder()
        MakeArchive(outside, "a")
        MakeArchive(outside, "b")
        form.tara.InitialDirectory = outside
        ' Quoted names separated by a space form a multi-select file name, here picking a.tara and
        ' b.tara from outside.
        form.tara.FileName = """a.tara"" ""b.tara"""
        Click("Button3", DialogResult.Cancel)
        Assert.Empty(Directory.GetDirectories(dir))

        Click("Button3", DialogResult.OK, DialogResult.OK)
        AssertHolds(Path.Combine(dir, "a"), "a")
        AssertHolds(Path.Combine(dir, "b"), "b")
    End Sub

    <Fact>
    Public Sub PackSomePacksThePickedFolderIntoTheProgramFolder()
        ' Reads the form's non-public instance property folder through reflection to preset its
        ' path.
        Dim folderDialog = CType(GetType(Form1).GetProperty("folder", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(form), FolderBrowserDialog)
        folderDialog.SelectedPath = MakeFolder(outside, "libX")
        Click("Button4", DialogResult.Cancel)
        Assert.Empty(Directory.GetFiles(dir, "*.tara"))

        Click("Button4", DialogResult.OK, DialogResult.OK)
        AssertArchiveHolds("libX")

        folderDialog.SelectedPath = MakeFolder(outside, "lib.2")
        Click("Button4", DialogResult.OK, DialogResult.OK)
        AssertArchiveHolds("lib.2")
    End Sub

    <Fact>
    Public Sub DeleteAllRemovesEveryFolderOnlyAfterYes()
        MakeFolder(dir, "a")
        MakeFolder(dir, "b")
        ' Archive c is a file, so it must survive the delete while folders a and b go.
        MakeArchive(dir, "c")
        Click("Button5", DialogResult.No)
        ' After No, both folders a and b remain.
        Assert.Equal(2, Directory.GetDirectories(dir).Length)

        Click("Button5", DialogResult.Yes, DialogResult.OK)
        Assert.Empty(Directory.GetDirectories(dir))
        Assert.True(File.Exists(Path.Combine(dir, "c.tara")))
    End Sub
End Class
