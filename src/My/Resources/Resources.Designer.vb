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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("PPArm.Resources", GetType(Resources).Assembly)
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

        Public ReadOnly Property Alarm_Label_E72() As String
            Get
                Return ResourceManager.GetString("Alarm_Label_E72", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property AutoBlow_Label_C43() As String
            Get
                Return ResourceManager.GetString("AutoBlow_Label_C43", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property AutoFix_CheckBox_F08() As String
            Get
                Return ResourceManager.GetString("AutoFix_CheckBox_F08", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property BasicFun_TabPage_E02() As String
            Get
                Return ResourceManager.GetString("BasicFun_TabPage_E02", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Botton_PPXL() As String
            Get
                Return ResourceManager.GetString("Botton_PPXL", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Botton_PPXR() As String
            Get
                Return ResourceManager.GetString("Botton_PPXR", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_AcqE() As String
            Get
                Return ResourceManager.GetString("Button_AcqE", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_AcqS() As String
            Get
                Return ResourceManager.GetString("Button_AcqS", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_Debug() As String
            Get
                Return ResourceManager.GetString("Button_Debug", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_FineDown() As String
            Get
                Return ResourceManager.GetString("Button_FineDown", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_FineDownT() As String
            Get
                Return ResourceManager.GetString("Button_FineDownT", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_FinePPX() As String
            Get
                Return ResourceManager.GetString("Button_FinePPX", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_FineUp() As String
            Get
                Return ResourceManager.GetString("Button_FineUp", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_FineUpT() As String
            Get
                Return ResourceManager.GetString("Button_FineUpT", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_GiveUpDiePP1() As String
            Get
                Return ResourceManager.GetString("Button_GiveUpDiePP1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_GiveUpDiePP2() As String
            Get
                Return ResourceManager.GetString("Button_GiveUpDiePP2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_MeasureFlowOffset() As String
            Get
                Return ResourceManager.GetString("Button_MeasureFlowOffset", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_PickH() As String
            Get
                Return ResourceManager.GetString("Button_PickH", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_PickZDown() As String
            Get
                Return ResourceManager.GetString("Button_PickZDown", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_PickZup() As String
            Get
                Return ResourceManager.GetString("Button_PickZup", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_PlaceH() As String
            Get
                Return ResourceManager.GetString("Button_PlaceH", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_PP1C() As String
            Get
                Return ResourceManager.GetString("Button_PP1C", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_PP1Click() As String
            Get
                Return ResourceManager.GetString("Button_PP1Click", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_PP2C() As String
            Get
                Return ResourceManager.GetString("Button_PP2C", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_PP2Click() As String
            Get
                Return ResourceManager.GetString("Button_PP2Click", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_PPY1Pos() As String
            Get
                Return ResourceManager.GetString("Button_PPY1Pos", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_PPY2Pos() As String
            Get
                Return ResourceManager.GetString("Button_PPY2Pos", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_TipDown() As String
            Get
                Return ResourceManager.GetString("Button_TipDown", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_TipH() As String
            Get
                Return ResourceManager.GetString("Button_TipH", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Button_TipUp() As String
            Get
                Return ResourceManager.GetString("Button_TipUp", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property CCup_Label_F20() As String
            Get
                Return ResourceManager.GetString("CCup_Label_F20", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property CleanTouch_Label_E101() As String
            Get
                Return ResourceManager.GetString("CleanTouch_Label_E101", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ClickPP1OrPP2First() As String
            Get
                Return ResourceManager.GetString("ClickPP1OrPP2First", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S600a() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S600a", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S600b() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S600b", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S600c() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S600c", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S600d() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S600d", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S600e() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S600e", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S600f() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S600f", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S600g() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S600g", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S600h() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S600h", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S622() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S622", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S623() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S623", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S624() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S624", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S625() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S625", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S626() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S626", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S627() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S627", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S628() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S628", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S629() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S629", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S630() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S630", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S631() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S631", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S632() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S632", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S633() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S633", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S634() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S634", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S635() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S635", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S636() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S636", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S637() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S637", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S638() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S638", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S639() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S639", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S640() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S640", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S641() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S641", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S656() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S656", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S686() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S686", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S687() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S687", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S688() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S688", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S689() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S689", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S690() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S690", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S691() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S691", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S692() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S692", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S693() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S693", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S694() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S694", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S695() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S695", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S696() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S696", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S697() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S697", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S698() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S698", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S699() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S699", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S700() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S700", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S701() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S701", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S702() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S702", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Cmd_MsgString_S703() As String
            Get
                Return ResourceManager.GetString("Cmd_MsgString_S703", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property CupLeak_Label_F21() As String
            Get
                Return ResourceManager.GetString("CupLeak_Label_F21", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property CupStuck_Label_F22() As String
            Get
                Return ResourceManager.GetString("CupStuck_Label_F22", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property DataErrorCanNotSaveFile() As String
            Get
                Return ResourceManager.GetString("DataErrorCanNotSaveFile", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Debug_TabPage_E08() As String
            Get
                Return ResourceManager.GetString("Debug_TabPage_E08", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property DelaySet_Label_E111() As String
            Get
                Return ResourceManager.GetString("DelaySet_Label_E111", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property DExist_Label_F17() As String
            Get
                Return ResourceManager.GetString("DExist_Label_F17", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property DieHeight_Label_E109() As String
            Get
                Return ResourceManager.GetString("DieHeight_Label_E109", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Dispense_Label_E113() As String
            Get
                Return ResourceManager.GetString("Dispense_Label_E113", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property DUnExist_Label_F18() As String
            Get
                Return ResourceManager.GetString("DUnExist_Label_F18", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Enable_Label_F13() As String
            Get
                Return ResourceManager.GetString("Enable_Label_F13", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_Attach() As String
            Get
                Return ResourceManager.GetString("Err_Attach", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_Axis() As String
            Get
                Return ResourceManager.GetString("Err_Axis", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_Flow() As String
            Get
                Return ResourceManager.GetString("Err_Flow", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_HomeNoReady() As String
            Get
                Return ResourceManager.GetString("Err_HomeNoReady", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MotorERR() As String
            Get
                Return ResourceManager.GetString("Err_MotorERR", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_CYLE() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_CYLE", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E601() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E601", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E606() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E606", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E607() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E607", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E608() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E608", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E634() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E634", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E635() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E635", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E636() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E636", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E638() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E638", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E639() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E639", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E649() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E649", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E651() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E651", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E652() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E652", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E653() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E653", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E654() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E654", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E655() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E655", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E656a() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E656a", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E656b() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E656b", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E657() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E657", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E738() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E738", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E739() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E739", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E740() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E740", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E741() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E741", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E742() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E742", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E753() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E753", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E754a() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E754a", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E754b() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E754b", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E754c() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E754c", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E755a() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E755a", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E755b() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E755b", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E755c() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E755c", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E756a() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E756a", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E756b() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E756b", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E756c() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E756c", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E757a() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E757a", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E757b() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E757b", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E758a() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E758a", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E758b() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E758b", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E760() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E760", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E761() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E761", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E762() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E762", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E763() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E763", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E764() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E764", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E765() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E765", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E766() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E766", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E767() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E767", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E768() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E768", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E769() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E769", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E770() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E770", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E771() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E771", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E772() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E772", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_E773() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_E773", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_EP22() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_EP22", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_EP23() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_EP23", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_EP24() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_EP24", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_EP25() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_EP25", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_EP26() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_EP26", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_EP27() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_EP27", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_EP28() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_EP28", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_EP52() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_EP52", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_EP53() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_EP53", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_EP54() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_EP54", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_EP55() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_EP55", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_EP56() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_EP56", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_EP57() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_EP57", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Err_MsgString_S618() As String
            Get
                Return ResourceManager.GetString("Err_MsgString_S618", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Extention_TabPage_E10() As String
            Get
                Return ResourceManager.GetString("Extention_TabPage_E10", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property F1Off_Label_F24() As String
            Get
                Return ResourceManager.GetString("F1Off_Label_F24", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property F2Off_Label_F25() As String
            Get
                Return ResourceManager.GetString("F2Off_Label_F25", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Flow1_Label_F14() As String
            Get
                Return ResourceManager.GetString("Flow1_Label_F14", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Flow2_Label_F15() As String
            Get
                Return ResourceManager.GetString("Flow2_Label_F15", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property FlowSet_Label_F16() As String
            Get
                Return ResourceManager.GetString("FlowSet_Label_F16", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property FOffset_Label_F23() As String
            Get
                Return ResourceManager.GetString("FOffset_Label_F23", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property GB_Msg() As String
            Get
                Return ResourceManager.GetString("GB_Msg", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Go_Label_E80() As String
            Get
                Return ResourceManager.GetString("Go_Label_E80", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Groupbox_ACQ1() As String
            Get
                Return ResourceManager.GetString("Groupbox_ACQ1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Groupbox_ACQ2() As String
            Get
                Return ResourceManager.GetString("Groupbox_ACQ2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Groupbox_ChangeCup() As String
            Get
                Return ResourceManager.GetString("Groupbox_ChangeCup", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Groupbox_Eject() As String
            Get
                Return ResourceManager.GetString("Groupbox_Eject", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Groupbox_NeedleV() As String
            Get
                Return ResourceManager.GetString("Groupbox_NeedleV", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property GroupBox_NormalCupPurge() As String
            Get
                Return ResourceManager.GetString("GroupBox_NormalCupPurge", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Groupbox_PickPlace() As String
            Get
                Return ResourceManager.GetString("Groupbox_PickPlace", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Groupbox_PP1V() As String
            Get
                Return ResourceManager.GetString("Groupbox_PP1V", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Groupbox_PP2V() As String
            Get
                Return ResourceManager.GetString("Groupbox_PP2V", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property GroupBox_ProductParameter() As String
            Get
                Return ResourceManager.GetString("GroupBox_ProductParameter", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Groupbox_Sen1() As String
            Get
                Return ResourceManager.GetString("Groupbox_Sen1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Groupbox_Sen2() As String
            Get
                Return ResourceManager.GetString("Groupbox_Sen2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property GroupBox10_PPmove() As String
            Get
                Return ResourceManager.GetString("GroupBox10_PPmove", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property GroupBox5_Needle() As String
            Get
                Return ResourceManager.GetString("GroupBox5_Needle", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property H3_Label_E103() As String
            Get
                Return ResourceManager.GetString("H3_Label_E103", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Label_BondFailContinueCount() As String
            Get
                Return ResourceManager.GetString("Label_BondFailContinueCount", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Label_ContinuePickLossCount() As String
            Get
                Return ResourceManager.GetString("Label_ContinuePickLossCount", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Label_CupFlowMaxValue() As String
            Get
                Return ResourceManager.GetString("Label_CupFlowMaxValue", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Label_CupFlowMinValue() As String
            Get
                Return ResourceManager.GetString("Label_CupFlowMinValue", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Label_DifferentCupContinuePickLossYield() As String
            Get
                Return ResourceManager.GetString("Label_DifferentCupContinuePickLossYield", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property label_DownOffset() As String
            Get
                Return ResourceManager.GetString("label_DownOffset", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property label_h3offset() As String
            Get
                Return ResourceManager.GetString("label_h3offset", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Label_Max() As String
            Get
                Return ResourceManager.GetString("Label_Max", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Label_Min() As String
            Get
                Return ResourceManager.GetString("Label_Min", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property label_overdrive() As String
            Get
                Return ResourceManager.GetString("label_overdrive", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property label_overdriveBond() As String
            Get
                Return ResourceManager.GetString("label_overdriveBond", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property label_UpOffset() As String
            Get
                Return ResourceManager.GetString("label_UpOffset", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property label_ZupNup() As String
            Get
                Return ResourceManager.GetString("label_ZupNup", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Maintain_Label_E89() As String
            Get
                Return ResourceManager.GetString("Maintain_Label_E89", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property MCup_Label_F19() As String
            Get
                Return ResourceManager.GetString("MCup_Label_F19", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property MessageHeight_01a() As String
            Get
                Return ResourceManager.GetString("MessageHeight_01a", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property MessageHeight_01b() As String
            Get
                Return ResourceManager.GetString("MessageHeight_01b", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property MessageHeight_01c() As String
            Get
                Return ResourceManager.GetString("MessageHeight_01c", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property MessageHeight_01d() As String
            Get
                Return ResourceManager.GetString("MessageHeight_01d", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property MessageHeight_02a() As String
            Get
                Return ResourceManager.GetString("MessageHeight_02a", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property MessageHeight_02b() As String
            Get
                Return ResourceManager.GetString("MessageHeight_02b", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property MessageHeight_02c() As String
            Get
                Return ResourceManager.GetString("MessageHeight_02c", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property MessageHeight_02d() As String
            Get
                Return ResourceManager.GetString("MessageHeight_02d", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Motor_Label_E59() As String
            Get
                Return ResourceManager.GetString("Motor_Label_E59", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property MoveCmd_Label_E57() As String
            Get
                Return ResourceManager.GetString("MoveCmd_Label_E57", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property NAir_Button_E65() As String
            Get
                Return ResourceManager.GetString("NAir_Button_E65", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property NoGo_Label_E120() As String
            Get
                Return ResourceManager.GetString("NoGo_Label_E120", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property NUPDelay_Label_E114() As String
            Get
                Return ResourceManager.GetString("NUPDelay_Label_E114", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property NVOff_Button_E64() As String
            Get
                Return ResourceManager.GetString("NVOff_Button_E64", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property NVON_Button_E63() As String
            Get
                Return ResourceManager.GetString("NVON_Button_E63", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property NZBack_Label_E86() As String
            Get
                Return ResourceManager.GetString("NZBack_Label_E86", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property NZTouch_Label_E88() As String
            Get
                Return ResourceManager.GetString("NZTouch_Label_E88", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property NZUp_Label_E87() As String
            Get
                Return ResourceManager.GetString("NZUp_Label_E87", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Offset_Label_E102() As String
            Get
                Return ResourceManager.GetString("Offset_Label_E102", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Para_TabPage_E03() As String
            Get
                Return ResourceManager.GetString("Para_TabPage_E03", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PBond_Button_E52() As String
            Get
                Return ResourceManager.GetString("PBond_Button_E52", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PEject_Button_E54() As String
            Get
                Return ResourceManager.GetString("PEject_Button_E54", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PepperVOK_Label_E82() As String
            Get
                Return ResourceManager.GetString("PepperVOK_Label_E82", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PickGroupBox() As String
            Get
                Return ResourceManager.GetString("PickGroupBox", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PickLoss_Label_E117() As String
            Get
                Return ResourceManager.GetString("PickLoss_Label_E117", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PickOverdrive_Label_E104() As String
            Get
                Return ResourceManager.GetString("PickOverdrive_Label_E104", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PickTouch_Label_E99() As String
            Get
                Return ResourceManager.GetString("PickTouch_Label_E99", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PlaceGroupBox() As String
            Get
                Return ResourceManager.GetString("PlaceGroupBox", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PlaceOverdrive_Label_E105() As String
            Get
                Return ResourceManager.GetString("PlaceOverdrive_Label_E105", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PlaceTouch_Label_E100() As String
            Get
                Return ResourceManager.GetString("PlaceTouch_Label_E100", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PnP_Button_E53() As String
            Get
                Return ResourceManager.GetString("PnP_Button_E53", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Position_Label_E63() As String
            Get
                Return ResourceManager.GetString("Position_Label_E63", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PotVacOff_Label_E116() As String
            Get
                Return ResourceManager.GetString("PotVacOff_Label_E116", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PotVON_Label_E115() As String
            Get
                Return ResourceManager.GetString("PotVON_Label_E115", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PP1_Label_E90() As String
            Get
                Return ResourceManager.GetString("PP1_Label_E90", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PP1_RadioButton_E11() As String
            Get
                Return ResourceManager.GetString("PP1_RadioButton_E11", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PP1Air_Button_E59() As String
            Get
                Return ResourceManager.GetString("PP1Air_Button_E59", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PP1Flow_Label_E84() As String
            Get
                Return ResourceManager.GetString("PP1Flow_Label_E84", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PP1Spa_Button_F10() As String
            Get
                Return ResourceManager.GetString("PP1Spa_Button_F10", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PP1VOff_Button_E58() As String
            Get
                Return ResourceManager.GetString("PP1VOff_Button_E58", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PP1VOn_Button_E57() As String
            Get
                Return ResourceManager.GetString("PP1VOn_Button_E57", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PP2_Label_E91() As String
            Get
                Return ResourceManager.GetString("PP2_Label_E91", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PP2_RadioButton_E12() As String
            Get
                Return ResourceManager.GetString("PP2_RadioButton_E12", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PP2Air_Button_E62() As String
            Get
                Return ResourceManager.GetString("PP2Air_Button_E62", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PP2Flow_Label_E85() As String
            Get
                Return ResourceManager.GetString("PP2Flow_Label_E85", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PP2Spa_Button_F11() As String
            Get
                Return ResourceManager.GetString("PP2Spa_Button_F11", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PP2VOff_Button_E61() As String
            Get
                Return ResourceManager.GetString("PP2VOff_Button_E61", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PP2VOn_Button_E60() As String
            Get
                Return ResourceManager.GetString("PP2VOn_Button_E60", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PPHome_Button_E50() As String
            Get
                Return ResourceManager.GetString("PPHome_Button_E50", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PPick_Button_E51() As String
            Get
                Return ResourceManager.GetString("PPick_Button_E51", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PPPurge_Label_E118() As String
            Get
                Return ResourceManager.GetString("PPPurge_Label_E118", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PPSys_Label_E79() As String
            Get
                Return ResourceManager.GetString("PPSys_Label_E79", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PPVOK_Label_E83() As String
            Get
                Return ResourceManager.GetString("PPVOK_Label_E83", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PPX_Label_E112() As String
            Get
                Return ResourceManager.GetString("PPX_Label_E112", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PPYPick_Label_E98() As String
            Get
                Return ResourceManager.GetString("PPYPick_Label_E98", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ProductName_Label_E62() As String
            Get
                Return ResourceManager.GetString("ProductName_Label_E62", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PSpace_Button_E55() As String
            Get
                Return ResourceManager.GetString("PSpace_Button_E55", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property PTrash_Button_E56() As String
            Get
                Return ResourceManager.GetString("PTrash_Button_E56", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Purge_Label_E119() As String
            Get
                Return ResourceManager.GetString("Purge_Label_E119", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property radiobutton_L1() As String
            Get
                Return ResourceManager.GetString("radiobutton_L1", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property radiobutton_L2() As String
            Get
                Return ResourceManager.GetString("radiobutton_L2", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property radiobutton_L3() As String
            Get
                Return ResourceManager.GetString("radiobutton_L3", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Redo_Button_C28() As String
            Get
                Return ResourceManager.GetString("Redo_Button_C28", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ReplaceTimes_Label_C44() As String
            Get
                Return ResourceManager.GetString("ReplaceTimes_Label_C44", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Save_Button_C46() As String
            Get
                Return ResourceManager.GetString("Save_Button_C46", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Sensor_Label_E60() As String
            Get
                Return ResourceManager.GetString("Sensor_Label_E60", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Soft_TabPage_E11() As String
            Get
                Return ResourceManager.GetString("Soft_TabPage_E11", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property TCANVON_Button_E66() As String
            Get
                Return ResourceManager.GetString("TCANVON_Button_E66", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property TDCompen_Label_E107() As String
            Get
                Return ResourceManager.GetString("TDCompen_Label_E107", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Times_Label_E121() As String
            Get
                Return ResourceManager.GetString("Times_Label_E121", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property TipChange_Label_C57() As String
            Get
                Return ResourceManager.GetString("TipChange_Label_C57", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property TipPre_Label_E108() As String
            Get
                Return ResourceManager.GetString("TipPre_Label_E108", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property TUpCompen_Label_E106() As String
            Get
                Return ResourceManager.GetString("TUpCompen_Label_E106", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property TVOFF_Button_E67() As String
            Get
                Return ResourceManager.GetString("TVOFF_Button_E67", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property Vacuum_Label_E81() As String
            Get
                Return ResourceManager.GetString("Vacuum_Label_E81", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property WipeTimes_Label_C45() As String
            Get
                Return ResourceManager.GetString("WipeTimes_Label_C45", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property XClean_Label_E94() As String
            Get
                Return ResourceManager.GetString("XClean_Label_E94", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property XEjector_Label_E95() As String
            Get
                Return ResourceManager.GetString("XEjector_Label_E95", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property XEndAcq_Label_E97() As String
            Get
                Return ResourceManager.GetString("XEndAcq_Label_E97", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property XPick_Label_E92() As String
            Get
                Return ResourceManager.GetString("XPick_Label_E92", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property XSpace_Label_E93() As String
            Get
                Return ResourceManager.GetString("XSpace_Label_E93", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property XStartAcq_Label_E96() As String
            Get
                Return ResourceManager.GetString("XStartAcq_Label_E96", resourceCulture)
            End Get
        End Property

        Public ReadOnly Property ZMoveSafe_Label_E110() As String
            Get
                Return ResourceManager.GetString("ZMoveSafe_Label_E110", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
