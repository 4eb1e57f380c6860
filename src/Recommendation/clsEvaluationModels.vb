Namespace Recommendation

	''' <summary>
	''' Values do not follow declaration order. RALTEVIA_BNSModel_V2 is 16, after the tissue models
	''' numbered 5 to 15, so a new member needs an explicit number that is not yet used.
	''' </summary>
	Public Enum EvalModels
		''' <summary>
		''' 0 is the value of an unset EvalModels variable, so it reads as Invalid rather than as a
		''' real model.
		''' </summary>
		Invalid = 0
		RALTEVIA_BNSModel_V1 = 1
		RALTEVIA_BNSModel_V2 = 16
		RALTEVIA_PFNPTWheatWholeTops = 2
		RALTEVIA_Lime = 3
        RALTEVIA_Gypsum = 4

        RALTEVIA_PTBarleyWholeTops = 5
        RALTEVIA_PTBarleyYEBs = 6
        RALTEVIA_PTCanolaWholeTops = 7
        RALTEVIA_PTLupinsWholeTops = 8
        RALTEVIA_PTMedicLeavesPetioles = 9
        RALTEVIA_PTOatsWholeTops = 10
        RALTEVIA_PTOatsYEBs = 11
        RALTEVIA_PTSubcloverLeavesPetioles = 12
        RALTEVIA_PTWheatGrain = 13
        RALTEVIA_PTWheatWholeTops = 14
        RALTEVIA_PTWheatYEBs = 15

		SoilMate_NPlanNGrain = 17
		SoilMate_NPlanNCotton = 18
		SoilMate_SoilAmendments = 19
		SoilMate_Sugarcane = 20
		SoilMate_SoilGenericLookup = 21
		SoilMate_NPlanNCottonPT = 22
		SoilMate_WABAcreGrain = 23
		SoilMate_WABAcrePasture = 24
	End Enum

    ''' <summary>
    ''' Numbering starts at 1, so an unset variable holds 0, which is not a member.
    ''' </summary>
    Public Enum EvalModelIOModes
        Input = 1
        IO = 2
        Output = 3
    End Enum

	''' <summary>
	''' Values 1 to 58 run without gaps. A new parameter takes 59, and existing numbers must not
	''' move.
	''' </summary>
	Public Enum EvalModelParameters
		'Local Analytes (Lab/Input Analytes)
		NO3_LAB = 1
		NH4_LAB = 2
		P_LAB = 3
		K_LAB = 4
		OC_LAB = 5
		Fe_LAB = 6
		pH_LAB = 7
		EC_LAB = 8
		S_LAB = 9
		ZnDTPA_LAB = 10
		N_LAB = 11
		Ca_LAB = 12
		Mg_LAB = 13
		Na_LAB = 14
		Cl_LAB = 15
		Cu_LAB = 16
		Zn_LAB = 17
		Mn_LAB = 18
		B_LAB = 19

		'Local Analytes (Computed Values/ I/O Analytes)
		N_RESULT = 20
		P_RESULT = 21
		K_RESULT = 22
		ECEC_LAB = 23
		CaMg_LAB = 24
        ESP_LAB = 25
		EMP_LAB = 26
		ExMg_LAB = 27
        ExNa_LAB = 28
		SSClass_RESULT = 29
		Gypsum_RESULT = 30
		Lime_RESULT = 31
		S_RESULT = 32
		ZnDTPA_RESULT = 33

		'Local Analytes (Output Analytes)
		OC_Status = 34
		pH_Status = 35
		EC_Status = 36
		PSORP_Status = 37
		ESP_Status = 38
		EMP_Status = 39

		PRI_LAB = 40
		PBI_LAB = 41
		ExCa_LAB = 42
		ExK_LAB = 43
		ExAl_LAB = 44
		DispIndex_LAB = 45
		pH_LAB_Alt = 46


		NS_Ratio = 47
		GravelContent = 48

		'Local Analytes (RALTEVIA BNS model V2)
		Fertiliser_N = 49
		Fertiliser_P = 50
		Fertiliser_K = 51
		Fertiliser_S = 52
		EC_RESULT = 53
		EC_STATUS_ORP = 54
		PBI_RESULT = 55
		PRI_RESULT = 56
		P_REQ_TOLER = 57
		ZN_STATUS = 58

    End Enum

End Namespace
