Imports C1.Win.C1FlexGrid
Partial Public Class ucWSODataSets
    Inherits System.Windows.Forms.UserControl

#Region "Field Constants"

    ''' <summary>
    ''' Equals the id passed for the Cost Centre column in LoadCostCentreMasterData, so changing
    ''' this value changes that column's id too.
    ''' </summary>
    Public Const ZENVIVIA_1096 As Integer = 1096

#End Region

#Region "File Constants"

#End Region

#Region "Voucher Type Constants"

    ''' <summary>
    ''' Passed as the second argument of every LoadItem call in LoadCostCentreMasterData, so all
    ''' eleven column rows belong to this one voucher type.
    ''' </summary>
    Public Const ZENVIVIA_CCM As String = "WSO_COST_CENTRE_MASTER"
#End Region

#Region "Cost Centre Master"
    ''' <summary>
    ''' Each LoadItem call defines one grid column with an id, caption, data field, data type,
    ''' format, alignment, drop-down type and five trailing flags; the ids used here are all
    ''' distinct.
    ''' </summary>
    Private Sub LoadCostCentreMasterData()
        LoadItem(ZENVIVIA_1001, ZENVIVIA_CCM, "Company Number", "COMPANY_NUMBER", "", DataTypes.flexDTString, "000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtCompany, False, False, False, False, True)
        LoadItem(1002, ZENVIVIA_CCM, "Company Name", "COMPANY_NAME", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(ZENVIVIA_1096, ZENVIVIA_CCM, "Cost Centre", "COST_CENTRE", "", DataTypes.flexDTString, "00000", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        LoadItem(1097, ZENVIVIA_CCM, "Cost Centre Title", "COST_CENTRE_TITLE", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, False, False, True)
        ' This is the only row with the first of the five trailing flags set.
        LoadItem(1098, ZENVIVIA_CCM, "Cost Centre Status", "COST_CENTRE_STATUS", "", DataTypes.flexDTString, "", TextAlignEnum.LeftCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtStatus, True, False, False, False, True)
        ' This row and every row after it set the third trailing flag.
        LoadItem(1277, ZENVIVIA_CCM, "Business Management Unit", "BMU_UNIT", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtBMU, False, False, True, False, True)
        LoadItem(1274, ZENVIVIA_CCM, "Business Coordination Unit", "BCU_UNIT", "", DataTypes.flexDTString, "", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtBCU, False, False, True, False, True)
        ' Captioned "N/A" and the only row whose last flag is False; its list comes from
        ' ddtBCUYear.
        LoadItem(1275, ZENVIVIA_CCM, "N/A", "THIS_YEAR", "", DataTypes.flexDTString, "00", TextAlignEnum.CenterCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtBCUYear, False, False, True, False, False)
        ' With format "0.000" a decimal of 12.5 shows as 12.500, and the two rows after follow the
        ' same rule.
        LoadItem(1497, ZENVIVIA_CCM, "BCU % FY", "BCU_PERCENT_THIS_YEAR", "", DataTypes.flexDTDecimal, "0.000", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, True, False, True)
        LoadItem(1498, ZENVIVIA_CCM, "BCU % FY-1", "BCU_PERCENT_LAST_YEAR", "", DataTypes.flexDTDecimal, "0.000", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, True, False, True)
        LoadItem(1499, ZENVIVIA_CCM, "BCU % FY-2", "BCU_PERCENT_PREV_YEAR", "", DataTypes.flexDTDecimal, "0.000", TextAlignEnum.RightCenter, "", 0, False, clsWSOCombos.DropDownTypes.ddtNone, False, False, True, False, True)
    End Sub
#End Region

End Class
