''' <summary>
''' Gives typed, read-only access to the strings of the resource set named MeldeRel.ru-RU, which is
''' embedded in this assembly. One shared ResourceManager is created on first use, and every string
''' property asks it for the entry whose key is the property's own name, passing the shared Culture
''' value. Because all state is Shared, setting Culture changes the lookup culture for every later
''' call anywhere in the assembly. The attributes mark the class as produced by
''' StronglyTypedResourceBuilder and keep the debugger from stepping into it.
''' </summary>
<Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")> _
Friend Class ru_RU
    ''' <summary>
    ''' Cached manager, Nothing until the ResourceManager property first runs; every lookup after
    ''' that reuses it.
    ''' </summary>
    Private Shared resourceMan As Global.System.Resources.ResourceManager

    ''' <summary>
    ''' Passed to every GetString call; while it is Nothing, ResourceManager uses the calling
    ''' thread's CurrentUICulture, so different threads can get different texts.
    ''' </summary>
    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    ''' <summary>
    ''' Every member is Shared, so an instance carries no state; the constructor is Friend so only
    ''' this assembly can create one, and the attribute silences the code-analysis warning that it
    ''' is never called.
    ''' </summary>
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Friend Sub New()
    End Sub

    ''' <summary>
    ''' The string properties go through this property rather than the field, which makes sure the
    ''' manager exists before GetString is called.
    ''' </summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            ' No lock guards this check, so threads racing on first access can each build a
            ' manager; the last assignment is kept, and every manager built looks up the same base
            ' name.
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                ' The base name must match the manifest name of the embedded resource in the
                ' assembly that holds ru_RU; if no resource set can be found, the first GetString
                ' throws MissingManifestResourceException rather than failing here.
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("MeldeRel.ru-RU", GetType(ru_RU).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    ''' <summary>
    '''   Overrides the current thread's CurrentUICulture property for all
    '''   resource lookups using this strongly typed resource class.
    ''' </summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            ' The value is used by all later lookups, process-wide; assigning Nothing restores
            ' per-thread CurrentUICulture lookup.
            resourceCulture = value
        End Set
    End Property

    ''' <summary>
    ''' Every string property has this shape: GetString with the property's name as key and the
    ''' shared culture. A key with no entry yields Nothing, not an exception, so callers must handle
    ''' Nothing.
    ''' </summary>
    Friend Shared ReadOnly Property Add() As String
        Get
            Return ResourceManager.GetString("Add", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property AudioAdjustment() As String
        Get
            Return ResourceManager.GetString("AudioAdjustment", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property BadGatewayMessage() As String
        Get
            Return ResourceManager.GetString("BadGatewayMessage", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property BadIPMessage() As String
        Get
            Return ResourceManager.GetString("BadIPMessage", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property BadMaskMessage() As String
        Get
            Return ResourceManager.GetString("BadMaskMessage", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Balance() As String
        Get
            Return ResourceManager.GetString("Balance", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Bass() As String
        Get
            Return ResourceManager.GetString("Bass", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The key literal has to equal the resource entry name character for character; changing the
    ''' spelling of only the property or only the entry leaves this lookup returning Nothing, with
    ''' no build error.
    ''' </summary>
    Friend Shared ReadOnly Property ChanelAudioSettings() As String
        Get
            Return ResourceManager.GetString("ChanelAudioSettings", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ChannelVolume() As String
        Get
            Return ResourceManager.GetString("ChannelVolume", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Daily() As String
        Get
            Return ResourceManager.GetString("Daily", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Delete() As String
        Get
            Return ResourceManager.GetString("Delete", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property DeleteMacro() As String
        Get
            Return ResourceManager.GetString("DeleteMacro", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Devices() As String
        Get
            Return ResourceManager.GetString("Devices", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The key is matched as written, capitals included; ResourceManager compares names
    ''' case-sensitively unless IgnoreCase is set, and this class never sets it.
    ''' </summary>
    Friend Shared ReadOnly Property DHCP() As String
        Get
            Return ResourceManager.GetString("DHCP", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property DueTime() As String
        Get
            Return ResourceManager.GetString("DueTime", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Enabled() As String
        Get
            Return ResourceManager.GetString("Enabled", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Error keys are fixed literals and nothing builds a key from a number, so gaps between the
    ''' numbered entries affect no lookup; a new code needs its own entry and property.
    ''' </summary>
    Friend Shared ReadOnly Property Error001() As String
        Get
            Return ResourceManager.GetString("Error001", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Error002() As String
        Get
            Return ResourceManager.GetString("Error002", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Error003() As String
        Get
            Return ResourceManager.GetString("Error003", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Error004() As String
        Get
            Return ResourceManager.GetString("Error004", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Error011() As String
        Get
            Return ResourceManager.GetString("Error011", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Error012() As String
        Get
            Return ResourceManager.GetString("Error012", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Error013() As String
        Get
            Return ResourceManager.GetString("Error013", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Error015() As String
        Get
            Return ResourceManager.GetString("Error015", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Error016() As String
        Get
            Return ResourceManager.GetString("Error016", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Error017() As String
        Get
            Return ResourceManager.GetString("Error017", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' As with every property here, the literal key is what binds to the resource; renaming the
    ''' property alone does not change which entry is read.
    ''' </summary>
    Friend Shared ReadOnly Property FailedRecieveResponseError() As String
        Get
            Return ResourceManager.GetString("FailedRecieveResponseError", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FirmwareVersion() As String
        Get
            Return ResourceManager.GetString("FirmwareVersion", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Each weekday is its own key; the properties follow alphabetical name order, not week order,
    ''' as throughout this class.
    ''' </summary>
    Friend Shared ReadOnly Property Friday() As String
        Get
            Return ResourceManager.GetString("Friday", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property FrontPanel() As String
        Get
            Return ResourceManager.GetString("FrontPanel", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Gateway() As String
        Get
            Return ResourceManager.GetString("Gateway", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property GlobalAudioSettings() As String
        Get
            Return ResourceManager.GetString("GlobalAudioSettings", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property GlobalVolume() As String
        Get
            Return ResourceManager.GetString("GlobalVolume", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property InternalError() As String
        Get
            Return ResourceManager.GetString("InternalError", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property IPAddress() As String
        Get
            Return ResourceManager.GetString("IPAddress", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property IRCommands() As String
        Get
            Return ResourceManager.GetString("IRCommands", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Looked up on every access; ResourceManager caches a resource set once it is loaded, so
    ''' repeated reads do not reload the embedded resource.
    ''' </summary>
    Friend Shared ReadOnly Property KNETID() As String
        Get
            Return ResourceManager.GetString("KNETID", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Login() As String
        Get
            Return ResourceManager.GetString("Login", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LoginAs() As String
        Get
            Return ResourceManager.GetString("LoginAs", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property LogInMsg() As String
        Get
            Return ResourceManager.GetString("LogInMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Logout() As String
        Get
            Return ResourceManager.GetString("Logout", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Loudness() As String
        Get
            Return ResourceManager.GetString("Loudness", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MACAddress() As String
        Get
            Return ResourceManager.GetString("MACAddress", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Macro() As String
        Get
            Return ResourceManager.GetString("Macro", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MacroName() As String
        Get
            Return ResourceManager.GetString("MacroName", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property MainScreen() As String
        Get
            Return ResourceManager.GetString("MainScreen", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Midrange() As String
        Get
            Return ResourceManager.GetString("Midrange", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Mix() As String
        Get
            Return ResourceManager.GetString("Mix", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Model() As String
        Get
            Return ResourceManager.GetString("Model", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Monday() As String
        Get
            Return ResourceManager.GetString("Monday", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Mute() As String
        Get
            Return ResourceManager.GetString("Mute", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The square brackets only escape the identifier; callers write ru_RU.NA and the key passed is
    ''' the plain text NA.
    ''' </summary>
    Friend Shared ReadOnly Property [NA]() As String
        Get
            Return ResourceManager.GetString("NA", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' A Shared property named Name; callers reach it as ru_RU.Name, and it returns the resource
    ''' text, not anything about the class.
    ''' </summary>
    Friend Shared ReadOnly Property Name() As String
        Get
            Return ResourceManager.GetString("Name", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property NotSuccessfulResponseError() As String
        Get
            Return ResourceManager.GetString("NotSuccessfulResponseError", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' NotSupportBrowserMsg, NotSupportJavaMsg and NotSupportJavaScriptMsg are three separate
    ''' entries; which one is shown is decided by the caller, not here.
    ''' </summary>
    Friend Shared ReadOnly Property NotSupportBrowserMsg() As String
        Get
            Return ResourceManager.GetString("NotSupportBrowserMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property NotSupportJavaMsg() As String
        Get
            Return ResourceManager.GetString("NotSupportJavaMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property NotSupportJavaScriptMsg() As String
        Get
            Return ResourceManager.GetString("NotSupportJavaScriptMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property OtherCommands() As String
        Get
            Return ResourceManager.GetString("OtherCommands", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' Returns the text stored under the key Password; it has no link to the password that
    ''' Encryption builds in Init.
    ''' </summary>
    Friend Shared ReadOnly Property Password() As String
        Get
            Return ResourceManager.GetString("Password", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' PC1, PC2 and PC3 are independent keys; the digits are part of each name, and nothing
    ''' iterates over them.
    ''' </summary>
    Friend Shared ReadOnly Property PC1() As String
        Get
            Return ResourceManager.GetString("PC1", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property PC2() As String
        Get
            Return ResourceManager.GetString("PC2", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property PC3() As String
        Get
            Return ResourceManager.GetString("PC3", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property PleaseWait() As String
        Get
            Return ResourceManager.GetString("PleaseWait", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Saturday() As String
        Get
            Return ResourceManager.GetString("Saturday", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Save() As String
        Get
            Return ResourceManager.GetString("Save", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property ScheduledTasks() As String
        Get
            Return ResourceManager.GetString("ScheduledTasks", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' The text comes back exactly as stored, and nothing here formats it, so any placeholders in
    ''' it must be filled by the caller.
    ''' </summary>
    Friend Shared ReadOnly Property SchedulerSaveConfirmMsg() As String
        Get
            Return ResourceManager.GetString("SchedulerSaveConfirmMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property SerialCommands() As String
        Get
            Return ResourceManager.GetString("SerialCommands", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property SerialNumber() As String
        Get
            Return ResourceManager.GetString("SerialNumber", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Settings() As String
        Get
            Return ResourceManager.GetString("Settings", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property SettingsChangeConfirmMsg() As String
        Get
            Return ResourceManager.GetString("SettingsChangeConfirmMsg", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property SettingsDate() As String
        Get
            Return ResourceManager.GetString("SettingsDate", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property SettingsTime() As String
        Get
            Return ResourceManager.GetString("SettingsTime", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Stereo() As String
        Get
            Return ResourceManager.GetString("Stereo", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property SubnetMask() As String
        Get
            Return ResourceManager.GetString("SubnetMask", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Sunday() As String
        Get
            Return ResourceManager.GetString("Sunday", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property SwitchOff() As String
        Get
            Return ResourceManager.GetString("SwitchOff", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property SwitchOn() As String
        Get
            Return ResourceManager.GetString("SwitchOn", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Thursday() As String
        Get
            Return ResourceManager.GetString("Thursday", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Treble() As String
        Get
            Return ResourceManager.GetString("Treble", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Tuesday() As String
        Get
            Return ResourceManager.GetString("Tuesday", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property User() As String
        Get
            Return ResourceManager.GetString("User", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Video1() As String
        Get
            Return ResourceManager.GetString("Video1", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Video2() As String
        Get
            Return ResourceManager.GetString("Video2", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property Wednesday() As String
        Get
            Return ResourceManager.GetString("Wednesday", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' WrongDateMessage, WrongTimeFormatMessage and WrongTimeMessage are three distinct entries,
    ''' each read fresh from the manager on access, so a Culture change takes effect at the next
    ''' read.
    ''' </summary>
    Friend Shared ReadOnly Property WrongDateMessage() As String
        Get
            Return ResourceManager.GetString("WrongDateMessage", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property WrongPassword() As String
        Get
            Return ResourceManager.GetString("WrongPassword", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property WrongTimeFormatMessage() As String
        Get
            Return ResourceManager.GetString("WrongTimeFormatMessage", resourceCulture)
        End Get
    End Property

    ''' <summary>
    ''' An entry missing for the requested culture falls back through its parent cultures to the
    ''' neutral resources before GetString gives up and returns Nothing.
    ''' </summary>
    Friend Shared ReadOnly Property WrongTimeMessage() As String
        Get
            Return ResourceManager.GetString("WrongTimeMessage", resourceCulture)
        End Get
    End Property
End Class
