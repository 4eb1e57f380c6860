Namespace com.rallaBex.Utility

    ''' <summary>
    ''' Database key values read by the evaluation models. Analyte holds Ref_Analyte.AnalyteID
    ''' values, so changing a number changes which result is read.
    ''' </summary>
    Public Class DBEnums

        Public Enum Analyte
            pH_CaCL2 = 4
            SULPHUR_S = 9
            Phosphorus_Olsen_P = 14
            CHLORIDES = 35
            SALINITY = 36
            BORON_B = 46
            CA_6070 = 390
            MG_1020 = 391
            K_25 = 392
            NA_0530 = 393
            COBALT = 398
            MOLYBDENUM = 399
            COLLOIDAL_ORGANIC_MATTER = 400
            P_BRAY2 = 406
            IRON = 410
            MANGANESE = 411
            COPPER = 412
            ZINC = 413
            ALUMINIUM = 414
        End Enum

    End Class

End Namespace
