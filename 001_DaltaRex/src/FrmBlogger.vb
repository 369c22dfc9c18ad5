Imports Google.GData.Blogger
Imports Google.GData.Client
Imports System.IO

''' <summary>
''' This form is the Blogger form for the diary
''' </summary>
''' <remarks></remarks>
Public Class FrmBlogger
    ''' <summary>
    ''' Session of frm
    ''' </summary>
    ''' <remarks></remarks>
    Public session As TeldeliaDiarySession = Nothing
    ''' <summary>
    ''' Entry to work with
    ''' </summary>
    ''' <remarks></remarks>
    Public myEntry As New DBJournalEntry
    ''' <summary>
    ''' Holds the ID of the diary entry to publish; an empty value makes configure skip loading and
    ''' leaves the form blank apart from the current date.
    ''' </summary>
    Public myEntryID As String = ""
    ''' <summary>
    ''' Set to True by doConnect only when the feed returns at least one blog; CmdOK_Click and
    ''' CmdOpenBlog_Click do nothing while it is False.
    ''' </summary>
    Public boolConnected As Boolean = False
    ''' <summary>
    ''' Read by showForm after the dialog closes; it becomes True only when Insert returns a post
    ''' whose Published value is not zero.
    ''' </summary>
    Public boolSuccess As Boolean = False
    ''' <remarks>
    ''' Key = Uri for posting function Value = Name of blog
    ''' </remarks>
    Public myBlogs As New Dictionary(Of String, String)
    ''' <remarks>
    ''' Key = Uri for posting function Value = Url of blog
    ''' </remarks>
    Public myBlogUrls As New Dictionary(Of String, String)

    ''' <summary>
    ''' Show form function
    ''' </summary>
    ''' <param name="inputSession">Current session</param>
    ''' <returns>Boolean, success status</returns>
    ''' <remarks></remarks>
    Public Shared Function showForm(ByRef inputSession As TeldeliaDiarySession, Optional ByVal inputID As String = "") As Boolean
        ' A missing session returns False without building the form.
        If IsNothing(inputSession) Then Return False
        Dim myForm As New FrmBlogger
        ' With no ID given, myEntryID stays empty and configure skips the database lookup.
        If inputID.Length > 0 Then
            myForm.myEntryID = inputID
        End If
        myForm.session = inputSession
        ' ShowDialog blocks until the form closes, so the boolSuccess returned below reflects what
        ' happened in CmdOK_Click.
        myForm.ShowDialog()
        Return myForm.boolSuccess
    End Function

    Public Sub ReleaseAllControls()
    End Sub

    Public Sub CloseForm()
        ReleaseAllControls()
        Me.Dispose()
    End Sub

    Private Sub FrmBlogger_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CloseForm()
    End Sub

    Private Sub FrmBlogger_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub FrmBlogger_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Runs on Shown, after the form is on screen; configure may close the form again if the
        ' entry cannot be found.
        configure()
    End Sub

    Public Sub configure()
        'initialize controls
        DTPicker.Value = DateTime.Now
        ' Loads the entry only when an ID was passed in: body into RTB, then title, tags and date.
        If myEntryID.Length > 0 Then
            Dim blist As ArrayList = Nothing
            ' A False result shows an error and closes; a True result with an empty list closes
            ' silently at the next check.
            If cMyMELVONOR.GatherEntriesFromDBExt(session, "DBJournalEntry", blist, myEntryID, False) = False Then
                MessageBox.Show(My.Resources.STR_ENTRY_DOESNOTEXISTS, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If
            If blist.Count <= 0 Then
                Me.Close()
                Exit Sub
            End If
            myEntry = CType(blist(0), DBJournalEntry)
            Dim xMStream As System.IO.MemoryStream = Nothing

            If DBJournalEntry.GetDocumentBlob(session, myEntry, xMStream) = True Then
                ' Streams of two bytes or fewer are treated as empty and leave RTB blank.
                If xMStream.Length > 2 Then
                    xMStream.Seek(0, IO.SeekOrigin.Begin)
                    Try
                        ' Assigning Rtf throws when the bytes are not valid RTF; the catch shows
                        ' the same UTF-8 text as plain text instead.
                        RTB.Rtf = System.Text.Encoding.UTF8.GetString(xMStream.ToArray)
                    Catch xe As Exception
                        RTB.Text = System.Text.Encoding.UTF8.GetString(xMStream.ToArray)
                    End Try
                End If
            End If


            TxtTitle.Text = myEntry.NameTitle
            TxtTags.Text = myEntry.myTags
            ' Replaces the DateTime.Now default set at the top with the entry's start date.
            DTPicker.Value = myEntry.CalendarDateTimeStart
        End If

        'username
        TxtUserID.Text = myAppConfiguration.BloggerUserID
        'password
        Dim strPwd As String = ""
        ' Decrypts the saved password with the same fixed passphrase that CmdSaveLogin_Click uses
        ' to encrypt it; the two must stay identical or saved logins become unreadable.
        DecryptStringWithPassword(myAppConfiguration.BloggerUserPwd, "87654321", strPwd)
        TxtPassword.Text = strPwd
    End Sub

    Private Sub CmdConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdConnect.Click
        doConnect()
    End Sub

    Public Sub doConnect()
        ' Clears the combo and both dictionaries together, so their contents stay in step with a
        ' single feed result.
        CmbBlogs.Items.Clear()
        myBlogs.Clear()
        myBlogUrls.Clear()
        ' These early exits come before BeginUpdate, so they need no matching EndUpdate.
        If TxtPassword.TextLength <= 0 Then Exit Sub
        If TxtUserID.TextLength <= 0 Then Exit Sub

        Dim query As BloggerQuery = New BloggerQuery
        Dim feed As BloggerFeed = Nothing
        Dim service As New BloggerService("BloggerSampleApp.NET")
        service.Credentials = New Google.GData.Client.GDataCredentials(TxtUserID.Text, TxtPassword.Text)
        Cursor.Current = Cursors.WaitCursor
        ' Paired with EndUpdate at the fail label; every path past this point reaches that label.
        CmbBlogs.BeginUpdate() ' Turn off repainting of child control for faster loading.
        ' set the uri of the blogs feed
        query.Uri = New Uri("https://www.blogger.com/feeds/default/blogs")
        ' Retrieve the feed of blogs.
        Try
            ' Any exception from the query, whether from the network or the credentials, shows a
            ' message and jumps to fail, skipping the list fill.
            feed = service.Query(query)
        Catch ex As Exception
            MessageBox.Show("Network error or login failed.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            GoTo fail
        End Try

        ' Fill the list of blogs
        Try
            Dim blog As BloggerEntry
            ' Each blog adds its title to the combo and stores its post URI as the key in both
            ' dictionaries. Dictionary.Add throws on a repeated key, and the empty catch then ends
            ' the loop before boolConnected is updated.
            For Each blog In feed.Entries
                CmbBlogs.Items.Add(blog.Title.Text)
                myBlogs.Add(blog.PostUri.ToString, blog.Title.Text)
                myBlogUrls.Add(blog.PostUri.ToString, blog.AlternateUri.Content)
            Next
            ' Selecting index 0 gives CmdOK_Click a default blog to post to.
            If feed.Entries.Count > 0 Then
                boolConnected = True
                CmbBlogs.SelectedIndex = 0
            Else
                boolConnected = False
            End If

        Catch ee As Exception

        End Try

' Shared exit for the success and failure paths; it restores the cursor and combo painting.
fail:
        Cursor.Current = Cursors.Default
        CmbBlogs.EndUpdate() ' Turn repainting back on.
    End Sub

    Private Sub CmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdOK.Click
        ' Posting needs a connection and a selected blog, and protected entries are never sent.
        If boolConnected = False Then Exit Sub
        If IsNothing(CmbBlogs.SelectedItem) Then Exit Sub
        If DBEntry.isEntryProtected(myEntry) = True Then Exit Sub

        ' Find the selected item. 
        Dim myPostUri As KeyValuePair(Of String, String) = (From x As KeyValuePair(Of String, String) In myBlogs Where x.Value = CmbBlogs.SelectedItem).First

        'blog
        Dim newpost As New BloggerEntry
        ' The RTF body is converted to HTML and marked "html" so the service renders it as markup.
        newpost.Content.Content = RtfHtmlConversion.CommonFunctions.ConvertRtfToHtml(RTB.Rtf)
        newpost.Content.Type = "html"
        newpost.Title.Text = TxtTitle.Text
        ' Published and Updated both take the picker value, so the post is dated to the entry
        ' rather than to the time of upload.
        newpost.Published = New DateTime(DTPicker.Value.Ticks)
        newpost.Updated = New DateTime(DTPicker.Value.Ticks)
        ' Each tag parsed from the tag box becomes an Atom category under the Blogger scheme; if
        ' getTags returns Nothing, the post goes out without categories.
        Dim tagList As ArrayList = DBSearchableRoot.getTags(TxtTags.Text)
        If Not IsNothing(tagList) Then
            For Each xTag As String In tagList
                Dim ctg As New AtomCategory()
                ctg.Scheme = "http://www.blogger.com/atom/ns#"
                ctg.Term = xTag
                newpost.Categories.Add(ctg)
            Next
        End If

        ' Submit the entry to the server. 
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Builds a new service from the textbox credentials as they are now, not the ones used
            ' for doConnect.
            Dim myService As New BloggerService("BloggerSampleApp.NET")
            myService.Credentials = New Google.GData.Client.GDataCredentials(TxtUserID.Text, TxtPassword.Text)
            ' The key found above is the post URI stored by doConnect; Insert returns the entry as
            ' the server created it.
            Dim post As BloggerEntry = myService.Insert(New Uri(myPostUri.Key), newpost)
            ' Zero ticks is the default DateTime value and is treated as a failed publish.
            If post.Published.Ticks <> 0 Then
                boolSuccess = True
                MessageBox.Show("Post published successfully!", "Done", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Error occured while trying to publish this post!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("Error occured while trying to publish a new post!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Runs after the Try block, so the cursor is restored on success and on failure alike.
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub TextBoxes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPassword.Click, TxtUserID.Click, TxtTitle.Click, TxtTags.Click
        ' The cast is valid because this handler is wired only to TextBox controls.
        Dim myTextBox As TextBox = sender
        myTextBox.SelectAll()
    End Sub

    Private Sub CmdCreateAc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdCreateAc.Click
        OpenInternetUrlOrFile("http://www.blogger.com")
    End Sub

    Private Sub CmdSaveLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSaveLogin.Click
        ' Both fields must be filled before anything is saved.
        If TxtPassword.TextLength <= 0 Then Exit Sub
        If TxtUserID.TextLength <= 0 Then Exit Sub
        If MessageBox.Show("Do you wish to save this login information?", "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim strEncr As String = ""
            With TxtPassword
                ' Encrypts with the same passphrase that configure uses to decrypt.
                EncryptStringWithPassword(.Text, "87654321", strEncr)
            End With
            myAppConfiguration.setBloggerLogin(TxtUserID.Text, strEncr)
            MessageBox.Show("Saved login a/c information for later use.", "Done", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub CmdClearLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdClearLogin.Click
        ' Only the stored values are cleared; the text boxes keep what is currently typed.
        myAppConfiguration.setBloggerLogin("", "")
        MessageBox.Show("Saved login a/c information cleared.", "Done", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        RTB.SelectAll()
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        RTB.Copy()
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        RTB.Paste()
    End Sub

    Private Sub ClearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click
        RTB.Clear()
    End Sub

    Private Sub CmdOpenBlog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOpenBlog.Click
        If boolConnected = False Then Exit Sub
        If IsNothing(CmbBlogs.SelectedItem) Then Exit Sub
        ' Maps the selected title back to its post URI, then that URI to the blog's page URL; if
        ' two blogs share a title, First takes the earlier one.
        Dim myPostUri As KeyValuePair(Of String, String) = (From x As KeyValuePair(Of String, String) In myBlogs Where x.Value = CmbBlogs.SelectedItem).First
        Dim myPostUrl As KeyValuePair(Of String, String) = (From x As KeyValuePair(Of String, String) In myBlogUrls Where x.Key = myPostUri.Key).First
        ' Opens the URL that doConnect stored from the blog's alternate link.
        OpenInternetUrlOrFile(myPostUrl.Value)
    End Sub

End Class
