' Holds four pieces of the diary program: a session object, a configuration class, a ListView
' comparer and a set of shared form-input validators. The session keeps a CMyDB wrapper and a
' Boolean flag. setNewLiveDB sets the flag only when the wrapper carries a live dbObject, and
' CloseSession hands that handle to cMyMELVONOR.CloseDB and clears it. The configuration class
' supplies shared seed lists of category and collection names, plus per-instance size limits. The
' validators work in two layers: regex predicates return a plain result, and the TextBox/ComboBox
' wrappers chain those predicates. At the first failure a wrapper shows an error box, focuses the
' failing control and returns False.
#Region "IMPORTS"
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Windows.Forms


#End Region 'IMPORTS

#Region "TELDELIA DIARY NAMESPACE"
''' <summary>
''' Ties a database wrapper to a configuration. boolSessionIsOpened becomes True only inside
''' setNewLiveDB and False only inside CloseSession. The constructors that accept a CMyDB store it
''' but leave the flag False.
''' </summary>
Public Class TeldeliaDiarySession

    ''' <summary>
    ''' Each session starts with its own default configuration instance; only the three-argument
    ''' constructor replaces it.
    ''' </summary>
    Public config As New TeldeliaDiaryDBSessionConfiguration
    Public myDB As CMyDB = Nothing
    ''' <summary>
    ''' Callers read this flag to tell a live session from one that was only constructed or has been
    ''' closed.
    ''' </summary>
    Public boolSessionIsOpened As Boolean = False

    ''' <summary>
    ''' Accepts a wrapper only if both it and its dbObject exist. On rejection it returns False and
    ''' leaves myDB and the flag exactly as they were. On success it replaces whatever myDB held
    ''' before and marks the session open.
    ''' </summary>
    Public Function setNewLiveDB(ByRef inputcMyDB As CMyDB) As Boolean

        '' Try with the new data from the input.
        If IsNothing(inputcMyDB) Then Return False
        ' Both checks are needed: a wrapper whose dbObject is Nothing has no open handle, so the
        ' session must not be marked open for it.
        If IsNothing(inputcMyDB.dbObject) Then Return False

        myDB = inputcMyDB
        boolSessionIsOpened = True

        Return True

    End Function

    ''' <summary>
    ''' Leaves myDB as Nothing and the flag False, so CloseSession on this instance does nothing
    ''' except clear the flag.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Stores the wrapper without checking its dbObject; the session still reports closed until
    ''' setNewLiveDB succeeds.
    ''' </summary>
    Public Sub New(ByRef inputDB As CMyDB)
        myDB = inputDB
    End Sub

    ''' <summary>
    ''' Replaces the default configuration with the caller's; passing Nothing leaves config as
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByRef inputDB As CMyDB, ByRef inputConfig As TeldeliaDiaryDBSessionConfiguration)
        myDB = inputDB
        config = inputConfig
    End Sub

    ''' <summary>
    ''' Can be called more than once. The first call closes and clears dbObject; later calls find it
    ''' Nothing and skip CloseDB. The flag is cleared in every case, even when nothing was open.
    ''' myDB itself stays assigned, so its other state remains reachable after closing.
    ''' </summary>
    Public Sub CloseSession()
        If IsNothing(myDB) = False Then
            If IsNothing(myDB.dbObject) = False Then
                cMyMELVONOR.CloseDB(myDB.dbObject)
                ' Clearing the handle after closing prevents a second CloseSession from passing an
                ' already closed handle to CloseDB.
                myDB.dbObject = Nothing
            End If
        End If

        boolSessionIsOpened = False
    End Sub

End Class

''' <summary>
''' The arrays are Shared, so every configuration instance and every session sees the same lists;
''' changing an element through one is visible through all. The size limits are instance properties,
''' so each configuration can carry different values.
''' </summary>
Public Class TeldeliaDiaryDBSessionConfiguration

    ''' <summary>
    ''' Each Essential*Categories array holds a single top-level name, paired with a matching
    ''' Essential*Collections list of sub-groups.
    ''' </summary>
    Public Shared EssentialNotebookCategories() As String = {"My notebook 1"}

    Public Shared EssentialNotebookCollections() As String = {"personal", _
                                                              "at work", _
                                                              "leisure", _
                                                              "rough work", _
                                                              "interesting stuff", _
                                                              "notebook", _
                                                              "business", _
                                                              "important notes", _
                                                              "miscellaneous"}

    Public Shared EssentialContactsCategories() As String = {"My contacts"}
    ''' <summary>
    ''' Holds "Me" followed by the 26 letters A to Z, 27 entries in total, so contacts can be
    ''' grouped by initial.
    ''' </summary>
    Public Shared EssentialContactsCollections() As String = {"Me", "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z"}

    Public Shared EssentialPicturesCategories() As String = {"My Pictures Gallery"}
    Public Shared EssentialPicturesCollections() As String = {"Me", _
                                                              "Family", _
                                                              "Friends", _
                                                              "Business", _
                                                              "Siblings", _
                                                              "Children", _
                                                              "Parents", _
                                                              "Guardians", _
                                                              "Relatives", _
                                                              "Government", _
                                                              "Legal", _
                                                              "Agencies", _
                                                              "Companies", _
                                                              "Important", _
                                                              "Ongoing affairs", _
                                                              "Workers, handy-men", _
                                                              "Arts and Paintings", _
                                                              "Misc.", _
                                                              "Others"}
    Public Shared EssentialPasswordsCategories() As String = {"My passwords"}
    Public Shared EssentialPasswordsCollections() As String = {"Email addresses", _
                                                               "Internet social IDs", _
                                                               "Blogs", _
                                                               "Social websites", _
                                                               "My PCs", _
                                                               "Software", _
                                                               "Websites", _
                                                               "Online banking", _
                                                               "Communities & boards", _
                                                               "Official", _
                                                               "Encryption/Decryption", _
                                                               "Top-secret", _
                                                               "Legal", _
                                                               "My domains", _
                                                               "My web hosting a/c", _
                                                               "My websites", _
                                                               "Business", _
                                                               "Commonly used passwords", _
                                                               "miscellaneous"}

    ''' <summary>
    ''' Grouping labels for a contact as a whole, separate from the phone and website label lists
    ''' below.
    ''' </summary>
    Public Shared myContactCategories() As String = {"Family", _
                                                     "Friends", _
                                                     "Business", _
                                                     "Siblings", _
                                                     "Children", _
                                                     "Parents", _
                                                     "Guardians", _
                                                     "Relatives", _
                                                     "Emergency", _
                                                     "Government", _
                                                     "Legal", _
                                                     "Agencies", _
                                                     "Companies", _
                                                     "Important", _
                                                     "Ongoing affairs", _
                                                     "Workers, handy-men", _
                                                     "Others"}

    ''' <summary>
    ''' Labels for an individual phone number of a contact.
    ''' </summary>
    Public Shared myContactPhoneCategories() As String = {"Me", _
                                                          "Home", _
                                                          "Work", _
                                                          "Mobile", _
                                                          "Fax", _
                                                          "Friends", _
                                                          "Siblings", _
                                                          "Children", _
                                                          "Parents", _
                                                          "Guardians", _
                                                          "Relatives", _
                                                          "Emergency", _
                                                          "Government", _
                                                          "Legal", _
                                                          "Others"}

    ''' <summary>
    ''' Labels for an individual website of a contact.
    ''' </summary>
    Public Shared myContactWebsiteCategories() As String = {"Me", _
                                                            "Personal", _
                                                            "Work", _
                                                            "Business", _
                                                            "Blog", _
                                                            "Social", _
                                                            "Others"}

    ''' <summary>
    ''' Labels that classify a single stored password entry, distinct from the Essential password
    ''' collections used for grouping.
    ''' </summary>
    Public Shared myPasswordEntryCategories() As String = {"Email address", _
                                                           "Google", _
                                                           "Yahoo", _
                                                           "Youtube", _
                                                           "Microsoft", _
                                                           "Internet social IDs", _
                                                           "Blog", _
                                                           "Social website", _
                                                           "Operating System", _
                                                           "Software", _
                                                           "Website", _
                                                           "Online banking", _
                                                           "Community board", _
                                                           "Official", _
                                                           "Encryption/Decryption", _
                                                           "Top-secret", _
                                                           "Legal", _
                                                           "My domains", _
                                                           "My web hosting accounts", _
                                                           "Work", _
                                                           "Home", _
                                                           "Product/Registration Numbers/Serial/ID", _
                                                           "Commonly used passwords", _
                                                           "miscellaneous"}


    ''' <summary>
    ''' Length limits held as Long auto-properties with defaults; each configuration instance may
    ''' override them separately.
    ''' </summary>
    Public Property MAX_SHORTDESCRIPTIONSIZE As Long = 1024
    Public Property MAX_TITLESIZE As Long = 255
    Public Property MAX_PASSWORDSIZE As Long = 64

    ''' <summary>
    ''' 5242880000 equals 5000 × 1048576 bytes, which exceeds Int32's range; that is why the
    ''' property is typed Long.
    ''' </summary>
    Public Property MAX_STOREDFILESIZE As Long = 5242880000
    ''' <summary>
    ''' 1024 * 1024 = 1048576 (one mebibyte), computed as an Integer constant and widened to Long on
    ''' assignment.
    ''' </summary>
    Public Property MAX_STREAMBUFFERSIZE As Long = 1024 * 1024

End Class


''' <summary>
''' This class is an implementation of the 'IComparer' interface.
''' Refer: http://msdn2.microsoft.com/en-us/library/system.collections.icomparer.aspx 
''' // Create an instance of a ListView column sorter and assign it to the ListView control.
''' ListViewColumnSorter lvwColumnSorter = new ListViewColumnSorter(); myListView.ListViewItemSorter = lvwColumnSorter;
''' </summary>
Public Class ListViewColumnSorter
    Implements IComparer
    ' Specifies the column to be sorted
    Private ColumnToSort As Integer
    ' Specifies the order in which to sort (i.e. 'Ascending').
    Private OrderOfSort As SortOrder
    ' Case insensitive comparer object
    Private ObjectCompare As CaseInsensitiveComparer

    ' Class constructor.  Initializes various elements 
    Public Sub New()
        ' Initialize the column to '0'.
        ColumnToSort = 0
        ' Initialize the sort order to 'none'.
        OrderOfSort = SortOrder.None
        ' Initialize the CaseInsensitiveComparer object.
        ObjectCompare = New CaseInsensitiveComparer()
    End Sub

    ' This method is inherited from the IComparer interface.  It compares the two objects passed using a case insensitive comparison.
    ' <returns>The result of the comparison. "0" if equal, negative if 'x' is less than 'y' and positive if 'x' is greater than 'y'.</returns>
    Public Function Compare(ByVal x As [Object], ByVal y As [Object]) As Integer Implements IComparer.Compare
        ' Requires both arguments to be ListViewItem, or CType throws InvalidCastException. Each
        ' item also needs a subitem at ColumnToSort, or SubItems throws. Values compare as text,
        ' so "10" sorts before "9". Case is ignored, so "apple" vs "Banana" gives a negative
        ' result: Ascending puts apple first, Descending returns the positive negation and puts
        ' Banana first.
        Dim compareResult As Integer
        Dim listviewX As ListViewItem
        Dim listviewY As ListViewItem

        ' Cast the objects to be compared to ListViewItem objects.
        listviewX = CType(x, ListViewItem)
        ' With SortOrder.None, every pair further down returns 0, so the comparer imposes no
        ' ordering at all.
        listviewY = CType(y, ListViewItem)

        ' Compare the two items.
        compareResult = ObjectCompare.Compare(listviewX.SubItems(ColumnToSort).Text, listviewY.SubItems(ColumnToSort).Text)

        ' Calculate correct return value based on object comparison.
        If OrderOfSort = SortOrder.Ascending Then
            ' Ascending sort is selected, return normal result of compare operation.
            Return compareResult
        ElseIf OrderOfSort = SortOrder.Descending Then
            ' Descending sort is selected, return negative result of compare operation.
            Return (-compareResult)
        Else
            ' Return '0' to indicate that they are equal.
            Return 0
        End If
    End Function

    ' Gets or sets the number of the column to which to apply the sorting operation.
    Public Property SortColumn() As Integer
        Get
            ' Column index into SubItems; index 0 is the item's own text.
            Return ColumnToSort
        End Get
        Set(ByVal value As Integer)
            ' Changing the column does not reorder the list by itself; the ListView re-sorts only
            ' when Sort is called or the sorter is assigned again.
            ColumnToSort = value
        End Set
    End Property

    ' Gets or sets the order of sorting to apply.
    Public Property Order() As SortOrder
        Get
            ' The current direction, which is None until a caller sets it.
            Return OrderOfSort
        End Get
        Set(ByVal value As SortOrder)
            ' Like SortColumn, setting the order takes effect on the next sort, not immediately.
            OrderOfSort = value
        End Set
    End Property
End Class

''' <summary>
''' The regex checks need no form and can be called directly. The validate* and isValid*Text
''' wrappers run the checks in a fixed order and stop at the first failure.
''' </summary>
Public Class cFormsInput

#Region "TextBox Text Validations"


    ''' <summary>
    ''' The pattern ends in +, so an empty string never matches, whatever the caller's empty-length
    ''' setting. Tab, CR and LF are in the class, so multi-line memo text can pass. A new Regex is
    ''' compiled on every call, and a Nothing argument makes IsMatch throw.
    ''' </summary>
    Public Shared Function IsValidAsciiMemoTextString(ByVal strText As String) As Boolean
        ' Regular expression pattern for keyboard characters, including tabulators and line breaks.
        Dim MemoTextAreaRegEx As New Regex("^([A-Za-z0-9 \.,\?'" & """" & "!@#\$%\^&\*\(\)-_=\+;:<>\/\\\|\}\{\[\]`~\t\r\n])+$")
        If MemoTextAreaRegEx.IsMatch(strText) = True Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Requires at least one digit, so "" and "-5" fail while "007" passes. Passing says nothing
    ''' about magnitude: "99999999999" passes but would not fit in an Integer. .NET's \d also
    ''' matches non-Latin decimal digits.
    ''' </summary>
    Public Shared Function IsNumericString(ByVal inputData As String) As Boolean
        Dim objRegExp As New Regex("^\d+$")
        Dim objMatch As Match = objRegExp.Match(inputData)
        If objMatch.Success Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Uses * rather than +, so an empty string returns True. That is why the wrappers test length
    ''' separately, before calling this. Space, tab, CR and LF are accepted along with keyboard
    ''' punctuation.
    ''' </summary>
    Public Shared Function IsValidAsciiTextString(ByVal strText As String) As Boolean
        ' Checks the text against the regular expression for keyboard characters.
        If (System.Text.RegularExpressions.Regex.IsMatch(strText, "^[-A-Za-z0-9_`~!@#$%^&*\(\)+={}|\[\]\\:"";'<>?,.\/ \r\n\t]*$")) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the strings "True" or "False", not a Boolean; callers convert the result with CBool.
    ''' The first character must be a letter or digit, followed by 3 to 29 letters, digits or
    ''' underscores, for 4 to 30 characters in total. "ab_1" passes; "_abc" and "abc" fail.
    ''' </summary>
    Public Shared Function CheckForValidUserName(ByVal strUserName As String) As String
        ' Create the regular expression object.
        Dim objRegExp As New Regex("^[a-zA-Z0-9][a-zA-Z0-9_]{3,29}$", RegexOptions.Singleline)

        If objRegExp.IsMatch(strUserName) Then
            Return True.ToString()
        Else
            Return False.ToString()
        End If

    End Function
    ''' <summary>
    ''' Also returns "True"/"False" strings. The first character must be a letter, followed by 3 to
    ''' 64 word characters, so the total length runs from 4 to 65. "a123" passes; "1abc" and "ab"
    ''' fail. \w accepts underscores and Unicode letters.
    ''' </summary>
    Public Shared Function CheckForValidPassword(ByVal strPasswd As String) As String
        ' Create the regular expression object.
        Dim objRegExp As New Regex("^[a-zA-Z]\w{3,64}$", RegexOptions.Singleline)
        If objRegExp.IsMatch(strPasswd) Then
            Return True.ToString()
        Else
            Return False.ToString()
        End If

    End Function

#End Region 'TextBox Text Validations

#Region "Tests for Text Data"
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Public Shared Function validateForNonPathString(ByVal strText As String, _
                                              Optional ByVal boolCheckForEmptyLength As Boolean = True) As Boolean

        ' Runs three checks in order: the optional length check, the keyboard-character regex,
        ' then cCommonFunctions1.isValidFilename. With the length check on, a Nothing string
        ' throws on .Length. With it off, an empty string passes the regex, and the result rests
        ' on isValidFilename alone.
        If boolCheckForEmptyLength = True Then
            If strText.Length <= 0 Then
                System.Windows.Forms.MessageBox.Show("Error: 0 length string!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If
        If IsValidAsciiTextString(strText) = False Then
            System.Windows.Forms.MessageBox.Show("Error: Invalid non-ASCII characters! Please specify valid keyboard characters only! Retry", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            ' Reached only after the character-set check has passed, so its message is about
            ' filename-incompatible characters rather than non-ASCII ones.
            If cCommonFunctions1.isValidFilename(strText) = False Then
                System.Windows.Forms.MessageBox.Show("Error: Invalid characters in the input! Retry with ascii characters without typing non-filename and separator '\' '/' characters. Remove all characters which are incompatible with Windows Filenames validation. Retry.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Runs the same three-step sequence as validateForNonPathString; only the text of the final
    ''' error message differs.
    ''' </summary>
    Public Shared Function validateFilename(ByVal strFileName As String, _
                                            Optional ByVal boolCheckForEmptyLength As Boolean = True) As Boolean

        If boolCheckForEmptyLength = True Then
            If strFileName.Length <= 0 Then
                System.Windows.Forms.MessageBox.Show("Error: 0 length string!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If

        If IsValidAsciiTextString(strFileName) = False Then
            System.Windows.Forms.MessageBox.Show("Error: Invalid non-ASCII characters! Please specify valid keyboard characters only! Retry", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Else
            If cCommonFunctions1.isValidFilename(strFileName) = False Then
                System.Windows.Forms.MessageBox.Show("Error: Invalid characters in filename which might stop the saving of the input string as a filename in your Computer! Retry with valid filename and ascii characters. Remove all characters which are incompatible with Windows Filenames validation. Retry.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If
        Return True
    End Function


    ''' <summary>
    ''' The order is: null control, optional empty check, one character check (memo or plain), then
    ''' an optional filename check. Only one of the two regexes runs. Example: with boolMemoText
    ''' True and the empty check off, an empty box still fails, because the memo pattern needs at
    ''' least one character, and the user sees the non-ASCII message.
    ''' </summary>
    Public Shared Function validateTextBoxString(ByRef objTextBox As System.Windows.Forms.TextBox, _
                                            Optional ByVal boolCheckForEmptyLength As Boolean = True, _
                                            Optional ByVal boolMemoText As Boolean = False, _
                                            Optional ByVal boolFilename As Boolean = False) As Boolean

        ' A missing control returns False silently, without a message box, unlike every other
        ' failure in this method.
        If objTextBox Is Nothing Then Return False

        If boolCheckForEmptyLength = True Then
            If objTextBox.Text.Length <= 0 Then
                System.Windows.Forms.MessageBox.Show("Error: Empty Text Box! Please specify some text in the text box. Retry", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Moving focus to the failing box lets the user correct it right after dismissing
                ' the message.
                objTextBox.Focus()
                Return False
            End If
        End If

        ' The memo pattern is the one that allows line breaks and tabs for multi-line boxes; the
        ' plain pattern is used otherwise.
        If boolMemoText Then
            If IsValidAsciiMemoTextString(objTextBox.Text) = False Then
                System.Windows.Forms.MessageBox.Show("Error: Invalid non-ASCII characters in text Box! Please specify valid keyboard characters only! Retry", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                objTextBox.Focus()
                Return False
            End If
        ElseIf IsValidAsciiTextString(objTextBox.Text) = False Then
            System.Windows.Forms.MessageBox.Show("Error: Invalid non-ASCII characters in text Box! Please specify valid keyboard characters only! Retry", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            objTextBox.Focus()
            Return False
        End If

        ' Runs only after a character check has passed, so a value that fails both checks reports
        ' only the character error.
        If boolFilename Then
            If cCommonFunctions1.isValidFilename(objTextBox.Text) = False Then
                System.Windows.Forms.MessageBox.Show("Error: Invalid characters in Text field which might stop the saving of the input string as a filename in your Computer! Retry with valid filename and ascii characters. Remove all characters which are incompatible with Windows Filenames validation. Retry.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                objTextBox.Focus()
                Return False
            End If
        End If
        Return True
    End Function


    ''' <summary>
    ''' Turning off the empty check changes only which message appears. An empty box still fails
    ''' IsNumericString, since \d+ needs a digit. Signs, decimal points and spaces are rejected, so
    ''' "-3" and "1.5" fail.
    ''' </summary>
    Public Shared Function isValidIntegerText(ByRef objTextBox As System.Windows.Forms.TextBox, _
                                            Optional ByVal boolCheckForEmptyLength As Boolean = True) As Boolean

        If objTextBox Is Nothing Then Return False

        If boolCheckForEmptyLength = True Then
            If objTextBox.Text.Length <= 0 Then
                System.Windows.Forms.MessageBox.Show("Error: Empty Text Box! Please specify some text in the text box. Retry", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                objTextBox.Focus()
                Return False
            End If
        End If

        If IsNumericString(objTextBox.Text) = False Then
            System.Windows.Forms.MessageBox.Show("Error: Invalid non-numeric characters in text Box! Please specify valid number/numeric digits only! Retry", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            objTextBox.Focus()
            Return False
        End If

        Return True
    End Function
#End Region 'validate Text Variables

#Region "Authentication of UserName/Password"
    ''' <summary>
    ''' Checks run in this order: the first box is non-empty; the optional second box is non-empty
    ''' and equal to the first; each box passes the keyboard-character regex; each passes
    ''' CheckForValidPassword. The second box is checked only when supplied, for confirm-password
    ''' forms. The first failing step decides the message.
    ''' </summary>
    Public Shared Function validatePasswordTextBoxes(ByVal objTextBox As TextBox, _
                                                      Optional ByVal objTextBox2 As TextBox = Nothing) As Boolean

        Dim returnVal As Boolean = False
        Dim iCompare As Integer
        Dim errormessage As String


        If objTextBox Is Nothing Then Return False
        If objTextBox.Text.Length <= 0 Then
            MessageBox.Show("Please specify a Password. Retry", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            objTextBox.Focus()
            Return False
        End If
        ' Both presence checks run before the comparison, so an empty confirmation box is reported
        ' as missing, not as a mismatch.
        If Not IsNothing(objTextBox2) Then
            If objTextBox2.Text.Length <= 0 Then
                MessageBox.Show("Please specify a Password. Retry", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                objTextBox2.Focus()
                Return False
            End If

            ' Case-sensitive, culture-aware comparison: "Abc" and "abc" give a non-zero result and
            ' are reported as not matching. This failure leaves focus where it was.
            iCompare = String.Compare(objTextBox.Text, objTextBox2.Text, False, System.Globalization.CultureInfo.CurrentCulture)
            If iCompare <> 0 Then
                MessageBox.Show("Passwords do not match. Retry", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If
        ' One text is shared by the character-set failure, shown through MsgBox, and the pattern
        ' failure, shown through MessageBox.
        errormessage = "You entered invalid characters in the password which you specified. " _
                + "Retry with a password with valid keyboard alphabets, digits, and nothing else." _
                + " Minimum of 4 characters and maximum number of 64 characters are allowed in the password."

        If Not IsValidAsciiTextString(objTextBox.Text) Then
            MsgBox(errormessage, MsgBoxStyle.Critical, "Error: Invalid characters in field, aborted.")
            objTextBox.Focus()
            Return False
        Else
            If Not objTextBox2 Is Nothing Then
                If Not IsValidAsciiTextString(objTextBox2.Text) Then
                    MsgBox(errormessage, MsgBoxStyle.Critical, "Error: Invalid characters in field, aborted.")
                    objTextBox2.Focus()
                    Return False
                End If
            End If

            ' CBool parses the "True"/"False" string that CheckForValidPassword returns.
            If Not CBool(CheckForValidPassword(objTextBox.Text)) Then
                MessageBox.Show(errormessage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                objTextBox.Focus()
                Return False
            End If
            If Not objTextBox2 Is Nothing Then
                If Not CBool(CheckForValidPassword(objTextBox2.Text)) Then
                    MessageBox.Show(errormessage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    objTextBox2.Focus()
                    Return False
                End If
            End If
            ' Reached only once every check on both boxes has passed; any failure above has
            ' already returned False.
            returnVal = True
        End If

        Return returnVal

    End Function


    ''' <summary>
    ''' Same presence and match steps as the password version, but with no separate character-set
    ''' step: the username pattern alone limits characters to letters, digits and underscores. Each
    ''' failure shows a message and returns False; all but the mismatch also focus the offending
    ''' box.
    ''' </summary>
    Public Shared Function validateUserIDTextBox(ByVal objTextBox As TextBox, _
                                                      Optional ByVal objTextBox2 As TextBox = Nothing) As Boolean

        Dim returnVal As Boolean = False
        Dim iCompare As Integer
        Dim errormessage As String


        If objTextBox Is Nothing Then Return False
        If objTextBox.Text.Length <= 0 Then
            MessageBox.Show("Please specify a user name/id. Retry", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            objTextBox.Focus()
            Return False
        End If

        ' The second box is optional and used to confirm an entered ID; when it is Nothing, only
        ' the first box is validated.
        If Not objTextBox2 Is Nothing Then
            If objTextBox2.Text.Length <= 0 Then
                MessageBox.Show("Please specify a user name/id. Retry", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                objTextBox2.Focus()
                Return False
            End If

            ' Case-sensitive under the current culture, so "Bob1" and "bob1" count as different
            ' IDs and trigger the mismatch message.
            iCompare = String.Compare(objTextBox.Text, objTextBox2.Text, False, System.Globalization.CultureInfo.CurrentCulture)
            If iCompare <> 0 Then
                MessageBox.Show("The input of two User IDs do not match. They need to be identical. Retry", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If

        errormessage = "You entered invalid characters in the username field. " _
                    + "Retry with name/id with valid keyboard alphabets, digits, and nothing else." _
                    + " Minimum of 4 characters and maximum number of 30 characters are allowed in the username."

        ' CheckForValidUserName enforces 4 to 30 characters, so a value that survived the match
        ' step can still fail here. For example, "abc" entered twice matches but is too short.
        If Not CBool(CheckForValidUserName(objTextBox.Text)) Then
            MessageBox.Show(errormessage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            objTextBox.Focus()
            Return False
        End If
        If Not objTextBox2 Is Nothing Then
            If Not CBool(CheckForValidUserName(objTextBox2.Text)) Then
                MessageBox.Show(errormessage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                objTextBox2.Focus()
                Return False
            End If
        End If
        returnVal = True


        Return returnVal

    End Function


    ''' <summary>
    ''' ComboBox overload of the check above, reading ComboBox.Text. That covers both a typed value
    ''' and a selected list entry, so picking a stored ID from the list is validated the same way as
    ''' typing one.
    ''' </summary>
    Public Shared Function validateUserIDTextBox(ByVal objComboBox As ComboBox, _
                                                      Optional ByVal objComboBox2 As ComboBox = Nothing) As Boolean

        Dim returnVal As Boolean = False
        Dim iCompare As Integer
        Dim errormessage As String


        If objComboBox Is Nothing Then Return False
        If objComboBox.Text.Length <= 0 Then
            MessageBox.Show("Please specify a user name/id. Retry", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            objComboBox.Focus()
            Return False
        End If

        If Not objComboBox2 Is Nothing Then
            If objComboBox2.Text.Length <= 0 Then
                MessageBox.Show("Please specify a user name/id. Retry", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                objComboBox2.Focus()
                Return False
            End If

            ' Same case-sensitive, culture-aware comparison as the TextBox overload; a mismatch
            ' does not move focus.
            iCompare = String.Compare(objComboBox.Text, objComboBox2.Text, False, System.Globalization.CultureInfo.CurrentCulture)
            If iCompare <> 0 Then
                MessageBox.Show("The input of two User IDs do not match. They need to be identical. Retry", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If

        errormessage = "You entered invalid characters in the username field. " _
                    + "Retry with name/id with valid keyboard alphabets, digits, and nothing else." _
                    + " Minimum of 4 characters and maximum number of 30 characters are allowed in the username."

        ' The first combo box is checked before the second, so when both are invalid, focus lands
        ' on the first.
        If Not CBool(CheckForValidUserName(objComboBox.Text)) Then
            MessageBox.Show(errormessage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            objComboBox.Focus()
            Return False
        End If
        If Not objComboBox2 Is Nothing Then
            If Not CBool(CheckForValidUserName(objComboBox2.Text)) Then
                MessageBox.Show(errormessage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                objComboBox2.Focus()
                Return False
            End If
        End If
        returnVal = True


        Return returnVal

    End Function


#End Region 'Authentication of UserName/Password
End Class
#End Region 'TELDELIA DIARY NAMESPACE
