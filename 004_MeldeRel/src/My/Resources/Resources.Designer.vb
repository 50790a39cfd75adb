Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("MeldeRel.Resources", GetType(Resources).Assembly)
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
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property action_add() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("action_add", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property action_add1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("action_add1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property action_check() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("action_check", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property action_delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("action_delete", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property actionEditor() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("actionEditor", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property actionList() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("actionList", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property arrow_down() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_down", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_top() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_top", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property audioAmplifier() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("audioAmplifier", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property avReceiver() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("avReceiver", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Blue_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Blue_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Blue_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Blue_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Blue_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Blue_3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property blueRay() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("blueRay", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttonDisabled() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("buttonDisabled", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttonEnabled() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("buttonEnabled", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttonFastBlink() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("buttonFastBlink", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttonOff() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("buttonOff", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttonOn() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("buttonOn", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttonSlowBlink() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("buttonSlowBlink", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttonStatus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("buttonStatus", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CD", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Company() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Company", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Computer_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Computer_16x16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Copy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Copy", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property custom() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("custom", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Delete", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Display_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Display_16x16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property docCamera() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("docCamera", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Down() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Down", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property driversTree() As String
            Get
                Return ResourceManager.GetString("driversTree", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property file() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property flatScreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flatScreen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property forPDFtemplate() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("forPDFtemplate", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend ReadOnly Property frontPanel() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("frontPanel", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property general() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("general", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Government_Required_EULA_tersms_APR_2013___Telvilor_Electronics() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Government_Required_EULA_tersms_APR_2013___Telvilor_Electronics", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend ReadOnly Property Government_Required_EULA_tersms_APR_2013___Telvilor_Electronics1() As String
            Get
                Return ResourceManager.GetString("Government_Required_EULA_tersms_APR_2013___Telvilor_Electronics1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property green_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("green_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property green_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("green_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property green_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("green_3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Hard_disk() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Hard_disk", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property header_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("header_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property horizontalLayout() As String
            Get
                Return ResourceManager.GetString("horizontalLayout", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property icon_driverManager() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_driverManager", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_AddDisabled() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_AddDisabled", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_AddNormal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_AddNormal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_AddOver() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_AddOver", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_CopyDisable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_CopyDisable", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_CopyNormal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_CopyNormal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_CopyOver() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_CopyOver", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_deleteDisab() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_deleteDisab", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_deleteNormal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_deleteNormal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_deleteOver() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_deleteOver", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_downDisable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_downDisable", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_downNormal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_downNormal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_downOver() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_downOver", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_EditDisable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_EditDisable", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_EditNormal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_EditNormal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_EditOver() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_EditOver", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_emptyDisabl() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_emptyDisabl", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_emptyNormal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_emptyNormal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_emptyOver() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_emptyOver", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_PasteDisabl() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_PasteDisabl", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_PasteNormal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_PasteNormal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_PasteOver() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_PasteOver", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_upDisabled() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_upDisabled", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_upNormal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_upNormal", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_onPanelBar_upOver() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_onPanelBar_upOver", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_panelProperties() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("icon_panelProperties", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iconEmpty() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("iconEmpty", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property installed() As String
            Get
                Return ResourceManager.GetString("installed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property telvilor_logo() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("telvilor_logo", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property lcdLabel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lcdLabel", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ledsLight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ledsLight", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property left_speaker() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("left_speaker", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property light_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("light_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property light_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("light_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property light_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("light_3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lightBlue_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lightBlue_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lightBlue_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lightBlue_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lightBlue_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lightBlue_3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property matrix() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("matrix", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mediaPlayer() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("mediaPlayer", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Modify() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Modify", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property new16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("new16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property noChange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("noChange", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property open16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("open16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property orange_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("orange_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property orange_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("orange_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property orange_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("orange_3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property panelLock() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("panelLock", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Paste() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Paste", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pink_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pink_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pink_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pink_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pink_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pink_3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property portManager() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("portManager", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property potentiometerWPline() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("potentiometerWPline", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property projectNavegator() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("projectNavegator", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property projector() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("projector", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property purple_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("purple_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property purple_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("purple_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property purple_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("purple_3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RC() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RC", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RC_13TC() As String
            Get
                Return ResourceManager.GetString("RC_13TC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_2() As String
            Get
                Return ResourceManager.GetString("RC_2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_2C() As String
            Get
                Return ResourceManager.GetString("RC_2C", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_3TBU() As String
            Get
                Return ResourceManager.GetString("RC_3TBU", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_4() As String
            Get
                Return ResourceManager.GetString("RC_4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_52F() As String
            Get
                Return ResourceManager.GetString("RC_52F", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_52N() As String
            Get
                Return ResourceManager.GetString("RC_52N", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_53D() As String
            Get
                Return ResourceManager.GetString("RC_53D", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_53DLC() As String
            Get
                Return ResourceManager.GetString("RC_53DLC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_53ED() As String
            Get
                Return ResourceManager.GetString("RC_53ED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_62() As String
            Get
                Return ResourceManager.GetString("RC_62", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_62E() As String
            Get
                Return ResourceManager.GetString("RC_62E", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_62EL() As String
            Get
                Return ResourceManager.GetString("RC_62EL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_62L() As String
            Get
                Return ResourceManager.GetString("RC_62L", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_63A() As String
            Get
                Return ResourceManager.GetString("RC_63A", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_63AL() As String
            Get
                Return ResourceManager.GetString("RC_63AL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_63D() As String
            Get
                Return ResourceManager.GetString("RC_63D", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_63DL() As String
            Get
                Return ResourceManager.GetString("RC_63DL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_63EA() As String
            Get
                Return ResourceManager.GetString("RC_63EA", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_63EAL() As String
            Get
                Return ResourceManager.GetString("RC_63EAL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_63ED() As String
            Get
                Return ResourceManager.GetString("RC_63ED", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_63EDL() As String
            Get
                Return ResourceManager.GetString("RC_63EDL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_74DL() As String
            Get
                Return ResourceManager.GetString("RC_74DL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_master() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RC_master", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property red_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("red_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property red_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("red_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property red_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("red_3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property reply() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("reply", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("save16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property scaler() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("scaler", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property settings() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("settings", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property SL() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SL", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SL_1() As String
            Get
                Return ResourceManager.GetString("SL_1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SL_10() As String
            Get
                Return ResourceManager.GetString("SL_10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SL_12() As String
            Get
                Return ResourceManager.GetString("SL_12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SL_14RC() As String
            Get
                Return ResourceManager.GetString("SL_14RC", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SL_master() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SL_master", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stopwatch() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stopwatch", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SV() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SV", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SV_551() As String
            Get
                Return ResourceManager.GetString("SV_551", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SV_552() As String
            Get
                Return ResourceManager.GetString("SV_552", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SV_master() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SV_master", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property time() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("time", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Trash() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Trash", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property triggers() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("triggers", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property turn_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("turn_on", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Up() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Up", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property verticalLayout() As String
            Get
                Return ResourceManager.GetString("verticalLayout", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Virtual_Device() As String
            Get
                Return ResourceManager.GetString("Virtual_Device", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VP_31KSI() As String
            Get
                Return ResourceManager.GetString("VP_31KSI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VP_81KSI() As String
            Get
                Return ResourceManager.GetString("VP_81KSI", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property white_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("white_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property white_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("white_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property white_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("white_3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WP_500() As String
            Get
                Return ResourceManager.GetString("WP_500", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property WP_501() As String
            Get
                Return ResourceManager.GetString("WP_501", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property yellow_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("yellow_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property yellow_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("yellow_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property yellow_3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("yellow_3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
