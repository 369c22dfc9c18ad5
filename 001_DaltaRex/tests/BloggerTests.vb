Imports System.Xml.Linq

''' <summary>
''' FrmBlogger's jobs through its own buttons, against the GData stand-in (accounts kept as folders
''' under BLOGGER_STANDIN_DIR) and a configuration redirected by XDG_CONFIG_HOME.
''' </summary>
<Collection("Forms")>
Public Class BloggerTests
    Implements IDisposable

    ''' <summary>
    ''' The diary helper whose Folder holds the blog accounts and the redirected configuration, so
    ''' disposing it removes both together with the diary file.
    ''' </summary>
    Private ReadOnly d As New DialogDiary()
    ''' <summary>
    ''' Read when the instance is built so that Dispose can put back whatever XDG_CONFIG_HOME held
    ''' before, including Nothing when it was unset.
    ''' </summary>
    Private ReadOnly oldXdg As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
    ''' <summary>
    ''' The account "ada": the constructor makes each subfolder one blog and writes the account's
    ''' password to password.txt.
    ''' </summary>
    Private ReadOnly account As String = Path.Combine(d.Folder, "blogs", "ada")

    Public Sub New()
        ' Both variables are set before any FrmBlogger exists, so its blog lookup and its
        ' configuration path resolve inside d.Folder and not in the user's real settings.
        Environment.SetEnvironmentVariable("BLOGGER_STANDIN_DIR", Path.Combine(d.Folder, "blogs"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(d.Folder, "config"))
        Directory.CreateDirectory(Path.Combine(account, "Travel Notes"))
        Directory.CreateDirectory(Path.Combine(account, "Work Log"))
        File.WriteAllText(Path.Combine(account, "password.txt"), "blog-pass")
    End Sub

    ''' <summary>
    ''' The environment is restored before d is disposed, and d's disposal deletes the folder the
    ''' variables pointed into.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("BLOGGER_STANDIN_DIR", Nothing)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", oldXdg)
        d.Dispose()
    End Sub

    <Fact>
    Public Sub ConnectListsBothBlogs_PublishStoresNoteTextAndTags()
        Dim note = d.SaveNote("Hello from Rome", "trip, rome")
        Dim published As Boolean = False
        Dim blogs As String() = Nothing
        Dim f As FrmBlogger = Nothing
        ' showForm blocks until its window closes, so Modal.Answer runs it and drives the window
        ' in the second lambda; published holds showForm's return only after Cancel has closed the
        ' form.
        Modal.Answer(Sub() published = FrmBlogger.showForm(d.Session, note.ID),
                     Sub(w)
                         f = DirectCast(w, FrmBlogger)
                         f.TxtUserID.Text = "ada"
                         f.TxtPassword.Text = "blog-pass"
                         ' Connect has to come before reading CmbBlogs, because the blogs are
                         ' listed only after signing in; the expected order is "Travel Notes" then
                         ' "Work Log".
                         f.CmdConnect.PerformClick()
                         blogs = f.CmbBlogs.Items.Cast(Of String)().ToArray()
                         f.CmbBlogs.SelectedItem = "Work Log"
                         ' OK goes through Press so that any message box publishing opens is
                         ' answered; Cancel then closes the form and lets showForm return.
                         DialogDiary.Press(f.CmdOK)
                         f.CmdCancel.PerformClick()
                     End Sub)
        Assert.Equal({"Travel Notes", "Work Log"}, blogs)
        Assert.True(published)
        ' Disposed when closed, not left to a finalizer that lays out its owner after exit has begun.
        Assert.True(f.IsDisposed)
        ' Single fails when publishing wrote no post file, or more than one, into the chosen
        ' blog's folder.
        Dim post = XElement.Load(Directory.GetFiles(Path.Combine(account, "Work Log"), "post-*.xml").Single())
        Dim atom As XNamespace = "http://www.w3.org/2005/Atom"
        Assert.Equal("Day one", post.Element(atom + "title").Value)
        Assert.Contains("Hello from Rome", post.Element(atom + "content").Value)
        ' The tags "trip, rome" must come back as two category terms, split at the comma and
        ' without the space, in the order typed.
        Assert.Equal({"trip", "rome"}, post.Elements(atom + "category").Select(Function(c) c.Attribute("term").Value))
        ' Only the blog picked in CmbBlogs receives a post.
        Assert.Empty(Directory.GetFiles(Path.Combine(account, "Travel Notes"), "post-*.xml"))
    End Sub

    <Fact>
    Public Sub WrongPasswordListsNothingAndSaysSignInFailed()
        Dim f = DialogDiary.Open(New FrmBlogger With {.session = d.Session})
        f.TxtUserID.Text = "ada"
        f.TxtPassword.Text = "not-it"
        Dim said As New List(Of String)
        ' Reply(said) records the text of each message box Connect opens; Single requires exactly
        ' one.
        DialogDiary.Press(f.CmdConnect, DialogDiary.Reply(said))
        Assert.Contains("login failed", said.Single())
        Assert.Equal(0, f.CmbBlogs.Items.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub SaveLoginKeepsItEncrypted_ClearLoginRemovesIt()
        Dim f = DialogDiary.Open(New FrmBlogger With {.session = d.Session})
        f.TxtUserID.Text = "ada"
        f.TxtPassword.Text = "blog-pass"
        DialogDiary.Press(f.CmdSaveLogin, DialogDiary.Reply())
        f.Close()
        Dim configFile = cCommonFunctions1.GetGlobalConfigurationPathFile()
        ' The configuration path has to fall under the redirected folder, so this test never
        ' writes the user's real configuration.
        Assert.StartsWith(Path.Combine(d.Folder, "config"), configFile)
        Assert.Equal("ada", ProductConfiguration.loadFromFile(configFile).BloggerUserID)
        ' The password may not appear as plain text anywhere in the saved configuration.
        Assert.DoesNotContain("blog-pass", File.ReadAllText(configFile))

        ' A new form loads the saved login when it opens, with the password readable again in its
        ' field.
        Dim g = DialogDiary.Open(New FrmBlogger With {.session = d.Session})
        Assert.Equal({"ada", "blog-pass"}, {g.TxtUserID.Text, g.TxtPassword.Text})
        DialogDiary.Press(g.CmdClearLogin)
        g.Close()
        Dim cleared = ProductConfiguration.loadFromFile(configFile)
        ' Clear login leaves both values as empty strings.
        Assert.Equal({"", ""}, {cleared.BloggerUserID, cleared.BloggerUserPwd})
    End Sub
End Class
