Option Strict On
Option Explicit On


'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class strings
    
    Private Shared resourceMan As Global.System.Resources.ResourceManager
    
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Friend Sub New()
        MyBase.New
    End Sub
    
    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("LMFormW.strings", GetType(strings).Assembly)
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
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property
    
    Friend Shared ReadOnly Property ImageDraw() As System.Drawing.Bitmap
        Get
            Dim objectValue As Object = ResourceManager.GetObject("ImageDraw", resourceCulture)
            Return CType(objectValue,System.Drawing.Bitmap)
        End Get
    End Property
    
    Friend Shared ReadOnly Property ImageThumbnail() As System.Drawing.Bitmap
        Get
            Dim objectValue As Object = ResourceManager.GetObject("ImageThumbnail", resourceCulture)
            Return CType(objectValue,System.Drawing.Bitmap)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a LMFor.
    '''</summary>
    Friend Shared ReadOnly Property RES_ABRVNAMEFORM() As String
        Get
            Return ResourceManager.GetString("RES_ABRVNAMEFORM", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Resets the form to its initial values..
    '''</summary>
    Friend Shared ReadOnly Property RES_ACTION_RESET() As String
        Get
            Return ResourceManager.GetString("RES_ACTION_RESET", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Submits Form information to the server..
    '''</summary>
    Friend Shared ReadOnly Property RES_ACTION_SUBMIT() As String
        Get
            Return ResourceManager.GetString("RES_ACTION_SUBMIT", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Checkbox.
    '''</summary>
    Friend Shared ReadOnly Property RES_CHECKBOX() As String
        Get
            Return ResourceManager.GetString("RES_CHECKBOX", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a 255,0,0.
    '''</summary>
    Friend Shared ReadOnly Property RES_ERROR() As String
        Get
            Return ResourceManager.GetString("RES_ERROR", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Reset.
    '''</summary>
    Friend Shared ReadOnly Property RES_EVENT_RESET() As String
        Get
            Return ResourceManager.GetString("RES_EVENT_RESET", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Submit.
    '''</summary>
    Friend Shared ReadOnly Property RES_EVENT_SUBMIT() As String
        Get
            Return ResourceManager.GetString("RES_EVENT_SUBMIT", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a DATE.
    '''</summary>
    Friend Shared ReadOnly Property RES_FFIELDNAME_DATE() As String
        Get
            Return ResourceManager.GetString("RES_FFIELDNAME_DATE", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a EMAIL.
    '''</summary>
    Friend Shared ReadOnly Property RES_FFIELDNAME_EMAIL() As String
        Get
            Return ResourceManager.GetString("RES_FFIELDNAME_EMAIL", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a MESSAGE.
    '''</summary>
    Friend Shared ReadOnly Property RES_FFIELDNAME_MESSAGE() As String
        Get
            Return ResourceManager.GetString("RES_FFIELDNAME_MESSAGE", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a NAME.
    '''</summary>
    Friend Shared ReadOnly Property RES_FFIELDNAME_NAME() As String
        Get
            Return ResourceManager.GetString("RES_FFIELDNAME_NAME", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a OPTION.
    '''</summary>
    Friend Shared ReadOnly Property RES_FFIELDNAME_OPTION() As String
        Get
            Return ResourceManager.GetString("RES_FFIELDNAME_OPTION", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a PHONE.
    '''</summary>
    Friend Shared ReadOnly Property RES_FFIELDNAME_PHONE() As String
        Get
            Return ResourceManager.GetString("RES_FFIELDNAME_PHONE", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a PRODUCT.
    '''</summary>
    Friend Shared ReadOnly Property RES_FFIELDNAME_PRODUCT() As String
        Get
            Return ResourceManager.GetString("RES_FFIELDNAME_PRODUCT", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a SUBMIT.
    '''</summary>
    Friend Shared ReadOnly Property RES_FFIELDNAME_SUBMIT() As String
        Get
            Return ResourceManager.GetString("RES_FFIELDNAME_SUBMIT", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Contact.
    '''</summary>
    Friend Shared ReadOnly Property RES_FORMTYPE_CONTACT() As String
        Get
            Return ResourceManager.GetString("RES_FORMTYPE_CONTACT", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Custom.
    '''</summary>
    Friend Shared ReadOnly Property RES_FORMTYPE_CUSTOM() As String
        Get
            Return ResourceManager.GetString("RES_FORMTYPE_CUSTOM", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Order.
    '''</summary>
    Friend Shared ReadOnly Property RES_FORMTYPE_ORDER() As String
        Get
            Return ResourceManager.GetString("RES_FORMTYPE_ORDER", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Reservation form.
    '''</summary>
    Friend Shared ReadOnly Property RES_FORMTYPE_RESERVATION() As String
        Get
            Return ResourceManager.GetString("RES_FORMTYPE_RESERVATION", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a the name field requires numbers and exceludes virgolette, spaces and other js characters.
    '''</summary>
    Friend Shared ReadOnly Property RES_GENERAL_BAD_JAVASCRIPT_NAME() As String
        Get
            Return ResourceManager.GetString("RES_GENERAL_BAD_JAVASCRIPT_NAME", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a SubmitTo is empty..
    '''</summary>
    Friend Shared ReadOnly Property RES_GENERAL_EMPTY_ACTION() As String
        Get
            Return ResourceManager.GetString("RES_GENERAL_EMPTY_ACTION", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Email is empty.
    '''Modify Settings in the special card properties..
    '''</summary>
    Friend Shared ReadOnly Property RES_GENERAL_EMPTY_EMAIL() As String
        Get
            Return ResourceManager.GetString("RES_GENERAL_EMPTY_EMAIL", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Email is empty.
    '''Add an email in LiveMasterPanel -&gt; Account -&gt; Info and downgrade the form.
    '''</summary>
    Friend Shared ReadOnly Property RES_GENERAL_EMPTY_EMAIL_SECURITY() As String
        Get
            Return ResourceManager.GetString("RES_GENERAL_EMPTY_EMAIL_SECURITY", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Serial number is empty. Registrate the software in LiveMasterPanel -&gt; Account -&gt; Accounts -&gt; Create license, and  and downgrade the form.
    '''</summary>
    Friend Shared ReadOnly Property RES_GENERAL_EMPTY_SERIAL_SECURITY() As String
        Get
            Return ResourceManager.GetString("RES_GENERAL_EMPTY_SERIAL_SECURITY", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Subject is empty..
    '''</summary>
    Friend Shared ReadOnly Property RES_GENERAL_EMPTY_SUBJECT() As String
        Get
            Return ResourceManager.GetString("RES_GENERAL_EMPTY_SUBJECT", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Value must be a valid email address (user@example.com).
    '''</summary>
    Friend Shared ReadOnly Property RES_ITEM_VALIDATION_EMAIL() As String
        Get
            Return ResourceManager.GetString("RES_ITEM_VALIDATION_EMAIL", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Value must contain only letters (a-z).
    '''</summary>
    Friend Shared ReadOnly Property RES_ITEM_VALIDATION_LETTERS() As String
        Get
            Return ResourceManager.GetString("RES_ITEM_VALIDATION_LETTERS", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Value can contain letters (a-z) and numbers (0-9).
    '''</summary>
    Friend Shared ReadOnly Property RES_ITEM_VALIDATION_LETTERSNUMBERS() As String
        Get
            Return ResourceManager.GetString("RES_ITEM_VALIDATION_LETTERSNUMBERS", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Control has to have a value.
    '''</summary>
    Friend Shared ReadOnly Property RES_ITEM_VALIDATION_NOTEMPTY() As String
        Get
            Return ResourceManager.GetString("RES_ITEM_VALIDATION_NOTEMPTY", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a No validation set.
    '''</summary>
    Friend Shared ReadOnly Property RES_ITEM_VALIDATION_NOVALIDATION() As String
        Get
            Return ResourceManager.GetString("RES_ITEM_VALIDATION_NOVALIDATION", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Value must contain only numbers (0-9).
    '''</summary>
    Friend Shared ReadOnly Property RES_ITEM_VALIDATION_NUMBERS() As String
        Get
            Return ResourceManager.GetString("RES_ITEM_VALIDATION_NUMBERS", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Value must be a valid phone number e.g.: +011 2223334444.
    '''</summary>
    Friend Shared ReadOnly Property RES_ITEM_VALIDATION_PHONE() As String
        Get
            Return ResourceManager.GetString("RES_ITEM_VALIDATION_PHONE", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Radiobutton.
    '''</summary>
    Friend Shared ReadOnly Property RES_RADIOBUTTON() As String
        Get
            Return ResourceManager.GetString("RES_RADIOBUTTON", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Selectbox.
    '''</summary>
    Friend Shared ReadOnly Property RES_SELECTBOX() As String
        Get
            Return ResourceManager.GetString("RES_SELECTBOX", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Slider.
    '''</summary>
    Friend Shared ReadOnly Property RES_SLIDER() As String
        Get
            Return ResourceManager.GetString("RES_SLIDER", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Submits the form.
    '''</summary>
    Friend Shared ReadOnly Property RES_SUBMIT() As String
        Get
            Return ResourceManager.GetString("RES_SUBMIT", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Switch.
    '''</summary>
    Friend Shared ReadOnly Property RES_SWITCH() As String
        Get
            Return ResourceManager.GetString("RES_SWITCH", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Textbos.
    '''</summary>
    Friend Shared ReadOnly Property RES_TEXTBOX() As String
        Get
            Return ResourceManager.GetString("RES_TEXTBOX", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a There is an error in the Email form. Change the amount of error in  Properties -&gt; Extended properties of the form.
    '''</summary>
    Friend Shared ReadOnly Property RES_WARNING_EMAIL() As String
        Get
            Return ResourceManager.GetString("RES_WARNING_EMAIL", resourceCulture)
        End Get
    End Property
    
    '''<summary>
    '''  Ricerca la stringa localizzata simile a Export error: wrong serial number or account data or the connection is denied.
    '''</summary>
    Friend Shared ReadOnly Property RES_WARNING_LICENCE() As String
        Get
            Return ResourceManager.GetString("RES_WARNING_LICENCE", resourceCulture)
        End Get
    End Property
End Class
