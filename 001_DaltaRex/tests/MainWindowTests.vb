''' <summary>
''' The start (licence check) and the main window on a real diary file in a temp folder. The
''' configuration and licence paths are redirected through XDG_CONFIG_HOME (Mono's application-data
''' folder); the main window is created directly, as behind a passed check.
''' </summary>
<Collection("Forms")>
Public Class MainWindowTests
    Implements IDisposable

    Private Const Pwd As String = "Secret123"
    ''' <summary>
    ''' Each test instance gets its own folder. The diary file and, through XDG_CONFIG_HOME, the
    ''' configuration live under it, so Dispose's recursive delete removes all of them.
    ''' </summary>
    Private ReadOnly tempDir As String = Path.Combine(Path.GetTempPath(), "mainwin-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly diaryFile As String = Path.Combine(tempDir, "diary.Teldelia")
    Private ReadOnly oldXdg As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
    Private ReadOnly frm As New FrmMain()

    Public Sub New()
        Directory.CreateDirectory(tempDir)
        ' The variable points to a "config" subfolder of tempDir, so configuration and licence
        ' files stay apart from the diary file but are still deleted with the folder.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(tempDir, "config"))
        ' The main window is shown for every test and closed in Dispose. A test that needs no main
        ' window closes it first.
        frm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Close()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", oldXdg)
        Directory.Delete(tempDir, True)
    End Sub

    ''' <summary>
    ''' Walks the tree one level per path element and matches node text exactly. Single throws when
    ''' a level has no match or several, so a wrong or ambiguous path fails the test at once. An
    ''' empty path returns Nothing.
    ''' </summary>
    Private Function Node(ParamArray path() As String) As TreeNode
        Dim nodes As TreeNodeCollection = frm.TV.Nodes
        Dim found As TreeNode = Nothing
        For Each part In path
            found = nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = part)
            nodes = found.Nodes
        Next
        Return found
    End Function

    ''' <summary>
    ''' Accumulates the texts of every window closed through NoteAndClose during one test.
    ''' Assertions therefore use Contains rather than equality.
    ''' </summary>
    Private said As String = ""

    Private Sub NoteAndClose(f As Form)
        said &= Modal.TextOf(f)
        f.Close()
    End Sub

    Private Function Texts(nodes As TreeNodeCollection) As List(Of String)
        Return nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToList()
    End Function

    ''' <summary>Creates the diary file and writes a note with text under "My notebook 1/personal".</summary>
    Private Function WriteNote() As TreeNode
        ' The same password is passed twice to CreateDatabase.
        Assert.True(frm.CreateDatabase(diaryFile, Pwd, Pwd))
        ' The selected node decides where NewNote places the note, so selection must come before
        ' NewNote.
        frm.TV.SelectedNode = Node("My notebook 1", "personal")
        Assert.True(frm.NewNote())
        frm.TxtTitle.Text = "Day one"
        frm.TxtTags.Text = "rain, home"
        frm.DTPDate.Value = New Date(2024, 3, 5, 8, 30, 0)
        frm.RTB.Text = "It rained all day."
        Assert.True(frm.SaveNote())
        ' The note is found again by its title, which SaveNote must have made the node's text.
        Return Node("My notebook 1", "personal", "Day one")
    End Function

    <Fact>
    Public Sub StartWithoutLicence_SaysSoAndEndsWithoutTheMainWindow()
                Dim started As Boolean = True
        ' The constructor's window is closed first, so the final assertion sees only main windows
        ' that Start itself opened.
        frm.Close()
        ' Any window Start opens is recorded and closed by NoteAndClose. started begins True, so
        ' the False assertion proves Start really returned False.
        Modal.Answer(Sub() started = modStartUp.Start(), AddressOf NoteAndClose)
        Assert.False(started)
        Assert.Contains("no valid product licence", said)
        Assert.Empty(Application.OpenForms.OfType(Of FrmMain)())
    End Sub

    <Fact>
    Public Sub NewDiary_TreeShowsCategoriesAndTheirCollections()
        Assert.True(frm.CreateDatabase(diaryFile, Pwd, Pwd))
        Assert.True(File.Exists(diaryFile))
        Assert.Equal({"My notebook 1", "My contacts", "My Pictures Gallery", "My passwords"}, Texts(frm.TV.Nodes))
        Assert.Equal(TeldeliaDiaryDBSessionConfiguration.EssentialNotebookCollections, Texts(Node("My notebook 1").Nodes))
        Assert.Equal(TeldeliaDiaryDBSessionConfiguration.EssentialContactsCollections, Texts(Node("My contacts").Nodes))
    End Sub

    <Fact>
    Public Sub SavedNote_ReadsBackAfterReopeningTheFile()
        WriteNote()
        frm.CloseDatabase()
        ' Closing the database must empty the tree before the file is reopened.
        Assert.Empty(frm.TV.Nodes)
        Assert.True(frm.OpenDatabase(diaryFile, Pwd))
        frm.TV.SelectedNode = Node("My notebook 1", "personal", "Day one")
        Assert.Equal("Day one", frm.TxtTitle.Text)
        Assert.Equal("rain, home", frm.TxtTags.Text)
        Assert.Equal(New Date(2024, 3, 5, 8, 30, 0), frm.DTPDate.Value)
        ' TrimEnd compares the body without any trailing whitespace the rich text box returns.
        Assert.Equal("It rained all day.", frm.RTB.Text.TrimEnd())
        Assert.Equal(DBEntry.EnumEntryType.Note, frm.myEntry.EntryType)
    End Sub

    <Fact>
    Public Sub WrongPassword_IsRefusedAndTheFileClosedAgain()
        Assert.True(frm.CreateDatabase(diaryFile, Pwd, Pwd))
        frm.CloseDatabase()
                Dim opened As Boolean = True
        ' The refusal message is recorded by NoteAndClose. Afterwards there must be no session and
        ' an empty tree, and the right password must still open the file, so the failed attempt
        ' left it usable.
        Modal.Answer(Sub() opened = frm.OpenDatabase(diaryFile, "Wrong1234"), AddressOf NoteAndClose)
        Assert.False(opened)
        Assert.Contains("Wrong password", said)
        Assert.Null(frm.session)
        Assert.Empty(frm.TV.Nodes)
        Assert.True(frm.OpenDatabase(diaryFile, Pwd))
    End Sub

    <Fact>
    Public Sub Note_MovesToTheTrashAndBack()
        frm.TV.SelectedNode = WriteNote()
        ' TrashRestoreDelete(True, False) moves the selected note to the trash, which must leave
        ' "personal" with no children.
        Assert.True(frm.TrashRestoreDelete(True, False))
        Assert.Empty(Node("My notebook 1", "personal").Nodes)

        ' In trash view the trashed note appears as the only top-level node. Restoring it with
        ' (False, False) empties that view.
        frm.MnuShowTrash.Checked = True
        Assert.Equal({"Day one"}, Texts(frm.TV.Nodes))
        frm.TV.SelectedNode = Node("Day one")
        Assert.True(frm.TrashRestoreDelete(False, False))
        Assert.Empty(frm.TV.Nodes)

        ' Leaving trash view must show the note back in its original place.
        frm.MnuShowTrash.Checked = False
        Assert.NotNull(Node("My notebook 1", "personal", "Day one"))
    End Sub

    <Fact>
    Public Sub EveryDialogOpensFromItsMenuWithTheSelectedItem()
        Dim note = WriteNote()
        Dim seen As New List(Of String)
        ' Selects the given node, clicks the menu, and records the type name of each modal window
        ' that opens before closing it. The order of seen therefore follows the order of the
        ' clicks below.
        Dim click = Sub(menu As ToolStripMenuItem, selected As TreeNode)
                        frm.TV.SelectedNode = selected
                        Modal.Answer(AddressOf menu.PerformClick, Sub(f)
                                                                      seen.Add(f.GetType().Name)
                                                                      f.Close()
                                                                  End Sub)
                    End Sub
        click(frm.MnuCollections, Node("My notebook 1"))
        click(frm.MnuNewContact, Node("My contacts", "A"))
        ' The first child of "My passwords" is selected.
        click(frm.MnuNewPasswordEntry, Node("My passwords").Nodes(0))
        For Each menu In {frm.MnuAttachments, frm.MnuVoiceNotes, frm.MnuVideos, frm.MnuEncryptNote, frm.MnuEncryptText, frm.MnuBlog}
            click(menu, note)
        Next
        ' These two menus are clicked with nothing selected.
        click(frm.MnuChangePassword, Nothing)
        click(frm.MnuCalculator, Nothing)
        Assert.Equal({"FrmCollections", "FrmContact", "FrmPasswordEntry", "FrmEntryAttachments", "FrmEntryVox", "FrmEntryVideos",
                      "FrmNoteEncryption", "FrmAESEncrypt", "FrmBlogger", "FrmChangePassword", "FrmSelectCalculatorUI"}, seen)

        ' Clicked outside Modal.Answer, so this menu must not open a blocking window. Exactly one
        ' FrmAESEncrypt must be open afterwards, and it is closed so it does not outlive the test.
        frm.MnuAESEncrypt.PerformClick()
        Dim tool = Application.OpenForms.OfType(Of FrmAESEncrypt)().Single()
        tool.Close()
    End Sub
End Class
