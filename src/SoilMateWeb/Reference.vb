' Holds plain integer enums with explicit values. EnterpriseIDs skips 8 and 15, so casting those
' integers yields values with no named member, and StandardReadOnlyProducts has the single member
' 57.
Namespace SoilMateWeb

    Public Enum EnterpriseIDs

        RALTEVIA = 1

        NutrientMS = 2

        Testing = 3

        ELF = 4

        Elders = 5

        Landmark = 6

        Impact = 7

        ICMS = 9

        Privevel = 10

        LocalEnterprise = 11

        Sectional = 12

        LabMate = 13

        LabMatePlus = 14

        MISARA = 16
    End Enum

    Public Enum StandardReadOnlyProducts

        SoilMateStandard = 57
    End Enum

End Namespace
