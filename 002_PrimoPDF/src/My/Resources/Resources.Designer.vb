Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("PrimoPDF.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Administrator privilege is required for this action..
        '''</summary>
        Friend ReadOnly Property AdminRequired() As String
            Get
                Return ResourceManager.GetString("AdminRequired", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to {0}\APDB.dat.
        '''</summary>
        Friend ReadOnly Property APDBPath() As String
            Get
                Return ResourceManager.GetString("APDBPath", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Append.
        '''</summary>
        Friend ReadOnly Property Append() As String
            Get
                Return ResourceManager.GetString("Append", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property background() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("background", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property background_buttons() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("background_buttons", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property background_information() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("background_information", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property background_output() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("background_output", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bar_docprop_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_docprop_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bar_docprop_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_docprop_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bar_security_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_security_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bar_security_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_security_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property bar_tooltip() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bar_tooltip", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property branding() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("branding", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_custom_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_custom_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_custom_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_custom_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_custom_roll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_custom_roll", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_ebook_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_ebook_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_ebook_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_ebook_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_ebook_roll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_ebook_roll", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_prepress_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_prepress_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_prepress_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_prepress_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_prepress_roll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_prepress_roll", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_print_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_print_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_print_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_print_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_print_roll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_print_roll", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_screen_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_screen_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_screen_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_screen_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property btn_screen_roll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("btn_screen_roll", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to /res/try.asp.
        '''</summary>
        Friend ReadOnly Property ContentURL() As String
            Get
                Return ResourceManager.GetString("ContentURL", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The conversion to PDF did not complete, most likely this is because PrimoPDF was unable to access the document conversion device..
        '''</summary>
        Friend ReadOnly Property ConversionFailed() As String
            Get
                Return ResourceManager.GetString("ConversionFailed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Creator.
        '''</summary>
        Friend ReadOnly Property Creator() As String
            Get
                Return ResourceManager.GetString("Creator", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Custom.
        '''</summary>
        Friend ReadOnly Property Custom() As String
            Get
                Return ResourceManager.GetString("Custom", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Author.
        '''</summary>
        Friend ReadOnly Property DAuthor() As String
            Get
                Return ResourceManager.GetString("DAuthor", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Keywords.
        '''</summary>
        Friend ReadOnly Property DKeywords() As String
            Get
                Return ResourceManager.GetString("DKeywords", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Subject.
        '''</summary>
        Friend ReadOnly Property DSubject() As String
            Get
                Return ResourceManager.GetString("DSubject", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Title.
        '''</summary>
        Friend ReadOnly Property DTitle() As String
            Get
                Return ResourceManager.GetString("DTitle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to eBook.
        '''</summary>
        Friend ReadOnly Property Ebook() As String
            Get
                Return ResourceManager.GetString("Ebook", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Empty.
        '''</summary>
        Friend ReadOnly Property Empty() As String
            Get
                Return ResourceManager.GetString("Empty", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to There was an error performing the settings reset..
        '''</summary>
        Friend ReadOnly Property ErrorCheck() As String
            Get
                Return ResourceManager.GetString("ErrorCheck", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to File already exists.
        '''</summary>
        Friend ReadOnly Property FExistsCap() As String
            Get
                Return ResourceManager.GetString("FExistsCap", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Would you like to overwrite the file or save to a different filename?.
        '''</summary>
        Friend ReadOnly Property FExistsPrompt() As String
            Get
                Return ResourceManager.GetString("FExistsPrompt", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to File.
        '''</summary>
        Friend ReadOnly Property File() As String
            Get
                Return ResourceManager.GetString("File", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to There is a file in the filename box.  Would you like to overwrite the existing file?.
        '''</summary>
        Friend ReadOnly Property FileExists() As String
            Get
                Return ResourceManager.GetString("FileExists", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The selected file no longer exist.  Please select a new file and proceed..
        '''</summary>
        Friend ReadOnly Property FileNotExist() As String
            Get
                Return ResourceManager.GetString("FileNotExist", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property information() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("information", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The file is already in use, cannot open for writing.  Please stop the process and try again later..
        '''</summary>
        Friend ReadOnly Property InUse() As String
            Get
                Return ResourceManager.GetString("InUse", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The filename contains an invalid character, do you want to adjust to remove the invalid character and continue?  Otherwise, please click cancel and correct the filename..
        '''</summary>
        Friend ReadOnly Property InvalidChar() As String
            Get
                Return ResourceManager.GetString("InvalidChar", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the localized link to the enterprise products page.
        '''</summary>
        Friend ReadOnly Property Link_Enterprise() As String
            Get
                Return ResourceManager.GetString("Link_Enterprise", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up the localized link to the user guide.
        '''</summary>
        Friend ReadOnly Property Link_UserGuide() As String
            Get
                Return ResourceManager.GetString("Link_UserGuide", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The settings file is missing.  Please reinstall PrimoPDF..
        '''</summary>
        Friend ReadOnly Property MissingConfiguration() As String
            Get
                Return ResourceManager.GetString("MissingConfiguration", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to None.
        '''</summary>
        Friend ReadOnly Property None() As String
            Get
                Return ResourceManager.GetString("None", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No updates were available.
        '''</summary>
        Friend ReadOnly Property NoUpdates() As String
            Get
                Return ResourceManager.GetString("NoUpdates", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Your version of Adobe Reader is not supported to view PDFs in PrimoPDF.
        '''
        '''Please go to www.adobe.com to download Adobe Reader version 9 or higher and try again..
        '''</summary>
        Friend ReadOnly Property NoViewer() As String
            Get
                Return ResourceManager.GetString("NoViewer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to User Password (Open).
        '''</summary>
        Friend ReadOnly Property OpenPwd() As String
            Get
                Return ResourceManager.GetString("OpenPwd", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Check for updates.
        '''</summary>
        Friend ReadOnly Property OptionsNode_CheckUpdatesRoot() As String
            Get
                Return ResourceManager.GetString("OptionsNode_CheckUpdatesRoot", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to PDF Creation.
        '''</summary>
        Friend ReadOnly Property OptionsNode_CreationRoot() As String
            Get
                Return ResourceManager.GetString("OptionsNode_CreationRoot", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Notifications.
        '''</summary>
        Friend ReadOnly Property OptionsNode_NotificationRoot() As String
            Get
                Return ResourceManager.GetString("OptionsNode_NotificationRoot", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Open PDF With.
        '''</summary>
        Friend ReadOnly Property OptionsNode_OpenWithNode() As String
            Get
                Return ResourceManager.GetString("OptionsNode_OpenWithNode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to General Settings.
        '''</summary>
        Friend ReadOnly Property OptionsNode_PDFSettingsNode() As String
            Get
                Return ResourceManager.GetString("OptionsNode_PDFSettingsNode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Saving PDFs.
        '''</summary>
        Friend ReadOnly Property OptionsNode_SavingPDFNode() As String
            Get
                Return ResourceManager.GetString("OptionsNode_SavingPDFNode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Streamline.
        '''</summary>
        Friend ReadOnly Property OptionsNode_StreamlineNode() As String
            Get
                Return ResourceManager.GetString("OptionsNode_StreamlineNode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Troubleshoot.
        '''</summary>
        Friend ReadOnly Property OptionsNode_TroubleshootRoot() As String
            Get
                Return ResourceManager.GetString("OptionsNode_TroubleshootRoot", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Updates.
        '''</summary>
        Friend ReadOnly Property OptionsNode_UpdatesNode() As String
            Get
                Return ResourceManager.GetString("OptionsNode_UpdatesNode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Overwrite.
        '''</summary>
        Friend ReadOnly Property Overwrite() As String
            Get
                Return ResourceManager.GetString("Overwrite", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Owner.
        '''</summary>
        Friend ReadOnly Property Owner() As String
            Get
                Return ResourceManager.GetString("Owner", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Your passwords do not match.  Please try again..
        '''</summary>
        Friend ReadOnly Property PasswordNoMatch() As String
            Get
                Return ResourceManager.GetString("PasswordNoMatch", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to In order to add security, enter a password for ALL of the following password fields..
        '''</summary>
        Friend ReadOnly Property PasswordRequiredBoth() As String
            Get
                Return ResourceManager.GetString("PasswordRequiredBoth", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to In order to set security constraints, the owner password must not be empty..
        '''</summary>
        Friend ReadOnly Property PasswordRequiredEdit() As String
            Get
                Return ResourceManager.GetString("PasswordRequiredEdit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Password to open document.
        '''</summary>
        Friend ReadOnly Property PasswordToOpen() As String
            Get
                Return ResourceManager.GetString("PasswordToOpen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Primo-id: .
        '''</summary>
        Friend ReadOnly Property PIDString() As String
            Get
                Return ResourceManager.GetString("PIDString", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to To insert an image into your PDF document, please note ppi must be between 10 to 1200, with 1200 being the maximum resolution..
        '''</summary>
        Friend ReadOnly Property PPILimit() As String
            Get
                Return ResourceManager.GetString("PPILimit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to PrePress.
        '''</summary>
        Friend ReadOnly Property PrePress() As String
            Get
                Return ResourceManager.GetString("PrePress", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property PrimoPDF() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PrimoPDF", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Print.
        '''</summary>
        Friend ReadOnly Property Print() As String
            Get
                Return ResourceManager.GetString("Print", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Producer.
        '''</summary>
        Friend ReadOnly Property Producer() As String
            Get
                Return ResourceManager.GetString("Producer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to To insert an image into your PDF document, please note resolution must be between 0 to 2592 X 2592.
        '''</summary>
        Friend ReadOnly Property ResLimit() As String
            Get
                Return ResourceManager.GetString("ResLimit", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Save Settings.
        '''</summary>
        Friend ReadOnly Property SaveSettings() As String
            Get
                Return ResourceManager.GetString("SaveSettings", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Screen.
        '''</summary>
        Friend ReadOnly Property Screen() As String
            Get
                Return ResourceManager.GetString("Screen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to To insert an image into your PDF document, please note PDF must be selected in order to available for insertion..
        '''</summary>
        Friend ReadOnly Property SetFile() As String
            Get
                Return ResourceManager.GetString("SetFile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to This may be a corporate user and your permissions may be restricting you. Please contact your administrator to get the latest version..
        '''</summary>
        Friend ReadOnly Property UnableToFetchUser() As String
            Get
                Return ResourceManager.GetString("UnableToFetchUser", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property update_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("update_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Update.
        '''</summary>
        Friend ReadOnly Property UpdateLaunch() As String
            Get
                Return ResourceManager.GetString("UpdateLaunch", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Is PrimoPDF up-to-date?.
        '''</summary>
        Friend ReadOnly Property UpdateMe() As String
            Get
                Return ResourceManager.GetString("UpdateMe", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Updates.
        '''</summary>
        Friend ReadOnly Property Updater() As String
            Get
                Return ResourceManager.GetString("Updater", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to User.
        '''</summary>
        Friend ReadOnly Property User() As String
            Get
                Return ResourceManager.GetString("User", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Unable to create an output file, as recorded within the event log.  Please Login as a user with admin privileges for this application to work..
        '''</summary>
        Friend ReadOnly Property UserDeniedAdmin() As String
            Get
                Return ResourceManager.GetString("UserDeniedAdmin", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
