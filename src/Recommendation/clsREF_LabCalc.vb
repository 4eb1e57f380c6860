' Lists lab calculation references, each carrying a display label through EnumTextValue, and
' declares clsREF_LabCalc as a DBaccess subclass with no members of its own.
Namespace Recommendation
    <Serializable()>  _
    Public Enum Ref_LabCalcEnum
        <EnumTextValue("Soil: eCEC")>
        Soil_eCEC = 1
        <EnumTextValue("Soil: Exch Ca")>
        Soil_ExchCa = 2
        <EnumTextValue("Soil: Exch Mg")>
        Soil_ExchMg = 3
        <EnumTextValue("Soil: Exch K")>
        Soil_ExchK = 4
        <EnumTextValue("Soil: Exch Na")>
        Soil_ExchNa = 5
        <EnumTextValue("Soil: Exch AL")>
        Soil_ExchAl = 6
        <EnumTextValue("Soil: pH ( CaCl2)")>
        Soil_pH_CaCl2 = 7
        <EnumTextValue("Soil: pH ( H2O)")>
        Soil_pH_H2O = 8
        <EnumTextValue("Soil: ECse")>
        Soil_ECse = 9
        <EnumTextValue("Soil: EC(1:5)")>
        Soil_EC_1_5 = 10
        <EnumTextValue("Soil: ECse(Cladj)")>
        Soil_ECse_Cladj = 11
        <EnumTextValue("Soil: Na % Cations")>
        Soil_Na_Cations = 12
        <EnumTextValue("Soil: Mg % Cations")>
        Soil_Mg_Cations = 13
        <EnumTextValue("Soil: ECSI")>
        Soil_ECSI = 14

        ''' <summary>
        ''' Numbering skips 15, so values run 1 to 14 then 16 to 23, and Soil_Cl_1_5 takes 23 after
        ''' the PTA members; a new member therefore needs an explicit number that is not yet used.
        ''' </summary>
        <EnumTextValue("PTA: N:P Ratio")>
        PTA_NP_Ratio = 16
        <EnumTextValue("PTA: N:K Ratio")>
        PTA_NK_Ratio = 17
        <EnumTextValue("PTA: N:S Ratio")>
        PTA_NS_Ratio = 18
        <EnumTextValue("PTA: N%")>
        PTA_N_Percent = 19
        <EnumTextValue("PTA: P%")>
        PTA_P_Percent = 20
        <EnumTextValue("PTA: K%")>
        PTA_K_Percent = 21
        <EnumTextValue("PTA: S%")>
        PTA_S_Percent = 22
        <EnumTextValue("Soil: Cl(1:5)")>
        Soil_Cl_1_5 = 23
    End Enum
    ''' <summary>
    ''' Adds nothing to DBaccess, so all of its behaviour comes from the base class.
    ''' </summary>
    Public Class clsREF_LabCalc
        Inherits SoilMate.Data.DBaccess
    End Class

End Namespace
