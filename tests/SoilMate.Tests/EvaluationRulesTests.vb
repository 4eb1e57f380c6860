''' <summary>The RALTEVIA lime model's rules (clsLime, behind EvaluationModelRALTEVIALime) and its canola whole tops scores (clsCanolaWholeTops).</summary>
Public Class EvaluationRulesTests

    Private Shared Function Lime(ByVal phLab As Double, ByVal phDesired As Double, ByVal nv As Double, ByVal gravel As Double) As clsLime
        Dim model As New clsLime
        model.TEX_LAB = 0       ' no texture: the model uses 1.5
        model.PH_LAB = phLab
        model.PH_DES = phDesired
        model.OC = 1
        model.NVofLime = nv
        model.Gravel = gravel
        Return model
    End Function

    ' Rate for a 1-unit rise at pH 4.5, texture 1.5, OC 1 (buffer 1.02), rounded to 100 kg.
    <Fact>
    Public Sub LimeRateFollowsNeutralisingValueAndGravel()
        Assert.Equal(1.5!, Lime(4.5, 5.5, 100, 0).TEX_LAB)
        Assert.Equal(1.02, Lime(4.5, 5.5, 100, 0).BC, 6)
        Assert.Equal(900.0, Lime(4.5, 5.5, 100, 0).LIME())
        Assert.Equal(1300.0, Lime(4.5, 5.5, 50, 0).LIME())
        Assert.Equal(400.0, Lime(4.5, 5.5, 100, 50).LIME())
        Assert.Equal(15.0, Lime(4.5, 5.5, 100, 0).PHSTATUS())
    End Sub

    ' No lime when the soil is already at or above the target; the status then follows pH.
    <Fact>
    Public Sub NoLimeAboveTargetAndStatusByPH()
        Assert.Equal(0.0, Lime(6.0, 5.5, 100, 0).LIME())
        Assert.Equal(25.0, Lime(6.0, 5.5, 100, 0).PHSTATUS())
        Assert.Equal(35.0, Lime(7.5, 5.5, 100, 0).PHSTATUS())
        Assert.Equal(45.0, Lime(8.2, 5.5, 100, 0).PHSTATUS())
    End Sub

    ' At 1 tDM/ha the canola calcium bands are 0.94, 1.88 and 3.28, so Ca 2.5 scores
    ' 30 + (2.5 - 1.8751) / (3.2813 - 1.8751) x 10 = 34.4, rounded to 34.
    <Fact>
    Public Sub CanolaCalciumScoresInsideItsTopBand()
        Dim canola As New clsCanolaWholeTops
        canola.PlantWeight = 1
        canola.Ca_LAB = 2.5
        Assert.Equal(34, canola.Ca_STATUS())
    End Sub

End Class
