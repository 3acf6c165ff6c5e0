' Gives typed, read-only access to the localized strings embedded in this assembly under the base
' name ActivationWizard.Resources. Each string property passes its own key to one ResourceManager,
' which is created on first use and then cached for the life of the process. Every lookup also
' passes the shared Culture override, so all properties resolve against the same culture. The
' attributes mark the module as produced by StronglyTypedResourceBuilder, so regenerating it from
' the resource file replaces hand edits. HideModuleName lets callers write
' My.Resources.IDS_WELCOME_MSG without naming the module.
Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        ''' <summary>
        ''' Cache filled by the ResourceManager getter on its first read. It is Nothing until then
        ''' and is never reset afterwards.
        ''' </summary>
        Private resourceMan As Global.System.Resources.ResourceManager
        
        ''' <summary>
        ''' Culture passed to every GetString call. While it is Nothing, the thread's
        ''' CurrentUICulture at the moment of each lookup is used, so a later change to the thread
        ''' culture still changes the results.
        ''' </summary>
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                ' The manager is built only when a string is first requested. A missing or
                ' misnamed embedded resource therefore shows up as a
                ' MissingManifestResourceException from the first lookup, not when the module
                ' loads.
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    ' The base name must match the manifest name of the embedded .resources file.
                    ' The assembly is located through this module's own type, so lookups work the
                    ' same no matter which assembly makes the call.
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ActivationWizard.Resources", GetType(Resources).Assembly)
                    ' There is no lock, so threads making the first call together may each build a
                    ' manager. Whichever assignment lands last is kept, and both managers return
                    ' the same strings.
                    resourceMan = temp
                End If
                ' Code that needs a key with no property here can call GetString on this manager
                ' directly, passing Culture so the result stays consistent with the properties.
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
                ' Returns only the override, not the culture actually used. While this is Nothing,
                ' lookups run under CurrentUICulture and fall back through parent cultures to the
                ' neutral resources.
                Return resourceCulture
            End Get
            Set
                ' Affects the next lookup of every property at once, since they all read the
                ' shared field. Setting it to Nothing restores thread-culture behaviour. Strings
                ' that callers have already read are not refreshed.
                resourceCulture = value
            End Set
        End Property
        
        ''' <summary>
        ''' Every property below follows the same pattern: the key passed to GetString is the
        ''' property name written as a literal, so renaming a property does not rename the resource.
        ''' If the key is absent from every culture in the fallback chain, GetString returns Nothing
        ''' rather than throwing, and the compiler gives no warning.
        ''' </summary>
        Friend ReadOnly Property IDS_ABOUT_INFO() As String
            Get
                Return ResourceManager.GetString("IDS_ABOUT_INFO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_ALREADY_POSTED() As String
            Get
                Return ResourceManager.GetString("IDS_ALREADY_POSTED", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_BUY_INFO() As String
            Get
                Return ResourceManager.GetString("IDS_BUY_INFO", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        ''' Key comparison is case-sensitive, because the manager's IgnoreCase is left False. The
        ''' literal must therefore match the stored resource name exactly, including the IDS_
        ''' prefix.
        ''' </summary>
        Friend ReadOnly Property IDS_CHARACTERS_NOT_ALLOWED() As String
            Get
                Return ResourceManager.GetString("IDS_CHARACTERS_NOT_ALLOWED", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_CONFIRM_INFO() As String
            Get
                Return ResourceManager.GetString("IDS_CONFIRM_INFO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_CONNECT_TO_INTERNET() As String
            Get
                Return ResourceManager.GetString("IDS_CONNECT_TO_INTERNET", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_DIFFER() As String
            Get
                Return ResourceManager.GetString("IDS_DIFFER", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_EMAIL_ADDRESS() As String
            Get
                Return ResourceManager.GetString("IDS_EMAIL_ADDRESS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_EMAIL_FAILURE() As String
            Get
                Return ResourceManager.GetString("IDS_EMAIL_FAILURE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_EMAIL_FALLBACK_EXPL() As String
            Get
                Return ResourceManager.GetString("IDS_EMAIL_FALLBACK_EXPL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_EMAIL_INFO() As String
            Get
                Return ResourceManager.GetString("IDS_EMAIL_INFO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_EMAIL_PREPARE() As String
            Get
                Return ResourceManager.GetString("IDS_EMAIL_PREPARE", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        ''' The text comes back exactly as stored. Any placeholders in it are not filled here, so a
        ''' caller passing it to String.Format must supply arguments that match the placeholders in
        ''' every translation.
        ''' </summary>
        Friend ReadOnly Property IDS_EMAIL_SUBJECT() As String
            Get
                Return ResourceManager.GetString("IDS_EMAIL_SUBJECT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_EMAIL_SUCCESS() As String
            Get
                Return ResourceManager.GetString("IDS_EMAIL_SUCCESS", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        ''' A property read has no side effects beyond the one-time manager creation. It can
        ''' therefore be called from any form or module in this assembly, since access is Friend,
        ''' and in any order.
        ''' </summary>
        Friend ReadOnly Property IDS_EXIT_QUERY() As String
            Get
                Return ResourceManager.GetString("IDS_EXIT_QUERY", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_EXIT_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_EXIT_TITLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_EXPL_CONTACT() As String
            Get
                Return ResourceManager.GetString("IDS_EXPL_CONTACT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_EXPL_EMAIL() As String
            Get
                Return ResourceManager.GetString("IDS_EXPL_EMAIL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_EXPL_FAX() As String
            Get
                Return ResourceManager.GetString("IDS_EXPL_FAX", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_EXPL_LOGIN() As String
            Get
                Return ResourceManager.GetString("IDS_EXPL_LOGIN", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_EXPL_METHOD_SEND() As String
            Get
                Return ResourceManager.GetString("IDS_EXPL_METHOD_SEND", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_EXPL_NUMBERS() As String
            Get
                Return ResourceManager.GetString("IDS_EXPL_NUMBERS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_EXPL_WELCOME() As String
            Get
                Return ResourceManager.GetString("IDS_EXPL_WELCOME", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_FAX_INFO() As String
            Get
                Return ResourceManager.GetString("IDS_FAX_INFO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_FIELDS_OPTIONAL() As String
            Get
                Return ResourceManager.GetString("IDS_FIELDS_OPTIONAL", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        ''' This entry and IDS_FORM_INVALID_TITLE are independent keys. A translation may supply one
        ''' without the other, and the missing one then falls back to the neutral text on its own.
        ''' </summary>
        Friend ReadOnly Property IDS_FORM_INVALID() As String
            Get
                Return ResourceManager.GetString("IDS_FORM_INVALID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_FORM_INVALID_TITLE() As String
            Get
                Return ResourceManager.GetString("IDS_FORM_INVALID_TITLE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_FRAME_FAXOPTIONS() As String
            Get
                Return ResourceManager.GetString("IDS_FRAME_FAXOPTIONS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_HAS_INVALID_CHARS() As String
            Get
                Return ResourceManager.GetString("IDS_HAS_INVALID_CHARS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_INTERNET_ACTIVATION_FAILED() As String
            Get
                Return ResourceManager.GetString("IDS_INTERNET_ACTIVATION_FAILED", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_INTERNET_INFO() As String
            Get
                Return ResourceManager.GetString("IDS_INTERNET_INFO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_INTERNET_SUCCESS() As String
            Get
                Return ResourceManager.GetString("IDS_INTERNET_SUCCESS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_INVALID_CODEWORD() As String
            Get
                Return ResourceManager.GetString("IDS_INVALID_CODEWORD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_IS_BLANK() As String
            Get
                Return ResourceManager.GetString("IDS_IS_BLANK", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        ''' Each read performs a fresh lookup, but the manager caches a loaded resource set per
        ''' culture. Repeated reads are therefore cheap, and each read reflects the current Culture
        ''' setting.
        ''' </summary>
        Friend ReadOnly Property IDS_LABEL_ADDRESS() As String
            Get
                Return ResourceManager.GetString("IDS_LABEL_ADDRESS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_LABEL_CODEWORD() As String
            Get
                Return ResourceManager.GetString("IDS_LABEL_CODEWORD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_LABEL_COMPANY() As String
            Get
                Return ResourceManager.GetString("IDS_LABEL_COMPANY", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_LABEL_EMAIL() As String
            Get
                Return ResourceManager.GetString("IDS_LABEL_EMAIL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_LABEL_MACHINEID() As String
            Get
                Return ResourceManager.GetString("IDS_LABEL_MACHINEID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_LABEL_NAME() As String
            Get
                Return ResourceManager.GetString("IDS_LABEL_NAME", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_LABEL_REQUIREDFIELDS() As String
            Get
                Return ResourceManager.GetString("IDS_LABEL_REQUIREDFIELDS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_LABEL_SERIAL() As String
            Get
                Return ResourceManager.GetString("IDS_LABEL_SERIAL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_MSG_WITH_ERROR() As String
            Get
                Return ResourceManager.GetString("IDS_MSG_WITH_ERROR", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NAME_CITY() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_CITY", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        ''' The IDS_NAME_ keys form one family and the IDS_TAG_ keys further down form another. They
        ''' are separate resources, so editing a string under one prefix never changes its
        ''' counterpart under the other.
        ''' </summary>
        Friend ReadOnly Property IDS_NAME_CODEWORD() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_CODEWORD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NAME_COMPANY() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_COMPANY", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NAME_COUNTRY() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_COUNTRY", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NAME_EMAIL() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_EMAIL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NAME_FAX() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_FAX", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NAME_FIRSTNAME() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_FIRSTNAME", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NAME_LASTNAME() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_LASTNAME", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NAME_MACHINEID() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_MACHINEID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NAME_PASSWORD() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_PASSWORD", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        ''' This key is not built by joining IDS_NAME_PASSWORD and IDS_NAME_PASSWORDCONFIRM. Its
        ''' text has to be kept in step with those two entries by hand.
        ''' </summary>
        Friend ReadOnly Property IDS_NAME_PASSWORDANDCONFIRM() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_PASSWORDANDCONFIRM", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NAME_PASSWORDCONFIRM() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_PASSWORDCONFIRM", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NAME_PHONE() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_PHONE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NAME_SERIAL() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_SERIAL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NAME_STATEREG() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_STATEREG", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NAME_STREET() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_STREET", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NAME_STREET2() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_STREET2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NAME_ZIP() As String
            Get
                Return ResourceManager.GetString("IDS_NAME_ZIP", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NO_LETTERS() As String
            Get
                Return ResourceManager.GetString("IDS_NO_LETTERS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NO_NUMBERS() As String
            Get
                Return ResourceManager.GetString("IDS_NO_NUMBERS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_NOT_SEVEN_LONG() As String
            Get
                Return ResourceManager.GetString("IDS_NOT_SEVEN_LONG", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        ''' IDS_OPTION_FAXEMAIL and IDS_OPTION_FAXFLOPPY are looked up separately. Adding another
        ''' option string means adding both a resource entry and a property here.
        ''' </summary>
        Friend ReadOnly Property IDS_OPTION_FAXEMAIL() As String
            Get
                Return ResourceManager.GetString("IDS_OPTION_FAXEMAIL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_OPTION_FAXFLOPPY() As String
            Get
                Return ResourceManager.GetString("IDS_OPTION_FAXFLOPPY", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_OTHER_INFO() As String
            Get
                Return ResourceManager.GetString("IDS_OTHER_INFO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_PHONE_INFO() As String
            Get
                Return ResourceManager.GetString("IDS_PHONE_INFO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_POST_FAILURE() As String
            Get
                Return ResourceManager.GetString("IDS_POST_FAILURE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_POST_SUCCESS() As String
            Get
                Return ResourceManager.GetString("IDS_POST_SUCCESS", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        ''' Like every entry here, this value is read through the culture fallback chain. A
        ''' satellite assembly for the user's UI culture can therefore supply a value different from
        ''' the neutral resources.
        ''' </summary>
        Friend ReadOnly Property IDS_POST_URL() As String
            Get
                Return ResourceManager.GetString("IDS_POST_URL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_POSTING() As String
            Get
                Return ResourceManager.GetString("IDS_POSTING", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_QUIT_INFO() As String
            Get
                Return ResourceManager.GetString("IDS_QUIT_INFO", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        ''' Start of the IDS_TAG_ family, which runs to IDS_TAG_ZIP. The members are ordered
        ''' alphabetically rather than by use, so position in this module says nothing about when a
        ''' string is shown.
        ''' </summary>
        Friend ReadOnly Property IDS_TAG_ADDRESS() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_ADDRESS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_BACK() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_BACK", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_BASICINFO() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_BASICINFO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_CITY() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_CITY", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_COMMENTS() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_COMMENTS", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_CONFIRM() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_CONFIRM", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_COUNTRY() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_COUNTRY", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_FAX() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_FAX", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_FAXOPT() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_FAXOPT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_FIRST() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_FIRST", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_GETID() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_GETID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_INTERNET() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_INTERNET", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_LAST() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_LAST", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_LOGIN() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_LOGIN", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_MACHINEID() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_MACHINEID", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_NAME() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_NAME", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_NEXT() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_NEXT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_OTHER() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_OTHER", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_PASSWORD() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_PASSWORD", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_PHONE() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_PHONE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_QUIT() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_QUIT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_REGION() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_REGION", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        ''' A caller comparing a stored string against this text gets a different value under a
        ''' different culture. Any such comparison has to use the same Culture setting on both
        ''' sides.
        ''' </summary>
        Friend ReadOnly Property IDS_TAG_REGISTERED() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_REGISTERED", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_SERIAL() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_SERIAL", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_STATE() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_STATE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_STREET() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_STREET", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_STREET2() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_STREET2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_TELEPHONE() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_TELEPHONE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_VOICE() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_VOICE", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TAG_ZIP() As String
            Get
                Return ResourceManager.GetString("IDS_TAG_ZIP", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_TRY_INFO() As String
            Get
                Return ResourceManager.GetString("IDS_TRY_INFO", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property IDS_WELCOME_MSG() As String
            Get
                Return ResourceManager.GetString("IDS_WELCOME_MSG", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        ''' IDS_XML_BEGIN and IDS_XML_END are separate lookups. Code that places text between them
        ''' relies on both resolving in the same culture. Setting Culture guarantees this, while
        ''' leaving it as Nothing does so only if the thread culture does not change between the two
        ''' reads.
        ''' </summary>
        Friend ReadOnly Property IDS_XML_BEGIN() As String
            Get
                Return ResourceManager.GetString("IDS_XML_BEGIN", resourceCulture)
            End Get
        End Property
        
        ''' <summary>
        ''' A new string needs a resource entry whose name matches a property added here, with the
        ''' same key literal. Nothing maps names to properties at run time, so an entry without a
        ''' property is reachable only through ResourceManager.
        ''' </summary>
        Friend ReadOnly Property IDS_XML_END() As String
            Get
                Return ResourceManager.GetString("IDS_XML_END", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
