' Creates or edits one contact-type journal entry in a modal dialog. showForm stores the session
' and IDs on a new form, shows it and returns boolSuccess after it closes. On Load, initForm fills
' the combo lists. On Shown, configure loads the stored entry, its contact record and its photo
' when an entry ID was given. Phone numbers and websites are held in paired dictionaries on
' myJournalContact that share a random key, and their list views are rebuilt from those
' dictionaries after every change. CmdSave copies the fields back, serialises the contact into the
' entry, writes a photo blob only if the photo changed, and inserts or updates the entry.
Imports System.ComponentModel
Imports System.IO
Public Class FrmContact
    ''' <summary>
    ''' Set by showForm before ShowDialog, so configure, which runs on Shown, and the save handler
    ''' can both use it.
    ''' </summary>
    Public session As TeldeliaDiarySession = Nothing
    ''' <summary>
    ''' Starts as a new, empty entry. configure replaces it with the loaded entry when myEntryID is
    ''' not empty.
    ''' </summary>
    Public myEntry As New DBJournalEntry()
    ''' <summary>
    ''' An empty value means a new entry is being created; any other value makes configure load that
    ''' entry.
    ''' </summary>
    Public myEntryID As String = ""
    ''' <summary>
    ''' Applied to myEntry both in configure and again in CmdSave_Click, so the parent survives the
    ''' reload done by CmdProtect_Click.
    ''' </summary>
    Public myParentID As String = ""
    ''' <summary>
    ''' Becomes True only after a successful save, and showForm returns it once the dialog has
    ''' closed.
    ''' </summary>
    Public boolSuccess As Boolean = False
    ''' <summary>
    ''' Raised by removePhoto and changePhoto. It decides whether CmdSave_Click writes a new photo
    ''' blob, and it is also passed to InsertUpdate.
    ''' </summary>
    Public boolMediaReplaced As Boolean = False
    ''' <summary>
    ''' List edits change this object at once, but the text fields are copied into it only when Save
    ''' is clicked.
    ''' </summary>
    Public myJournalContact As New DBJournalContact()

    ''' <summary>
    ''' Static form loader for the form
    ''' </summary>
    ''' <param name="inputSession"></param>
    ''' <param name="inputID"></param>
    ''' <param name="parentID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public shared Function showForm(ByRef inputSession As TeldeliaDiarySession,Optional ByVal inputID As String = "",Optional ByVal parentID As String = "") As Boolean
        ' A missing session returns False without creating or showing the form.
        If IsNothing(inputSession) Then Return False
        Dim myForm As New FrmContact
        ' Empty arguments leave the defaults in place, so the dialog opens as a new entry with no
        ' parent.
        If inputID.Length > 0 Then myForm.myEntryID = inputID
        If (parentID.Length > 0) Then myForm.myParentID = parentID
        myForm.session = inputSession
        myForm.ShowDialog()

        Return myForm.boolSuccess
    End Function

     ''' <summary>
     ''' Releases all the controls in the form
     ''' </summary>
     ''' <remarks></remarks>
    Public Sub ReleaseAllControls()
    End Sub

    ''' <summary>
    ''' Unloads the form
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CloseForm()
        Call ReleaseAllControls()
        Me.Dispose()
    End Sub

    Private Sub TSBRemovePhoto_Click(sender As System.Object, e As System.EventArgs) Handles TSBRemovePhoto.Click
        Call removePhoto()
    End Sub

    ''' <summary>
    ''' Removes the existing photo from the window
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub removePhoto()
        ' With no image there is nothing to remove, and the flag stays unchanged, so saving does
        ' not rewrite the photo.
        If (IsNothing(PicBoxPhotograph.Image)) Then Exit Sub
        Dim oldImage As Image = PicBoxPhotograph.Image
        ' The image is detached before it is disposed, so the picture box never holds a disposed
        ' image.
        PicBoxPhotograph.Image = Nothing
        oldImage.Dispose()

        ' Makes the next save store the two-byte placeholder that means "no photo".
        boolMediaReplaced = True
    End Sub

    Private Sub TSBBrowsePhoto_Click(sender As System.Object, e As System.EventArgs) Handles TSBBrowsePhoto.Click
        Call changePhoto()
    End Sub

    ''' <summary>
    ''' Gathers new photo and displays it onto the window
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub changePhoto()
        ''Display the open file dialog box for photos
        Dim fOpenDlg As New OpenFileDialog()
        fOpenDlg.Filter = "Images|*.bmp;*.jpg;*.gif;*.tiff;*.jpeg;*.png"
        fOpenDlg.Title = "Locate a digital photograph image file"

        ' Cancelling the file dialog leaves both the photo and the flag as they were.
        If (fOpenDlg.ShowDialog() <> Windows.Forms.DialogResult.OK) Then Exit Sub

        Try
            ' A copy is shown so the file is not kept locked, and the photo it replaces is released.
            Using fileImage As Image = Image.FromFile(fOpenDlg.FileName)
                Dim oldImage As Image = PicBoxPhotograph.Image
                PicBoxPhotograph.Image = New Bitmap(fileImage)
                If Not IsNothing(oldImage) Then oldImage.Dispose()
            End Using
            boolMediaReplaced = True
        Catch ex As Exception
            ' An exception from loading or copying the file happens before the picture box is
            ' assigned, so the old photo and the flag are kept.
            MessageBox.Show("Error: Invalid/Corrupt image file", My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub FrmContact_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call CloseForm()
    End Sub

    Private Sub FrmContact_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        initForm()
    End Sub

    ''' <summary>
    ''' Initializes the form
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub initForm()
        ' initForm runs on Load, before configure on Shown, so the combo boxes already hold their
        ' items when configure sets a stored category. Setting SelectedIndex to 0 requires each
        ' category array to have at least one item.
        CmbCategory.Items.AddRange(TeldeliaDiaryDBSessionConfiguration.myContactCategories)
        CmbCategory.SelectedIndex = 0
        CmbPhoneType.Items.AddRange(TeldeliaDiaryDBSessionConfiguration.myContactPhoneCategories)
        CmbPhoneType.SelectedIndex = 0
        CmbWebsiteType.Items.AddRange(TeldeliaDiaryDBSessionConfiguration.myContactWebsiteCategories)
        CmbWebsiteType.SelectedIndex = 0
        ' Only the display shows the current time here; myBirthday is left unchanged.
        TxtDOB.Text = DateTime.Now.ToLongDateString & "; " & DateTime.Now.ToLongTimeString
    End Sub

    Private Sub FrmContact_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Call configure()
    End Sub

    ''' <summary>
    ''' Configures the fonts, font styles, colors, skins, gathers data and ui elements on the window
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub configure()
        ''Configure All text fields to Select the text on clicking
        Dim lstControls As List(Of Control) = UserInterface.GetAllControls(Me.Controls)
        If Not (IsNothing(lstControls)) Then
            For Each atCtl As Control In lstControls
                ' The comparison is on the exact type, so only plain TextBox controls get the
                ' select-all handler and subclasses are skipped.
                If (atCtl.GetType.Equals(GetType(TextBox))) Then
                    Dim atCtlText As TextBox = DirectCast(atCtl, TextBox)
                    AddHandler atCtlText.Click, AddressOf TextBoxes_Click
                End If
            Next
        End If

        ' Default tags for a new entry; the stored tags overwrite them when an entry is loaded.
        TxtTags.Text = DBEntry.GetEntryTypeText(DBEntry.EnumEntryType.Contact)

        'config the db data
        If (myEntryID.Length > 0) Then
            Dim entryList As ArrayList = Nothing
            ' If the lookup fails, an error is shown and the dialog closes without saving.
            If (cMyMELVONOR.GatherEntriesFromDBExt(session, GetType(DBJournalEntry).Name, entryList, myEntryID, False) = False) Then
                MessageBox.Show(My.Resources.STR_ENTRY_DOESNOTEXISTS, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If
            ' An empty result closes the dialog without any message.
            If (entryList.Count <= 0) Then
                Me.Close()
                Exit Sub
            End If
            ' Only the first returned entry is used.
            myEntry = DirectCast(entryList.Item(0), DBJournalEntry)
            TxtTags.Text = myEntry.myTags
            TxtDescription.Text = myEntry.Description
            'check if journal entry
            If (DBJournalEntry.GetContact(session, myEntry, myJournalContact)) Then
                TxtFN.Text = myJournalContact.myFirstName
                TxtLN.Text = myJournalContact.myLastName
                CmbCategory.Text = myJournalContact.myCategory
                TxtChildren.Text = myJournalContact.myChildren
                TxtCompany.Text = myJournalContact.myCompanyTitle
                ' Uses the same "long date; long time" format as initForm and CmdDOB_Click.
                TxtDOB.Text = myJournalContact.myBirthday.ToLongDateString & "; " & myJournalContact.myBirthday.ToLongTimeString
                TxtMobile.Text = myJournalContact.myMobileNo
                TxtPartner.Text = myJournalContact.myPartner
                TxtPersonalNotes.Text = myJournalContact.myPersonalNotes

                TxtHomeAddress.Text = myJournalContact.myHomeAddress
                TxtHomeCell1.Text = myJournalContact.myHomeCell1
                TxtHomeCell2.Text = myJournalContact.myHomeCell2
                TxtHomeCity.Text = myJournalContact.myHomeCity
                TxtHomeCountry.Text = myJournalContact.myHomeCountry
                TxtHomeCode.Text = myJournalContact.myHomePinCode
                TxtHomeEmail.Text = myJournalContact.myHomeEmail
                TxtHomeState.Text = myJournalContact.myHomeState
                TxtHomePhone1.Text = myJournalContact.myHomePhone1
                TxtHomePhone2.Text = myJournalContact.myHomePhone2

                TxtWorkAddress.Text = myJournalContact.myWorkAddress
                TxtWorkCell1.Text = myJournalContact.myWorkCell1
                TxtWorkCell2.Text = myJournalContact.myWorkCell2
                TxtWorkCity.Text = myJournalContact.myWorkCity
                TxtWorkCountry.Text = myJournalContact.myWorkCountry
                TxtWorkCode.Text = myJournalContact.myWorkPinCode
                TxtWorkEmail.Text = myJournalContact.myWorkEmail
                TxtWorkState.Text = myJournalContact.myWorkState
                TxtWorkPhone1.Text = myJournalContact.myWorkPhone1
                TxtWorkPhone2.Text = myJournalContact.myWorkPhone2

                'gather blobdocument
                Dim strmBlob As MemoryStream = Nothing
                If (DBJournalEntry.GetDocumentBlob(session, myEntry, strmBlob)) Then
                    ' A blob of two bytes or fewer means no photo. This matches the two-byte array
                    ' written by CmdSave_Click when the photo was removed: length 2 is not greater
                    ' than 2, so no image is loaded.
                    If (strmBlob.Length > 2) Then
                        ' The stream is rewound so Image.FromStream reads from the first byte. The
                        ' stream is not disposed, because an image made from a stream needs that
                        ' stream to stay open while the image is in use.
                        strmBlob.Seek(0, SeekOrigin.Begin)
                        PicBoxPhotograph.Image = Image.FromStream(strmBlob)
                    End If
                End If

                ' The lists are rebuilt only after myJournalContact has been replaced by the
                ' loaded record.
                Call doLVPhoneNoRefresh()
                Call doLVWebsitesRefresh()
            Else
                myJournalContact = New DBJournalContact
            End If
        End If

        'configure the parent, if given
        If (myParentID.Length > 0) Then
            ' The parent ID is applied to new and loaded entries alike.
            myEntry.ParentID = myParentID
        End If
    End Sub

    Private Sub TSBPreviewPhoto_Click(sender As Object, e As System.EventArgs) Handles TSBPreviewPhoto.Click
        ' Passes the current image, which is Nothing when there is no photo.
        FrmImageLargeView.showForm(PicBoxPhotograph.Image)
    End Sub

    Private Sub CmdSave_Click(sender As System.Object, e As System.EventArgs) Handles CmdSave.Click
        If (IsNothing(myEntry)) Then Exit Sub

        ' A protected entry is not saved, and no message is shown.
        If (DBEntry.isEntryProtected(myEntry)) Then Exit Sub
        myEntry.setEntryType(DBEntry.EnumEntryType.Contact)
        ' The title joins the first and last names, so "Ann" and "Lee" give "Ann Lee", and two
        ' empty names give a single space.
        myEntry.setCommonTexts(TxtFN.Text & " " & TxtLN.Text, TxtDescription.Text)
        myEntry.myTags = TxtTags.Text
        If (myParentID.Length > 0) Then myEntry.ParentID = myParentID


        'creating journal contact data from the form
        myJournalContact.myFirstName = TxtFN.Text
        myJournalContact.myLastName = TxtLN.Text
        myJournalContact.myCategory = CmbCategory.Text
        myJournalContact.myChildren = TxtChildren.Text
        myJournalContact.myCompanyTitle = TxtCompany.Text
        myJournalContact.myMobileNo = TxtMobile.Text
        myJournalContact.myPartner = TxtPartner.Text
        myJournalContact.myPersonalNotes = TxtPersonalNotes.Text
        myJournalContact.myHomeAddress = TxtHomeAddress.Text
        myJournalContact.myHomeCell1 = TxtHomeCell1.Text
        myJournalContact.myHomeCell2 = TxtHomeCell2.Text
        myJournalContact.myHomeCity = TxtHomeCity.Text
        myJournalContact.myHomeCountry = TxtHomeCountry.Text
        myJournalContact.myHomePinCode = TxtHomeCode.Text
        myJournalContact.myHomeEmail = TxtHomeEmail.Text
        myJournalContact.myHomeState = TxtHomeState.Text
        myJournalContact.myHomePhone1 = TxtHomePhone1.Text
        myJournalContact.myHomePhone2 = TxtHomePhone2.Text

        myJournalContact.myWorkAddress = TxtWorkAddress.Text
        myJournalContact.myWorkCell1 = TxtWorkCell1.Text
        myJournalContact.myWorkCell2 = TxtWorkCell2.Text
        myJournalContact.myWorkCity = TxtWorkCity.Text
        myJournalContact.myWorkCountry = TxtWorkCountry.Text
        myJournalContact.myWorkPinCode = TxtWorkCode.Text
        myJournalContact.myWorkEmail = TxtWorkEmail.Text
        myJournalContact.myWorkState = TxtWorkState.Text
        myJournalContact.myWorkPhone1 = TxtWorkPhone1.Text
        myJournalContact.myWorkPhone2 = TxtWorkPhone2.Text

        If (boolMediaReplaced) Then
            'adding the image to the journal entry, if changed
            Dim tmpImage() As Byte = New Byte(0 To 1) {}
            If Not (IsNothing(PicBoxPhotograph.Image)) Then
                ' Any displayed photo is stored as JPEG bytes, whatever format the file had.
                tmpImage = cCommonFunctions1.ConvertBitmapToJpegByteArray(PicBoxPhotograph.Image)
            End If

            Dim newMediaMemStream As New MemoryStream(tmpImage)
            ' Without the flag, the entry's document blob source is left untouched.
            myEntry.setDocumentBlobSource(newMediaMemStream)
        End If


        'replace journal entry contact blob
        Dim dataStream As New MemoryStream()
        ' The contact, including its phone and website dictionaries, is serialised again on every
        ' save.
        DBJournalContact.serializeToStream(myJournalContact, dataStream)
        myEntry.setContactBlobSource(dataStream)

        'Save or Insert the journal data
        Dim entryarr As New ArrayList()
        entryarr.Add(myEntry)
        If (DBJournalEntry.InsertUpdate(session, entryarr, boolMediaReplaced, True, False, DateTime.MinValue)) Then
            MessageBox.Show(My.Resources.STR_ENTRYSAVESUCCESS, My.Resources.STR_CAPTION_SUCCESS, MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Set before Close so that showForm returns True.
            Me.boolSuccess = True
            'Attach entry to its parent, if exists
            Call DBJournalEntry.UpdateChildEntriesStatus(session, myEntry, 0)
            Me.Close()
        Else
            ' On failure the dialog stays open with all edits kept, so the user can try again.
            MessageBox.Show(My.Resources.STR_ENTRYSAVEFAILURE, My.Resources.STR_CAPTION_FAILED, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub CmdNewPhoneNo_Click(sender As System.Object, e As System.EventArgs) Handles CmdNewPhoneNo.Click
        Call doNewPhoneNo()
    End Sub

    ''' <summary>
    ''' Adds new phoneno and type into the contact
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub doNewPhoneNo()
        ' An empty number is ignored; its type comes from the phone type combo.
        If Not (TxtPhoneNo.TextLength > 0) Then Exit Sub

        Dim lSeed As Long = 0
        ' The same random 8-character key goes into both dictionaries, because doLVPhoneNoRefresh
        ' looks up each number's type by that key.
        Dim sKey As String = MyUniqueKeyGenerator.GenerateRandomKey(8, lSeed)
        myJournalContact.myPhoneNumbers.Add(sKey, TxtPhoneNo.Text)
        myJournalContact.myPhoneNumbersTypes.Add(sKey, CStr(CmbPhoneType.SelectedItem))
        Call doLVPhoneNoRefresh()
    End Sub

    ''' <summary>
    ''' Refreshes the Phoneno listview by removing all the items and gathering new set of keyvalue items
    ''' to display
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub doLVPhoneNoRefresh()
        ' The list is cleared and rebuilt from the dictionaries. Each item's Name holds its key,
        ' which is how select, update and delete find the data.
        LVPhone.Items.Clear()

        If (IsNothing(myJournalContact)) Then Exit Sub
        For Each elem As KeyValuePair(Of String, String) In myJournalContact.myPhoneNumbers
            ' Requires every key in myPhoneNumbers to also exist in myPhoneNumbersTypes.
            Dim sType As String = myJournalContact.myPhoneNumbersTypes(elem.Key)
            ' Shows the number with its type, for example a number with type "Home" appears as the
            ' number followed by " (Home)".
            Dim lstViewItm As New ListViewItem(elem.Value & " (" & sType & ")")
            lstViewItm.Tag = elem.Key
            lstViewItm.Name = elem.Key
            LVPhone.Items.Add(lstViewItm)
        Next
    End Sub

    Private Sub CmdDeletePhoneNo_Click(sender As System.Object, e As System.EventArgs) Handles CmdDeletePhoneNo.Click
        Call doDeleteLVPhoneEntries()
    End Sub

    ''' <summary>
    ''' Deletes the selected phoneno entries from the data
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub doDeleteLVPhoneEntries()
        If (LVPhone.SelectedItems.Count <= 0) Then Exit Sub
        ' The dictionaries are changed while SelectedItems is being looped over, which works
        ' because the list view itself is not changed until the refresh after the loop.
        For Each elem As ListViewItem In LVPhone.SelectedItems
            myJournalContact.myPhoneNumbers.Remove(elem.Name)
            myJournalContact.myPhoneNumbersTypes.Remove(elem.Name)
        Next
        Call doLVPhoneNoRefresh()
    End Sub

    Private Sub LVPhone_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles LVPhone.SelectedIndexChanged
        If (LVPhone.SelectedItems.Count <= 0) Then Exit Sub
        ' Copies the first selected item into the editor controls, so a later Update click edits
        ' what is shown.
        Dim sValue As String = myJournalContact.myPhoneNumbers(LVPhone.SelectedItems(0).Name)
        Dim sType As String = myJournalContact.myPhoneNumbersTypes(LVPhone.SelectedItems(0).Name)
        TxtPhoneNo.Text = sValue
        CmbPhoneType.SelectedItem = sType
    End Sub

    ''' <summary>
    ''' Updates the selected list item phone number with the new type and value
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CmdUpdatePhoneNo_Click(sender As System.Object, e As System.EventArgs) Handles CmdUpdatePhoneNo.Click
        ' Only the first selected item is updated, keeping its key and position.
        If (LVPhone.SelectedItems.Count <= 0) Then Exit Sub
        myJournalContact.myPhoneNumbers(LVPhone.SelectedItems(0).Name) = TxtPhoneNo.Text
        myJournalContact.myPhoneNumbersTypes(LVPhone.SelectedItems(0).Name) = CStr(CmbPhoneType.SelectedItem)
        Call doLVPhoneNoRefresh()
    End Sub

    Private Sub CmdNewWebsite_Click(sender As System.Object, e As System.EventArgs) Handles CmdNewWebsite.Click
        Call doNewWebsite()
    End Sub

    ''' <summary>
    ''' Adds a new Website and website category to the current contact
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub doNewWebsite()
        ' Works like doNewPhoneNo, using the website dictionaries.
        If Not (TxtWebsite.TextLength > 0) Then Exit Sub

        Dim lSeed As Long = 0
        ' The key is shared by myWebsites and myWebsiteTypes so that doLVWebsitesRefresh can pair
        ' each site with its type.
        Dim sKey As String = MyUniqueKeyGenerator.GenerateRandomKey(8, lSeed)
        myJournalContact.myWebsites.Add(sKey, TxtWebsite.Text)
        myJournalContact.myWebsiteTypes.Add(sKey, CStr(CmbWebsiteType.SelectedItem))
        Call doLVWebsitesRefresh()
    End Sub

    ''' <summary>
    ''' Refreshes and sets new item into the listview for website
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub doLVWebsitesRefresh()
        ' Rebuilt the same way as the phone list; item Name holds the dictionary key.
        LVWebsites.Items.Clear()

        If (IsNothing(myJournalContact)) Then Exit Sub
        For Each elem As KeyValuePair(Of String, String) In myJournalContact.myWebsites
            ' Requires every website key to also have an entry in myWebsiteTypes.
            Dim sType As String = myJournalContact.myWebsiteTypes(elem.Key)
            Dim lstViewItm As New ListViewItem(elem.Value & " (" & sType & ")")
            lstViewItm.Tag = elem.Key
            lstViewItm.Name = elem.Key
            LVWebsites.Items.Add(lstViewItm)
        Next
    End Sub

    Private Sub CmdDelWebsite_Click(sender As System.Object, e As System.EventArgs) Handles CmdDelWebsite.Click
        Call doDeleteLVWebsiteEntries()
    End Sub

    ''' <summary>
    ''' Deletes the selected entries from website listview as well as from data
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub doDeleteLVWebsiteEntries()
        If (LVWebsites.SelectedItems.Count <= 0) Then Exit Sub
        ' The items are removed from both dictionaries by key, and the list is then rebuilt.
        For Each elem As ListViewItem In LVWebsites.SelectedItems
            myJournalContact.myWebsites.Remove(elem.Name)
            myJournalContact.myWebsiteTypes.Remove(elem.Name)
        Next
        Call doLVWebsitesRefresh()
    End Sub

    Private Sub CmdUpdateWebsite_Click(sender As System.Object, e As System.EventArgs) Handles CmdUpdateWebsite.Click
        ' Replaces the first selected website's address and type under its existing key.
        If (LVWebsites.SelectedItems.Count <= 0) Then Exit Sub
        myJournalContact.myWebsites(LVWebsites.SelectedItems(0).Name) = TxtWebsite.Text
        myJournalContact.myWebsiteTypes(LVWebsites.SelectedItems(0).Name) = CStr(CmbWebsiteType.SelectedItem)
        Call doLVWebsitesRefresh()
    End Sub

    Private Sub LVWebsites_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles LVWebsites.SelectedIndexChanged
        If (LVWebsites.SelectedItems.Count <= 0) Then Exit Sub
        ' Loads the selection into the editors so the Update button acts on it.
        Dim sValue As String = myJournalContact.myWebsites(LVWebsites.SelectedItems(0).Name)
        Dim sType As String = myJournalContact.myWebsiteTypes(LVWebsites.SelectedItems(0).Name)
        TxtWebsite.Text = sValue
        CmbWebsiteType.SelectedItem = sType
    End Sub

    Private Sub TextBoxes_Click(sender As System.Object, e As System.EventArgs) Handles TxtCompany.Click, TxtFN.click, TxtLN.click _
        , TxtHomeAddress.Click, TxtHomeCity.Click, TxtHomeCode.Click, TxtHomeCountry.Click, TxtHomeState.Click _
        , TxtHomeCell1.Click, TxtHomeCell2.Click, TxtHomePhone1.Click, TxtHomePhone2.Click, TxtWorkAddress.Click _
        , TxtWorkCell1.Click, TxtWorkCell2.Click, TxtWorkCity.Click, TxtWorkCountry.Click, TxtWorkState.Click, TxtWorkCode.Click _
        , TxtWorkPhone1.Click, TxtWorkPhone2.Click, TxtPartner.Click, TxtChildren.Click, TxtPersonalNotes.Click, TxtDescription.Click, TxtTags.Click _
        , TxtHomeEmail.Click, TxtWorkEmail.Click, TxtMobile.Click, TxtWebsite.Click, TxtPhoneNo.Click _
        , TxtHomeCountry.Click, TxtHomeCell2.Click
        ' The cast holds for every event listed above and for every handler added in configure,
        ' since each one comes from a TextBox.
        Dim sendingText As TextBox = DirectCast(sender, TextBox)
        sendingText.SelectAll()
    End Sub

    Private Sub PicBoxPhotograph_Click(sender As Object, e As System.EventArgs) Handles PicBoxPhotograph.Click
        ' Clicking the photo does the same as the browse button.
        Call changePhoto()
    End Sub

    Private Sub CmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles CmdCancel.Click
    End Sub

    Private Sub CmdDOB_Click(sender As System.Object, e As System.EventArgs) Handles CmdDOB.Click
        ' Nothing converts to DateTime.MinValue here; the variable is only used after the dialog
        ' returns True.
        Dim selectedDateTime As DateTime = Nothing
        ' The date dialog opens on the current birthday. Both the display and myBirthday change
        ' only when the dialog returns True.
        If (FrmDateTimeSelect.showForm(Me, myJournalContact.myBirthday, selectedDateTime)) Then
            TxtDOB.Text = selectedDateTime.ToLongDateString & "; " & selectedDateTime.ToLongTimeString
            myJournalContact.myBirthday = selectedDateTime
        End If
    End Sub

    Private Sub CmdProtect_Click(sender As System.Object, e As System.EventArgs) Handles CmdProtect.Click
        ' After a password is set, configure reloads the entry from the database, so myEntry
        ' reflects its new protected state.
        If (FrmSetEntryPassword.showForm(session, myEntry.ID)) Then
            Call configure()
        End If
    End Sub
End Class
