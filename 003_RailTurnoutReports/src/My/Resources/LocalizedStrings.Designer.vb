Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Public Class LocalizedStrings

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
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("RailTurnoutReports.LocalizedStrings", GetType(LocalizedStrings).Assembly)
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
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Public Shared ReadOnly Property AlignCriVer_Form_ReportSettings_A() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Form_ReportSettings_A", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Form_ReportSettings_DesignSpeed() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Form_ReportSettings_DesignSpeed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Form_ReportSettings_EndSta() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Form_ReportSettings_EndSta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Form_ReportSettings_Length() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Form_ReportSettings_Length", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Form_ReportSettings_MinTransLen() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Form_ReportSettings_MinTransLen", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Form_ReportSettings_Radius() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Form_ReportSettings_Radius", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Form_ReportSettings_StartSta() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Form_ReportSettings_StartSta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_Align_CirCurve() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_Align_CirCurve", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_Align_Cleared() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_Align_Cleared", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_Align_DesignChecks() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_Align_DesignChecks", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_Align_DesignCriteria() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_Align_DesignCriteria", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_Align_MinRadius() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_Align_MinRadius", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_Align_Name() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_Align_Name", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_Align_SpiralCurve() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_Align_SpiralCurve", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_Align_Tangent() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_Align_Tangent", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_Align_Violated() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_Align_Violated", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_BiQuadratic() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_BiQuadratic", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_Bloss() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_Bloss", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_Clothoid() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_Clothoid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_CS() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_CS", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_CubicParabola() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_CubicParabola", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_End() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_End", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_Header() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_JapCubic() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_JapCubic", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_Left() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_Left", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_PC() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_PC", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_PCC() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_PCC", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_PRC() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_PRC", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_PT() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_PT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_Right() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_Right", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_RP() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_RP", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_SC() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_SC", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_SineHalfWave() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_SineHalfWave", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_Sinusoidal() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_Sinusoidal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_SS() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_SS", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_ST() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_ST", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_Start() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_Start", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_Title() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignCriVer_Html_TS() As String
            Get
                Return ResourceManager.GetString("AlignCriVer_Html_TS", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Alignment_Html_Station_Range() As String
            Get
                Return ResourceManager.GetString("Alignment_Html_Station_Range", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Alignment_Msg_SelectOneCBFirst() As String
            Get
                Return ResourceManager.GetString("Alignment_Msg_SelectOneCBFirst", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Alignment_Msg_SelectOneFirst() As String
            Get
                Return ResourceManager.GetString("Alignment_Msg_SelectOneFirst", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignSta_Html_Align_Name() As String
            Get
                Return ResourceManager.GetString("AlignSta_Html_Align_Name", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignSta_Html_ReadConfigError() As String
            Get
                Return ResourceManager.GetString("AlignSta_Html_ReadConfigError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignSta_Html_TblTitle_Direction() As String
            Get
                Return ResourceManager.GetString("AlignSta_Html_TblTitle_Direction", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignSta_Html_TblTitle_Distance() As String
            Get
                Return ResourceManager.GetString("AlignSta_Html_TblTitle_Distance", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignSta_Html_TblTitle_Easting() As String
            Get
                Return ResourceManager.GetString("AlignSta_Html_TblTitle_Easting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignSta_Html_TblTitle_Northing() As String
            Get
                Return ResourceManager.GetString("AlignSta_Html_TblTitle_Northing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignSta_Html_TblTitle_Sta() As String
            Get
                Return ResourceManager.GetString("AlignSta_Html_TblTitle_Sta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignSta_Html_Title() As String
            Get
                Return ResourceManager.GetString("AlignSta_Html_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignSta_Msg_InitErr() As String
            Get
                Return ResourceManager.GetString("AlignSta_Msg_InitErr", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStaInc_Html_Increment() As String
            Get
                Return ResourceManager.GetString("AlignStaInc_Html_Increment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStaInc_Html_TblTitle_Direction() As String
            Get
                Return ResourceManager.GetString("AlignStaInc_Html_TblTitle_Direction", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStaInc_Html_TblTitle_Easting() As String
            Get
                Return ResourceManager.GetString("AlignStaInc_Html_TblTitle_Easting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStaInc_Html_TblTitle_Northing() As String
            Get
                Return ResourceManager.GetString("AlignStaInc_Html_TblTitle_Northing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStaInc_Html_TblTitle_Sta() As String
            Get
                Return ResourceManager.GetString("AlignStaInc_Html_TblTitle_Sta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStaInc_Html_Title() As String
            Get
                Return ResourceManager.GetString("AlignStaInc_Html_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Form_SelectPoint() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Form_SelectPoint", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Form_SelectReject() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Form_SelectReject", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_AngleType_DeflectMinus() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_AngleType_DeflectMinus", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_AngleType_DeflectPlus() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_AngleType_DeflectPlus", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_AngleType_Direction() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_AngleType_Direction", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_AngleType_TurnedMinus() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_AngleType_TurnedMinus", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_AngleType_TurnedPlus() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_AngleType_TurnedPlus", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_BacksightPt() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_BacksightPt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_OccupiedPt() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_OccupiedPt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_Offset() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_Offset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_StakeoutAngleType() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_StakeoutAngleType", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_TblTitle_CoordinateE() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_TblTitle_CoordinateE", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_TblTitle_CoordinateN() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_TblTitle_CoordinateN", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_TblTitle_DeflL() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_TblTitle_DeflL", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_TblTitle_DeflR() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_TblTitle_DeflR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_TblTitle_Direction() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_TblTitle_Direction", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_TblTitle_Distance() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_TblTitle_Distance", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_TblTitle_Station() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_TblTitle_Station", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_TblTitle_TurnedL() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_TblTitle_TurnedL", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_TblTitle_TurnedR() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_TblTitle_TurnedR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Html_Title() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Html_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Msg_2Points() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Msg_2Points", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Msg_InputPoint() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Msg_InputPoint", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Msg_SamePoint() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Msg_SamePoint", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Msg_SelectBacksightPoint() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Msg_SelectBacksightPoint", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property AlignStakeout_Msg_SelectOccupiedPoint() As String
            Get
                Return ResourceManager.GetString("AlignStakeout_Msg_SelectOccupiedPoint", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Common_Html_Date() As String
            Get
                Return ResourceManager.GetString("Common_Html_Date", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Common_Html_Description_One_Param() As String
            Get
                Return ResourceManager.GetString("Common_Html_Description_One_Param", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Form_ColumnTitle_Check() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Form_ColumnTitle_Check", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Form_ColumnTitle_Codes() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Form_ColumnTitle_Codes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Form_ColumnTitle_LinkCodes() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Form_ColumnTitle_LinkCodes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Form_ColumnTitle_PointCodes() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Form_ColumnTitle_PointCodes", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Form_ColumnTitle_Surfaces() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Form_ColumnTitle_Surfaces", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Form_List_FeatLns() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Form_List_FeatLns", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Form_List_Links() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Form_List_Links", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Form_List_Surfaces() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Form_List_Surfaces", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Html_Alignment() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Html_Alignment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Html_Alignment_StaEnd() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Html_Alignment_StaEnd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Html_Alignment_StaRange() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Html_Alignment_StaRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Html_Alignment_StaStart() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Html_Alignment_StaStart", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Html_AlignmentDescription() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Html_AlignmentDescription", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Html_AlignmentNameLabel() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Html_AlignmentNameLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Html_Chainage() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Html_Chainage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Html_ChainageInterval() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Html_ChainageInterval", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Html_CorridorName() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Html_CorridorName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Html_TblTitle_Crown() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Html_TblTitle_Crown", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Html_TblTitle_Left() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Html_TblTitle_Left", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Html_TblTitle_Right() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Html_TblTitle_Right", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Html_TblTitleEasting() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Html_TblTitleEasting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Html_TblTitleLevel() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Html_TblTitleLevel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Html_TblTitleNorthing() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Html_TblTitleNorthing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Html_Title() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Html_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Html_To() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Html_To", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Msg_CorridorRebuild() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Msg_CorridorRebuild", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Msg_NoAlignment() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Msg_NoAlignment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Msg_NoCorridors() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Msg_NoCorridors", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Msg_NoCorridorsOrSurfaces() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Msg_NoCorridorsOrSurfaces", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Msg_NoFeatureLine() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Msg_NoFeatureLine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Msg_NoFeatureLinesSelected() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Msg_NoFeatureLinesSelected", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorCrossSection_Msg_NoSLG() As String
            Get
                Return ResourceManager.GetString("CorridorCrossSection_Msg_NoSLG", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorGrinding_Area() As String
            Get
                Return ResourceManager.GetString("CorridorGrinding_Area", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorGrinding_Html_Title() As String
            Get
                Return ResourceManager.GetString("CorridorGrinding_Html_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorGrinding_OffsetAtBegin() As String
            Get
                Return ResourceManager.GetString("CorridorGrinding_OffsetAtBegin", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorGrinding_OffsetAtEnd() As String
            Get
                Return ResourceManager.GetString("CorridorGrinding_OffsetAtEnd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorGrinding_OffsetFrom() As String
            Get
                Return ResourceManager.GetString("CorridorGrinding_OffsetFrom", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorGrinding_OffsetTo() As String
            Get
                Return ResourceManager.GetString("CorridorGrinding_OffsetTo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorGrinding_Station() As String
            Get
                Return ResourceManager.GetString("CorridorGrinding_Station", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorGrinding_StationBegin() As String
            Get
                Return ResourceManager.GetString("CorridorGrinding_StationBegin", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorGrinding_StationEnd() As String
            Get
                Return ResourceManager.GetString("CorridorGrinding_StationEnd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_At() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_At", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_BaseAlign() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_BaseAlign", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_C() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_C", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_Code() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_Code", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_CorridorName() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_CorridorName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_CorridorName_Emia() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_CorridorName_Emia", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_Description() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_Description", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_Easting() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_Easting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_F() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_F", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_Level() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_Level", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_LineGrp() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_LineGrp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_Link() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_Link", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_Northing() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_Northing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_Offset() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_Offset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_One() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_One", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_Range() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_Range", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_SampleLineGroupName() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_SampleLineGroupName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_Slope() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_Slope", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_Station() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_Station", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_Station_Emia() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_Station_Emia", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_Surface() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_Surface", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Html_Title() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Html_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Msg_Added() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Msg_Added", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Msg_NoAlignment() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Msg_NoAlignment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Msg_NoComponent() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Msg_NoComponent", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Msg_NoLine() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Msg_NoLine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Msg_NoLineGrp() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Msg_NoLineGrp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Msg_NoSampleLine() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Msg_NoSampleLine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Msg_SelectCorridor() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Msg_SelectCorridor", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CorridorSlopeStake_Msg_SelectReject() As String
            Get
                Return ResourceManager.GetString("CorridorSlopeStake_Msg_SelectReject", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_Alignment_EndRange() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_Alignment_EndRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_Alignment_StaEnd() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_Alignment_StaEnd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_Alignment_StaRange() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_Alignment_StaRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_Alignment_StaStart() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_Alignment_StaStart", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_AlignmentDescription() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_AlignmentDescription", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_AlignmentNameLabel() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_AlignmentNameLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_CorridorName() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_CorridorName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_Header() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_SampleLineGroupName() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_SampleLineGroupName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_TblTitle_DevD() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_TblTitle_DevD", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_TblTitle_DevG() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_TblTitle_DevG", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_TblTitle_Num() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_TblTitle_Num", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_TblTitle_PK() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_TblTitle_PK", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_TblTitle_X() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_TblTitle_X", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_TblTitle_Y() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_TblTitle_Y", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_TblTitle_Z_Proj() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_TblTitle_Z_Proj", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_TblTitle_Z_Proj_LN1() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_TblTitle_Z_Proj_LN1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_TblTitle_Z_Proj_LN2() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_TblTitle_Z_Proj_LN2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_TblTitle_Z_TN() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_TblTitle_Z_TN", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_TblTitle_Z_TN_LN1() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_TblTitle_Z_TN_LN1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_TblTitle_Z_TN_LN2() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_TblTitle_Z_TN_LN2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Html_Title() As String
            Get
                Return ResourceManager.GetString("CrossSection_Html_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_ListView_ColumnTitle_Alignment() As String
            Get
                Return ResourceManager.GetString("CrossSection_ListView_ColumnTitle_Alignment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_ListView_ColumnTitle_Corridor() As String
            Get
                Return ResourceManager.GetString("CrossSection_ListView_ColumnTitle_Corridor", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_ListView_ColumnTitle_Description() As String
            Get
                Return ResourceManager.GetString("CrossSection_ListView_ColumnTitle_Description", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_ListView_ColumnTitle_Include() As String
            Get
                Return ResourceManager.GetString("CrossSection_ListView_ColumnTitle_Include", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_ListView_ColumnTitle_Name() As String
            Get
                Return ResourceManager.GetString("CrossSection_ListView_ColumnTitle_Name", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_ListView_ColumnTitle_Profile() As String
            Get
                Return ResourceManager.GetString("CrossSection_ListView_ColumnTitle_Profile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_ListView_ColumnTitle_StationEnd() As String
            Get
                Return ResourceManager.GetString("CrossSection_ListView_ColumnTitle_StationEnd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_ListView_ColumnTitle_StationStart() As String
            Get
                Return ResourceManager.GetString("CrossSection_ListView_ColumnTitle_StationStart", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_ListView_NoCorridorInDrawing() As String
            Get
                Return ResourceManager.GetString("CrossSection_ListView_NoCorridorInDrawing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_ListView_NoProfileInDrawing() As String
            Get
                Return ResourceManager.GetString("CrossSection_ListView_NoProfileInDrawing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_ListView_NoSampleLineGroupsInDrawing() As String
            Get
                Return ResourceManager.GetString("CrossSection_ListView_NoSampleLineGroupsInDrawing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSection_Msg_SelectOneFirst() As String
            Get
                Return ResourceManager.GetString("CrossSection_Msg_SelectOneFirst", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property CrossSectionListView_NoSurfaceProfile() As String
            Get
                Return ResourceManager.GetString("CrossSectionListView_NoSurfaceProfile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_Alignment_StaEnd() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_Alignment_StaEnd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_Alignment_StaRange() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_Alignment_StaRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_Alignment_StaStart() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_Alignment_StaStart", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_AlignmentDescription() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_AlignmentDescription", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_AlignmentNameLabel() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_AlignmentNameLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_CorridorName() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_CorridorName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_Header() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_SampleLineGroupName() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_SampleLineGroupName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_TblTitle_EMPD_LN1() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_TblTitle_EMPD_LN1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_TblTitle_EMPD_LN2() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_TblTitle_EMPD_LN2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_TblTitle_EMPG_LN1() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_TblTitle_EMPG_LN1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_TblTitle_EMPG_LN2() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_TblTitle_EMPG_LN2", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_TblTitle_Num() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_TblTitle_Num", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_TblTitle_PK() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_TblTitle_PK", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_TblTitle_XD() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_TblTitle_XD", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_TblTitle_XG() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_TblTitle_XG", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_TblTitle_YD() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_TblTitle_YD", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_TblTitle_YG() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_TblTitle_YG", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_TblTitle_ZD() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_TblTitle_ZD", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_TblTitle_ZG() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_TblTitle_ZG", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Html_Title() As String
            Get
                Return ResourceManager.GetString("Daylight_Html_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Daylight_Msg_SelectOneFirst() As String
            Get
                Return ResourceManager.GetString("Daylight_Msg_SelectOneFirst", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_Crest() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_Crest", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_Profile_Name() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_Profile_Name", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_PVC() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_PVC", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_PVI() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_PVI", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_PVT() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_PVT", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_Sag() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_Sag", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_StationInc() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_StationInc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_TblTitle_Bearing() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_TblTitle_Bearing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_TblTitle_Chainage() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_TblTitle_Chainage", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_TblTitle_CumulativeDistance() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_TblTitle_CumulativeDistance", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_TblTitle_Easting() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_TblTitle_Easting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_TblTitle_Elevation() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_TblTitle_Elevation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_TblTitle_GradePercent() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_TblTitle_GradePercent", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_TblTitle_Level() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_TblTitle_Level", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_TblTitle_Location() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_TblTitle_Location", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_TblTitle_Northing() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_TblTitle_Northing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_TblTitle_Point() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_TblTitle_Point", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_TblTitle_Radius() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_TblTitle_Radius", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_TblTitle_Reference() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_TblTitle_Reference", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_TblTitle_Station() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_TblTitle_Station", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property DetailedGeometry_Html_Title() As String
            Get
                Return ResourceManager.GetString("DetailedGeometry_Html_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_AnnotationEnd() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_AnnotationEnd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_AnnotationStart() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_AnnotationStart", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_BeginOfAlignment() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_BeginOfAlignment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_CompCurveCurve() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_CompCurveCurve", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_CompTransitionTransition() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_CompTransitionTransition", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_CPI() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_CPI", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_CreatedFromSameAlignment() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_CreatedFromSameAlignment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_CurveLine() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_CurveLine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_CurveTransition() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_CurveTransition", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_EndOfAlignment() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_EndOfAlignment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_EndStartVerticalTP() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_EndStartVerticalTP", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Existing() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Existing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_HighPoint() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_HighPoint", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Html_Alignment_End() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Html_Alignment_End", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Html_Alignment_Start() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Html_Alignment_Start", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Html_Alignment_StationRange() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Html_Alignment_StationRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Html_Description() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Html_Description", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Html_ExistingProfileName() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Html_ExistingProfileName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Html_Header() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Html_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Html_TblTitle_Easting() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Html_TblTitle_Easting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Html_TblTitle_ElevationDesign() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Html_TblTitle_ElevationDesign", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Html_TblTitle_ElevationDifference() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Html_TblTitle_ElevationDifference", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Html_TblTitle_ElevationExisting() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Html_TblTitle_ElevationExisting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Html_TblTitle_Northing() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Html_TblTitle_Northing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Html_TblTitle_PointType() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Html_TblTitle_PointType", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Html_TblTitle_PVI() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Html_TblTitle_PVI", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Html_TblTitle_Station() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Html_TblTitle_Station", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Html_Title() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Html_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Html_VertAlignName() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Html_VertAlignName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_LineCurve() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_LineCurve", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_LineLine() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_LineLine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_LineTransition() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_LineTransition", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_LowPoint() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_LowPoint", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Msg_NoProfiles() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Msg_NoProfiles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_PI() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_PI", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_Regular() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_Regular", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_RevCurveCurve() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_RevCurveCurve", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_RevTransitionTransition() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_RevTransitionTransition", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_SPI() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_SPI", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_StartVerticalTP() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_StartVerticalTP", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_TransitionCurve() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_TransitionCurve", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_TransitionLine() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_TransitionLine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ExistingProfilePoints_VPI() As String
            Get
                Return ResourceManager.GetString("ExistingProfilePoints_VPI", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileDialog_Error_Ext() As String
            Get
                Return ResourceManager.GetString("FileDialog_Error_Ext", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileDialog_Filter_All() As String
            Get
                Return ResourceManager.GetString("FileDialog_Filter_All", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileDialog_Filter_Doc() As String
            Get
                Return ResourceManager.GetString("FileDialog_Filter_Doc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileDialog_Filter_Geo() As String
            Get
                Return ResourceManager.GetString("FileDialog_Filter_Geo", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileDialog_Filter_Html() As String
            Get
                Return ResourceManager.GetString("FileDialog_Filter_Html", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileDialog_Filter_Pdf() As String
            Get
                Return ResourceManager.GetString("FileDialog_Filter_Pdf", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileDialog_Filter_Txt() As String
            Get
                Return ResourceManager.GetString("FileDialog_Filter_Txt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileDialog_Filter_Xls() As String
            Get
                Return ResourceManager.GetString("FileDialog_Filter_Xls", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property FileDialog_Title_ReportFile() As String
            Get
                Return ResourceManager.GetString("FileDialog_Title_ReportFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Form_ColumnTitle_BeginPt() As String
            Get
                Return ResourceManager.GetString("HECRAS_Form_ColumnTitle_BeginPt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Form_ColumnTitle_EndPt() As String
            Get
                Return ResourceManager.GetString("HECRAS_Form_ColumnTitle_EndPt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Form_ColumnTitle_Name() As String
            Get
                Return ResourceManager.GetString("HECRAS_Form_ColumnTitle_Name", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Form_SelectFile() As String
            Get
                Return ResourceManager.GetString("HECRAS_Form_SelectFile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Msg_AddErr() As String
            Get
                Return ResourceManager.GetString("HECRAS_Msg_AddErr", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Msg_NoAlignment() As String
            Get
                Return ResourceManager.GetString("HECRAS_Msg_NoAlignment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Msg_NoReach() As String
            Get
                Return ResourceManager.GetString("HECRAS_Msg_NoReach", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_BeginCross() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_BeginCross", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_BeginHeader() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_BeginHeader", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_BeginStream() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_BeginStream", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_CenterLine() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_CenterLine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_CenterLine_Value() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_CenterLine_Value", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_Complete() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_Complete", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_CrossSection() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_CrossSection", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_CutLine() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_CutLine", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_CutLine_Value() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_CutLine_Value", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_Data() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_Data", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_Datum() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_Datum", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_Dtm() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_Dtm", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_DtmType() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_DtmType", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_End() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_End", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_EndCross() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_EndCross", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_EndHeader() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_EndHeader", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_EndPoint() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_EndPoint", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_EndStream() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_EndStream", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_English() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_English", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_FromPt() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_FromPt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_Grid() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_Grid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_GridVolume() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_GridVolume", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_MapProj() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_MapProj", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_Metric() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_Metric", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_Reach() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_Reach", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_ReachID() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_ReachID", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_ReachNum() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_ReachNum", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_Report() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_Report", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_SectionNum() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_SectionNum", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_Station() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_Station", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_StreamID() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_StreamID", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_Tin() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_Tin", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_TinVolume() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_TinVolume", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_ToPt() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_ToPt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property HECRAS_Txt_Units() As String
            Get
                Return ResourceManager.GetString("HECRAS_Txt_Units", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ListView_Column_Alignment() As String
            Get
                Return ResourceManager.GetString("ListView_Column_Alignment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ListView_Column_Corridor_LinkCode() As String
            Get
                Return ResourceManager.GetString("ListView_Column_Corridor_LinkCode", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ListView_Column_Corridor_SampleLineGroup() As String
            Get
                Return ResourceManager.GetString("ListView_Column_Corridor_SampleLineGroup", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ListView_Column_Description() As String
            Get
                Return ResourceManager.GetString("ListView_Column_Description", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ListView_Column_Include() As String
            Get
                Return ResourceManager.GetString("ListView_Column_Include", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ListView_Column_Name() As String
            Get
                Return ResourceManager.GetString("ListView_Column_Name", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ListView_Column_StationEnd() As String
            Get
                Return ResourceManager.GetString("ListView_Column_StationEnd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ListView_Column_StationStart() As String
            Get
                Return ResourceManager.GetString("ListView_Column_StationStart", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MS_Excel_range_ERR() As String
            Get
                Return ResourceManager.GetString("MS_Excel_range_ERR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MS_Excel_save_ERR() As String
            Get
                Return ResourceManager.GetString("MS_Excel_save_ERR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MS_Excel_worksheet_ERR() As String
            Get
                Return ResourceManager.GetString("MS_Excel_worksheet_ERR", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property MS_ExcelNotFound() As String
            Get
                Return ResourceManager.GetString("MS_ExcelNotFound", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Msg_EndStation_Greater_StartStation() As String
            Get
                Return ResourceManager.GetString("Msg_EndStation_Greater_StartStation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Msg_Input_Right_Format_Station() As String
            Get
                Return ResourceManager.GetString("Msg_Input_Right_Format_Station", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Msg_No_Alignments_In_Drawing() As String
            Get
                Return ResourceManager.GetString("Msg_No_Alignments_In_Drawing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Msg_No_Corridors_In_Drawing() As String
            Get
                Return ResourceManager.GetString("Msg_No_Corridors_In_Drawing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Msg_No_FG_Profile_In_Drawing() As String
            Get
                Return ResourceManager.GetString("Msg_No_FG_Profile_In_Drawing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Msg_No_Parcels_In_Drawing() As String
            Get
                Return ResourceManager.GetString("Msg_No_Parcels_In_Drawing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Msg_No_Points_In_Drawing() As String
            Get
                Return ResourceManager.GetString("Msg_No_Points_In_Drawing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Msg_No_Profile_In_Drawing() As String
            Get
                Return ResourceManager.GetString("Msg_No_Profile_In_Drawing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Msg_No_VolSurface_Parcel_In_Drawing() As String
            Get
                Return ResourceManager.GetString("Msg_No_VolSurface_Parcel_In_Drawing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Msg_StartStation_Less_EndStation() As String
            Get
                Return ResourceManager.GetString("Msg_StartStation_Less_EndStation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Msg_Station_Out_Range() As String
            Get
                Return ResourceManager.GetString("Msg_Station_Out_Range", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_Area() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_Area", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_Chord() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_Chord", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_CounterClockwise_False() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_CounterClockwise_False", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_CounterClockwise_True() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_CounterClockwise_True", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_Course() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_Course", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_CourseIn() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_CourseIn", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_CourseOut() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_CourseOut", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_Curve() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_Curve", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_Delta() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_Delta", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_East() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_East", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_EndNorth() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_EndNorth", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_ErrClosure() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_ErrClosure", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_ErrNorth() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_ErrNorth", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_Length() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_Length", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_Line() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_Line", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_MapCheck_False() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_MapCheck_False", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_MapCheck_True() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_MapCheck_True", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_North() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_North", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_ParcelName() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_ParcelName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_Perimeter() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_Perimeter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_Precision1() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_Precision1", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_Radius() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_Radius", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_RPNorth() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_RPNorth", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_Tangent() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_Tangent", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Html_Title() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Html_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelMapCheck_Msg_SelectParcel() As String
            Get
                Return ResourceManager.GetString("ParcelMapCheck_Msg_SelectParcel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelVol_Form_Grid() As String
            Get
                Return ResourceManager.GetString("ParcelVol_Form_Grid", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelVol_Form_SelectParcel() As String
            Get
                Return ResourceManager.GetString("ParcelVol_Form_SelectParcel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelVol_Form_SelectReject() As String
            Get
                Return ResourceManager.GetString("ParcelVol_Form_SelectReject", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelVol_Form_Tin() As String
            Get
                Return ResourceManager.GetString("ParcelVol_Form_Tin", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelVol_Html_Cut() As String
            Get
                Return ResourceManager.GetString("ParcelVol_Html_Cut", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelVol_Html_Ele() As String
            Get
                Return ResourceManager.GetString("ParcelVol_Html_Ele", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelVol_Html_Fill() As String
            Get
                Return ResourceManager.GetString("ParcelVol_Html_Fill", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelVol_Html_TblTitle_Cut() As String
            Get
                Return ResourceManager.GetString("ParcelVol_Html_TblTitle_Cut", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelVol_Html_TblTitle_Fill() As String
            Get
                Return ResourceManager.GetString("ParcelVol_Html_TblTitle_Fill", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelVol_Html_TblTitle_Net() As String
            Get
                Return ResourceManager.GetString("ParcelVol_Html_TblTitle_Net", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelVol_Html_Title() As String
            Get
                Return ResourceManager.GetString("ParcelVol_Html_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelVol_Html_VolSurface() As String
            Get
                Return ResourceManager.GetString("ParcelVol_Html_VolSurface", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelVol_Msg_EleInput() As String
            Get
                Return ResourceManager.GetString("ParcelVol_Msg_EleInput", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelVol_Msg_FillCutInput() As String
            Get
                Return ResourceManager.GetString("ParcelVol_Msg_FillCutInput", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParcelVol_Msg_SelectParcelSurface() As String
            Get
                Return ResourceManager.GetString("ParcelVol_Msg_SelectParcelSurface", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParceMapCheck_Form_ColumnTitle_Area() As String
            Get
                Return ResourceManager.GetString("ParceMapCheck_Form_ColumnTitle_Area", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParceMapCheck_Form_ColumnTitle_Description() As String
            Get
                Return ResourceManager.GetString("ParceMapCheck_Form_ColumnTitle_Description", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParceMapCheck_Form_ColumnTitle_Include() As String
            Get
                Return ResourceManager.GetString("ParceMapCheck_Form_ColumnTitle_Include", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParceMapCheck_Form_ColumnTitle_Name() As String
            Get
                Return ResourceManager.GetString("ParceMapCheck_Form_ColumnTitle_Name", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParceMapCheck_Form_ColumnTitle_Number() As String
            Get
                Return ResourceManager.GetString("ParceMapCheck_Form_ColumnTitle_Number", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParceMapCheck_Form_ColumnTitle_Perimeter() As String
            Get
                Return ResourceManager.GetString("ParceMapCheck_Form_ColumnTitle_Perimeter", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParceMapCheck_Form_Settings_Format_D() As String
            Get
                Return ResourceManager.GetString("ParceMapCheck_Form_Settings_Format_D", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParceMapCheck_Form_Settings_Format_DDMS() As String
            Get
                Return ResourceManager.GetString("ParceMapCheck_Form_Settings_Format_DDMS", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParceMapCheck_Form_Settings_Format_DMS() As String
            Get
                Return ResourceManager.GetString("ParceMapCheck_Form_Settings_Format_DMS", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ParceMapCheck_Form_Settings_Format_DMSS() As String
            Get
                Return ResourceManager.GetString("ParceMapCheck_Form_Settings_Format_DMSS", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Form_ColumnTitle_Easting() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Form_ColumnTitle_Easting", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Form_ColumnTitle_Elevation() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Form_ColumnTitle_Elevation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Form_ColumnTitle_FullDesc() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Form_ColumnTitle_FullDesc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Form_ColumnTitle_Include() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Form_ColumnTitle_Include", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Form_ColumnTitle_Name() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Form_ColumnTitle_Name", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Form_ColumnTitle_Northing() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Form_ColumnTitle_Northing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Form_ColumnTitle_PointNum() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Form_ColumnTitle_PointNum", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Form_ColumnTitle_RawDesc() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Form_ColumnTitle_RawDesc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Form_EquationApp() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Form_EquationApp", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Form_EquationNone() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Form_EquationNone", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Form_OutRange() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Form_OutRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Form_Reject() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Form_Reject", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Form_SelectAlign() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Form_SelectAlign", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Form_StaRange() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Form_StaRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Html_AlignName() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Html_AlignName", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Html_TblTitle_Desc() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Html_TblTitle_Desc", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Html_TblTitle_Ele() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Html_TblTitle_Ele", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Html_TblTitle_Offset() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Html_TblTitle_Offset", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Html_TblTitle_OutRange() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Html_TblTitle_OutRange", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Html_TblTitle_Point() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Html_TblTitle_Point", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Html_TblTitle_Station() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Html_TblTitle_Station", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Html_Title() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Html_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property PointsStaOffset_Msg_SelectPoint() As String
            Get
                Return ResourceManager.GetString("PointsStaOffset_Msg_SelectPoint", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Profile_Msg_SelectOneFirst() As String
            Get
                Return ResourceManager.GetString("Profile_Msg_SelectOneFirst", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_Cleared() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_Cleared", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_CrestCurve() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_CrestCurve", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_CurveLength() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_CurveLength", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_DesignChecks() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_DesignChecks", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_DesignCriteria() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_DesignCriteria", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_DesignSpeed() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_DesignSpeed", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_GradeIn() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_GradeIn", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_GradeOut() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_GradeOut", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_Header() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_K() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_K", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_MinKForHeadlightSightDis() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_MinKForHeadlightSightDis", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_MinKForPassingSightDis() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_MinKForPassingSightDis", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_MinKForStoppingSightDis() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_MinKForStoppingSightDis", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_ProfileNameLabel() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_ProfileNameLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_PVCStation() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_PVCStation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_PVIStation() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_PVIStation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_PVTStation() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_PVTStation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_SagCurve() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_SagCurve", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_Title() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileCriVer_Html_Violated() As String
            Get
                Return ResourceManager.GetString("ProfileCriVer_Html_Violated", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileListView_ColumnTitle_Alignment() As String
            Get
                Return ResourceManager.GetString("ProfileListView_ColumnTitle_Alignment", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileListView_ColumnTitle_Description() As String
            Get
                Return ResourceManager.GetString("ProfileListView_ColumnTitle_Description", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileListView_ColumnTitle_Include() As String
            Get
                Return ResourceManager.GetString("ProfileListView_ColumnTitle_Include", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileListView_ColumnTitle_Name() As String
            Get
                Return ResourceManager.GetString("ProfileListView_ColumnTitle_Name", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileListView_ColumnTitle_StationEnd() As String
            Get
                Return ResourceManager.GetString("ProfileListView_ColumnTitle_StationEnd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileListView_ColumnTitle_StationStart() As String
            Get
                Return ResourceManager.GetString("ProfileListView_ColumnTitle_StationStart", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileListView_NoProfile() As String
            Get
                Return ResourceManager.GetString("ProfileListView_NoProfile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfileListView_NoProfileInDrawing() As String
            Get
                Return ResourceManager.GetString("ProfileListView_NoProfileInDrawing", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVCurve_Html_CurveRadius() As String
            Get
                Return ResourceManager.GetString("ProfPVCurve_Html_CurveRadius", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVCurve_Html_Header() As String
            Get
                Return ResourceManager.GetString("ProfPVCurve_Html_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVCurve_Html_Title() As String
            Get
                Return ResourceManager.GetString("ProfPVCurve_Html_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_Change() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_Change", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_CrestCurve() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_CrestCurve", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_CurveLength() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_CurveLength", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_Elevation() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_Elevation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_GradeIn() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_GradeIn", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_GradeOut() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_GradeOut", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_Header() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_Header", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_HeadlightDistance() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_HeadlightDistance", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_HighPoint() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_HighPoint", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_K() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_K", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_LowPoint() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_LowPoint", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_PassingDistance() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_PassingDistance", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_ProfileNameLabel() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_ProfileNameLabel", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_PVCStation() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_PVCStation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_PVIStation() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_PVIStation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_PVTStation() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_PVTStation", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_SagCurve() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_SagCurve", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_StoppingDistance() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_StoppingDistance", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_TblTitle_CurveLength() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_TblTitle_CurveLength", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_TblTitle_GradeOut() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_TblTitle_GradeOut", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_TblTitle_PVI() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_TblTitle_PVI", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_TblTitle_Station() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_TblTitle_Station", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ProfPVICurve_Html_Title() As String
            Get
                Return ResourceManager.GetString("ProfPVICurve_Html_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property Report_InitError() As String
            Get
                Return ResourceManager.GetString("Report_InitError", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportForm_CrossSection_NoSurfaceProfile() As String
            Get
                Return ResourceManager.GetString("ReportForm_CrossSection_NoSurfaceProfile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_Acre() As String
            Get
                Return ResourceManager.GetString("ReportFormat_Acre", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_CuFt() As String
            Get
                Return ResourceManager.GetString("ReportFormat_CuFt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_CuM() As String
            Get
                Return ResourceManager.GetString("ReportFormat_CuM", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_CuYd() As String
            Get
                Return ResourceManager.GetString("ReportFormat_CuYd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_Decimal() As String
            Get
                Return ResourceManager.GetString("ReportFormat_Decimal", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_Dms() As String
            Get
                Return ResourceManager.GetString("ReportFormat_Dms", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_EastLowercase() As String
            Get
                Return ResourceManager.GetString("ReportFormat_EastLowercase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_EastTitleCaps() As String
            Get
                Return ResourceManager.GetString("ReportFormat_EastTitleCaps", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_EastUppercase() As String
            Get
                Return ResourceManager.GetString("ReportFormat_EastUppercase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_ELowercase() As String
            Get
                Return ResourceManager.GetString("ReportFormat_ELowercase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_EUppercase() As String
            Get
                Return ResourceManager.GetString("ReportFormat_EUppercase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_Foot() As String
            Get
                Return ResourceManager.GetString("ReportFormat_Foot", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_G() As String
            Get
                Return ResourceManager.GetString("ReportFormat_G", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_Hectare() As String
            Get
                Return ResourceManager.GetString("ReportFormat_Hectare", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_Inch() As String
            Get
                Return ResourceManager.GetString("ReportFormat_Inch", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_Km() As String
            Get
                Return ResourceManager.GetString("ReportFormat_Km", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_M() As String
            Get
                Return ResourceManager.GetString("ReportFormat_M", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_Miles() As String
            Get
                Return ResourceManager.GetString("ReportFormat_Miles", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_NLowercase() As String
            Get
                Return ResourceManager.GetString("ReportFormat_NLowercase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_NorthLowercase() As String
            Get
                Return ResourceManager.GetString("ReportFormat_NorthLowercase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_NorthTitleCaps() As String
            Get
                Return ResourceManager.GetString("ReportFormat_NorthTitleCaps", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_NorthUppercase() As String
            Get
                Return ResourceManager.GetString("ReportFormat_NorthUppercase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_NUppercase() As String
            Get
                Return ResourceManager.GetString("ReportFormat_NUppercase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_R() As String
            Get
                Return ResourceManager.GetString("ReportFormat_R", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_SLowercase() As String
            Get
                Return ResourceManager.GetString("ReportFormat_SLowercase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_SouthLowercase() As String
            Get
                Return ResourceManager.GetString("ReportFormat_SouthLowercase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_SouthTitleCaps() As String
            Get
                Return ResourceManager.GetString("ReportFormat_SouthTitleCaps", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_SouthUppercase() As String
            Get
                Return ResourceManager.GetString("ReportFormat_SouthUppercase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_SqFt() As String
            Get
                Return ResourceManager.GetString("ReportFormat_SqFt", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_SqKm() As String
            Get
                Return ResourceManager.GetString("ReportFormat_SqKm", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_SqM() As String
            Get
                Return ResourceManager.GetString("ReportFormat_SqM", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_SqMile() As String
            Get
                Return ResourceManager.GetString("ReportFormat_SqMile", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_SqYd() As String
            Get
                Return ResourceManager.GetString("ReportFormat_SqYd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_SUppercase() As String
            Get
                Return ResourceManager.GetString("ReportFormat_SUppercase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_WestLowercase() As String
            Get
                Return ResourceManager.GetString("ReportFormat_WestLowercase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_WestTitleCaps() As String
            Get
                Return ResourceManager.GetString("ReportFormat_WestTitleCaps", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_WestUppercase() As String
            Get
                Return ResourceManager.GetString("ReportFormat_WestUppercase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_WLowercase() As String
            Get
                Return ResourceManager.GetString("ReportFormat_WLowercase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_WUppercase() As String
            Get
                Return ResourceManager.GetString("ReportFormat_WUppercase", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportFormat_yd() As String
            Get
                Return ResourceManager.GetString("ReportFormat_yd", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportUtilitie_Msg_Title() As String
            Get
                Return ResourceManager.GetString("ReportUtilitie_Msg_Title", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportWriter_Client() As String
            Get
                Return ResourceManager.GetString("ReportWriter_Client", resourceCulture)
            End Get
        End Property

        Public Shared ReadOnly Property ReportWriter_PreparedBy() As String
            Get
                Return ResourceManager.GetString("ReportWriter_PreparedBy", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
