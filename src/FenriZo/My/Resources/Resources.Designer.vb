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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("FenriZo.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property butAb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butAb", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butAbbrechen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butAbbrechen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butAktivieren() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butAktivieren", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butAlarm() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butAlarm", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butArtikel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butArtikel", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butAuf() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butAuf", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butBearbeiten() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butBearbeiten", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butBearbeitenKL() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butBearbeitenKL", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butBeenden() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butBeenden", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butBuchen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butBuchen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butDrucken() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butDrucken", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butEdit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butEdit", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butEinstellungen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butEinstellungen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butEmail() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butEmail", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butEmailAlert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butEmailAlert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butExcelExport() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butExcelExport", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butFirma() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butFirma", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butIndex() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butIndex", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butInternet() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butInternet", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butKey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butKey", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butKommentar24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butKommentar24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butKommentar48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butKommentar48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butKommentarBlase24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butKommentarBlase24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butKommentarBlase48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butKommentarBlase48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butLeeren() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butLeeren", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butLeerenKL() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butLeerenKL", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butLoeschen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butLoeschen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butManuell() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butManuell", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butNetzwerk() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butNetzwerk", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butNeu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butNeu", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butPDF() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butPDF", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butPersonen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butPersonen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butPrinter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butPrinter", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butSchreiben() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butSchreiben", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butSearch() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butSearch", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butStep1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butStep1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butStep2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butStep2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butStep3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butStep3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butSuchen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butSuchen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butSuchenKL() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butSuchenKL", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butTelefon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butTelefon", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butUebernahme() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butUebernahme", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butWarenkorb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butWarenkorb", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property butWeiter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("butWeiter", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENBEDOR_Logo_HeaderV3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RENBEDOR_Logo_HeaderV3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RENBEDOR3() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("RENBEDOR3", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend ReadOnly Property RENBEDORIcon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("RENBEDORIcon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property FSVIG() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("FSVIG", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend ReadOnly Property FSVIS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("FSVIS", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend ReadOnly Property FSVWB() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("FSVWB", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend ReadOnly Property ico_Brickwall16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Brickwall16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Brickwall32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Brickwall32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_CD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_CD", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Certificate16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Certificate16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Certificate32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Certificate32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Clock24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Clock24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Delete16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Delete16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Delete32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Delete32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Help16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Help16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Help32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Help32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Information16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Information16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Information32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Information32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Network16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Network16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Network32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Network32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_OK16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_OK16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_OK32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_OK32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_SecurityUnlock16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_SecurityUnlock16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_SecurityUnlock32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_SecurityUnlock32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Send__Email_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Send__Email_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Send__Email_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Send__Email_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Settings16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Settings16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Settings32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Settings32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Siegel2_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Siegel2_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_Siegel2_32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_Siegel2_32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_WebPage16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_WebPage16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_WebPage32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_WebPage32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logoRENBEDOR() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logoRENBEDOR", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArrowRight16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArrowRight16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArrowRight24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArrowRight24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picArrowRight32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picArrowRight32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picBackground450_200() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picBackground450_200", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picBackground600() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picBackground600", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picBackgroundAssistent() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picBackgroundAssistent", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picBackgroundAssistent_520() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picBackgroundAssistent_520", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picBanner1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picBanner1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picCloseWindow16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picCloseWindow16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picCloseWindow24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picCloseWindow24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picCloseWindow32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picCloseWindow32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picDelete16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picDelete16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picDelete24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picDelete24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picDelete32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picDelete32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picDeleteDis24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picDeleteDis24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picDiscDownload16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picDiscDownload16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picDiscDownload32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picDiscDownload32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picFirewallHelp16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picFirewallHelp16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picFirewallHelp32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picFirewallHelp32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picFirewallInternet16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picFirewallInternet16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picFirewallInternet32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picFirewallInternet32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picHelp16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picHelp16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picHelp32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picHelp32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picHotline24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picHotline24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picHotline32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picHotline32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picHotline321() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picHotline321", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picInfo16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picInfo16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picInfo32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picInfo32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picInternet16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picInternet16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picInternet32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picInternet32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picInternetDownload16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picInternetDownload16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picInternetDownload32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picInternetDownload32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picOk32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picOk32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picProtectBlue16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picProtectBlue16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picProtectBlue32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picProtectBlue32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picProtectErr16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picProtectErr16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picProtectErr32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picProtectErr32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picProtectErrInternet16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picProtectErrInternet16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picProtectErrInternet32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picProtectErrInternet32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picProtectOk16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picProtectOk16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picProtectOk32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picProtectOk32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picProtectOkInternet16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picProtectOkInternet16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picProtectOkInternet32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picProtectOkInternet32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picRefreshUpdate32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picRefreshUpdate32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picSave32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picSave32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picSearch2Gray16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picSearch2Gray16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picSearch2Gray24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picSearch2Gray24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picSearch2Gray32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picSearch2Gray32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picSearch2Gray64() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picSearch2Gray64", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picServerOk16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picServerOk16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picServerOk32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picServerOk32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picSoftwareDownload32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picSoftwareDownload32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picTrashBin16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picTrashBin16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picTrashBin24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picTrashBin24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picTrashBin32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picTrashBin32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picWebPage16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picWebPage16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picWebPage32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picWebPage32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
