Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Public Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DaltaRex.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _1162858() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("1162858", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _2_Folder_Images() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("2 Folder Images", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _3MA_processingbar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_3MA_processingbar", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _Exit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Exit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property black_book_open() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("black_book_open", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property black_pattern1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("black_pattern1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Blossom_Attachment() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Blossom-Attachment", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property book_closed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("book_closed", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property categories() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("categories", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Contact() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Contact", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property document_decrypt() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("document_decrypt", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property dot_encrypt() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dot.encrypt", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property flowers_pattern1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flowers_pattern1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property lock() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lock", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property orange_flowers_bg1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("orange_flowers_bg1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property play() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("play", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property stop_playback() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stop-playback", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Failed.
        '''</summary>
        Public ReadOnly Property STR_CAPTION_FAILED() As String
            Get
                Return ResourceManager.GetString("STR_CAPTION_FAILED", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Success.
        '''</summary>
        Public ReadOnly Property STR_CAPTION_SUCCESS() As String
            Get
                Return ResourceManager.GetString("STR_CAPTION_SUCCESS", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Error {0}: {1}.
        '''</summary>
        Public ReadOnly Property STR_DBERR1() As String
            Get
                Return ResourceManager.GetString("STR_DBERR1", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Entry date: {0} doesn&apos;t exists..
        '''</summary>
        Public ReadOnly Property STR_ENTRY_DOESNOTEXISTS() As String
            Get
                Return ResourceManager.GetString("STR_ENTRY_DOESNOTEXISTS", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Failed to save the entry. See error log for details..
        '''</summary>
        Public ReadOnly Property STR_ENTRYSAVEFAILURE() As String
            Get
                Return ResourceManager.GetString("STR_ENTRYSAVEFAILURE", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Entry saved successfully..
        '''</summary>
        Public ReadOnly Property STR_ENTRYSAVESUCCESS() As String
            Get
                Return ResourceManager.GetString("STR_ENTRYSAVESUCCESS", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Failed to save file {0}.
        '''</summary>
        Public ReadOnly Property STR_FILENOTSAVED() As String
            Get
                Return ResourceManager.GetString("STR_FILENOTSAVED", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to File {0} saved successfully..
        '''</summary>
        Public ReadOnly Property STR_FILESAVED() As String
            Get
                Return ResourceManager.GetString("STR_FILESAVED", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Entry on date: {0} will gets deleted permanently. Are you sure ?.
        '''</summary>
        Public ReadOnly Property STR_QUESTION_ENTRY_DELETION() As String
            Get
                Return ResourceManager.GetString("STR_QUESTION_ENTRY_DELETION", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Make sure that Sound device is connected..
        '''</summary>
        Public ReadOnly Property STR_SOUNDDEVICEERROR() As String
            Get
                Return ResourceManager.GetString("STR_SOUNDDEVICEERROR", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property utilities_voice_recorder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("utilities_voice_recorder", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Vista_file_manager() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Vista-file-manager", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
