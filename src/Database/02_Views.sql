-- SoilMate database: views read by the explorer lists, detail forms, reports and exports.

CREATE VIEW [dbo].[vw_Adviser_List] AS
SELECT a.[AdviserID], ISNULL(c.[FirstName] + ' ', '') + ISNULL(c.[Surname], '') AS [Name], a.[LoginName], c.[Company],
    a.[ContactID], a.[DateCreated], a.[DateModified], a.[Active]
FROM [Adviser] a
LEFT JOIN [Contact] c ON c.[ContactID] = a.[ContactID]
GO

CREATE VIEW [dbo].[vw_ApplicationComment_List] AS
SELECT [ApplicationCommentID], [ApplicationCommentName], [Abbreviation], [DateCreated], [DateModified], [AdviserID]
FROM [ApplicationComment]
GO

CREATE VIEW [dbo].[vw_AdviserApplicationComment_List] AS
SELECT aac.[AdviserApplicationCommentID], ac.[ApplicationCommentName], ac.[Abbreviation], aac.[DateCreated], aac.[DateModified],
    ac.[AdviserID], aac.[ApplicationCommentID]
FROM [AdviserApplicationComment] aac
INNER JOIN [ApplicationComment] ac ON ac.[ApplicationCommentID] = aac.[ApplicationCommentID]
GO

CREATE VIEW [dbo].[vw_TimingComment_List] AS
SELECT [TimingCommentID], [TimingCommentName], [Abbreviation], [ReportSequence], [DateCreated], [DateModified], [AdviserID]
FROM [TimingComment]
GO

CREATE VIEW [dbo].[vw_AdviserTimingComment_List] AS
SELECT atc.[AdviserTimingCommentID], tc.[TimingCommentName], tc.[Abbreviation], tc.[ReportSequence], atc.[DateCreated], atc.[DateModified],
    tc.[AdviserID], atc.[TimingCommentID]
FROM [AdviserTimingComment] atc
INNER JOIN [TimingComment] tc ON tc.[TimingCommentID] = atc.[TimingCommentID]
GO

CREATE VIEW [dbo].[vw_AdviserComment_List] AS
SELECT [AdviserCommentID], [AdviserCommentName], [Category], [Comment], [Favourite], [DateCreated], [DateModified], [AdviserID]
FROM [AdviserComment]
GO

CREATE VIEW [dbo].[vw_EvaluationModelParameter_List] AS
SELECT emp.[EvaluationModelParameterID], emp.[EvaluationModelParameterName], emp.[NkgCost], emp.[PkgCost], emp.[KkgCost], emp.[Price],
    emp.[InterestRate], emp.[LoanMonths], emp.[OverheadCosts], emp.[SummerRain], emp.[GrainGradeID], gg.[Description] AS [GrainGrade],
    emp.[DateCreated], emp.[DateModified]
FROM [EvaluationModelParameter] emp
LEFT JOIN [RALTEVIA_GrainGrade] gg ON gg.[GrainGradeID] = emp.[GrainGradeID]
GO

CREATE VIEW [dbo].[vw_AdviserEvaluationModelParameter_List] AS
SELECT aemp.[AdviserEvaluationModelParameterID], aemp.[AdviserID], emp.[EvaluationModelParameterID], emp.[EvaluationModelParameterName],
    emp.[NkgCost], emp.[PkgCost], emp.[KkgCost], emp.[Price], emp.[InterestRate], emp.[LoanMonths], emp.[OverheadCosts], emp.[SummerRain],
    emp.[GrainGradeID], gg.[Description] AS [GrainGrade], aemp.[DateCreated], aemp.[DateModified]
FROM [AdviserEvaluationModelParameter] aemp
INNER JOIN [EvaluationModelParameter] emp ON emp.[EvaluationModelParameterID] = aemp.[EvaluationModelParameterID]
LEFT JOIN [RALTEVIA_GrainGrade] gg ON gg.[GrainGradeID] = emp.[GrainGradeID]
GO

CREATE VIEW [dbo].[vw_FPD_Blend_List] AS
SELECT b.[FPDBlendID], b.[BlendName], b.[BlendCode], s.[SupplierName], b.[EnterpriseID], b.[FPDSupplierID], bat.[FPDApplicationTypeID],
    at.[ApplicationTypeName], b.[FPDStatusID], b.[BlendWarning], CONVERT(int, NULL) AS [OtherBlendID], CONVERT(bit, 0) AS [IsTestType],
    b.[IsActive], b.[Cost], b.[CostUnit]
FROM [FPD_Blend] b
INNER JOIN [FPD_BlendApplicationType] bat ON bat.[FPDBlendID] = b.[FPDBlendID]
LEFT JOIN [FPD_ApplicationType] at ON at.[FPDApplicationTypeID] = bat.[FPDApplicationTypeID]
LEFT JOIN [FPD_Supplier] s ON s.[FPDSupplierID] = b.[FPDSupplierID]
GO

CREATE VIEW [dbo].[vw_AdviserFPD_Blend_List] AS
SELECT afb.[AdviserFPD_BlendID], afb.[AdviserID], b.[FPDBlendID], b.[BlendName], b.[BlendCode], s.[SupplierName], b.[EnterpriseID],
    b.[FPDSupplierID], bat.[FPDApplicationTypeID], at.[ApplicationTypeName], b.[FPDStatusID], b.[BlendWarning],
    CONVERT(int, NULL) AS [OtherBlendID], CONVERT(bit, 0) AS [IsTestType], afb.[DateCreated], afb.[DateModified]
FROM [AdviserFPD_Blend] afb
INNER JOIN [FPD_Blend] b ON b.[FPDBlendID] = afb.[FPD_BlendID]
INNER JOIN [FPD_BlendApplicationType] bat ON bat.[FPDBlendID] = b.[FPDBlendID]
LEFT JOIN [FPD_ApplicationType] at ON at.[FPDApplicationTypeID] = bat.[FPDApplicationTypeID]
LEFT JOIN [FPD_Supplier] s ON s.[FPDSupplierID] = b.[FPDSupplierID]
GO

CREATE VIEW [dbo].[vw_FPD_BlendAnalysis_List] AS
SELECT bi.[FPDBlendID], b.[EnterpriseID], bat.[FPDApplicationTypeID], ic.[NutrientID],
    SUM(bi.[IngredientPercent] * ic.[ComponentPercent] / 100) AS [NutrientPercent]
FROM [FPD_BlendIngredient] bi
INNER JOIN [FPD_Blend] b ON b.[FPDBlendID] = bi.[FPDBlendID]
INNER JOIN [FPD_BlendApplicationType] bat ON bat.[FPDBlendID] = b.[FPDBlendID]
INNER JOIN [FPD_IngredientComponent] ic ON ic.[FPDIngredientID] = bi.[FPDIngredientID]
GROUP BY bi.[FPDBlendID], b.[EnterpriseID], bat.[FPDApplicationTypeID], ic.[NutrientID]
GO

CREATE VIEW [dbo].[vw_OtherBlend_List] AS
SELECT CONVERT(int, NULL) AS [FPDBlendID], ob.[OtherBlendName] AS [BlendName], CONVERT(varchar(50), NULL) AS [BlendCode], s.[SupplierName],
    ob.[OtherBlendID], ob.[OtherBlendName], at.[ApplicationTypeName], ob.[IsTestType], ob.[DateCreated], ob.[DateModified],
    ob.[FPDApplicationTypeID], s.[EnterpriseID], ob.[FPDSupplierID], ob.[FinenessPercent], ob.[NeutralisingValue], ob.[Cost], ob.[Unit]
FROM [OtherBlend] ob
LEFT JOIN [FPD_ApplicationType] at ON at.[FPDApplicationTypeID] = ob.[FPDApplicationTypeID]
LEFT JOIN [FPD_Supplier] s ON s.[FPDSupplierID] = ob.[FPDSupplierID]
GO

-- Blends with their nutrients, one column per nutrient used in the fertiliser selection grid.
CREATE VIEW [dbo].[vw_BlendRatingList_Select] AS
SELECT b.[FPDBlendID] AS [SeqNo], b.[FPDBlendID], b.[BlendName], b.[BlendCode], b.[EnterpriseID], bat.[FPDApplicationTypeID],
    SUM(CASE WHEN ic.[NutrientID] = 4 THEN bi.[IngredientPercent] * ic.[ComponentPercent] / 100 ELSE 0 END) AS [N],
    SUM(CASE WHEN ic.[NutrientID] = 6 THEN bi.[IngredientPercent] * ic.[ComponentPercent] / 100 ELSE 0 END) AS [P],
    SUM(CASE WHEN ic.[NutrientID] = 7 THEN bi.[IngredientPercent] * ic.[ComponentPercent] / 100 ELSE 0 END) AS [K],
    SUM(CASE WHEN ic.[NutrientID] = 5 THEN bi.[IngredientPercent] * ic.[ComponentPercent] / 100 ELSE 0 END) AS [S]
FROM [FPD_Blend] b
INNER JOIN [FPD_BlendApplicationType] bat ON bat.[FPDBlendID] = b.[FPDBlendID]
LEFT JOIN [FPD_BlendIngredient] bi ON bi.[FPDBlendID] = b.[FPDBlendID]
LEFT JOIN [FPD_IngredientComponent] ic ON ic.[FPDIngredientID] = bi.[FPDIngredientID]
GROUP BY b.[FPDBlendID], b.[BlendName], b.[BlendCode], b.[EnterpriseID], bat.[FPDApplicationTypeID]
GO

CREATE VIEW [dbo].[vw_AnalyteGroupAnalyte] AS
SELECT aga.[AnalyteID], ag.[AnalyteID] AS [GroupAnalyteID], aga.[AnalyteGroupID]
FROM [AnalyteGroupAnalyte] aga
INNER JOIN [Ref_AnalyteGroup] ag ON ag.[AnalyteGroupID] = aga.[AnalyteGroupID]
GO

CREATE VIEW [dbo].[vw_AnalyteLabImport] AS
SELECT ali.[AnalyteLabImportID], ali.[LabID], ali.[ImportAlias], ali.[AnalyteID], a.[Description] AS [Analyte], a.[Unit], a.[AnalyteTypeID]
FROM [AnalyteLabImport] ali
INNER JOIN [Ref_Analyte] a ON a.[AnalyteID] = ali.[AnalyteID]
GO

CREATE VIEW [dbo].[vw_Contact_List] AS
SELECT c.[ContactID], ISNULL(c.[FirstName] + ' ', '') + ISNULL(c.[Surname], '') AS [Name], c.[Surname], c.[FirstName],
    c.[Company] AS [TradingName], c.[Company], c.[Address], c.[City], c.[State], c.[Postcode], c.[Country], c.[PhoneWork], c.[PhoneHome],
    c.[PhoneMobile], c.[Fax], c.[Email],
    CONVERT(bit, CASE WHEN EXISTS (SELECT 1 FROM [Farm] f WHERE f.[ContactID] = c.[ContactID]) THEN 1 ELSE 0 END) AS [useFarm],
    CONVERT(bit, CASE WHEN EXISTS (SELECT 1 FROM [Adviser] a WHERE a.[ContactID] = c.[ContactID]) THEN 1 ELSE 0 END) AS [useAdviser],
    c.[DateCreated], c.[DateModified]
FROM [Contact] c
GO

CREATE VIEW [dbo].[vw_EvaluationEvalModel] AS
SELECT eem.[EvaluationEvalModelID], eem.[EvaluationID], eem.[EvalModelID], em.[Description]
FROM [EvaluationEvalModel] eem
INNER JOIN [Ref_EvalModel] em ON em.[EvalModelID] = eem.[EvalModelID]
GO

CREATE VIEW [dbo].[vw_Organisation_List] AS
SELECT [OrganisationID], [OrganisationName], [DateCreated], [DateModified]
FROM [Organisation]
GO

CREATE VIEW [dbo].[vw_OrganisationReference_List] AS
SELECT [OrganisationReferenceID], [Reference], [OrganisationID], [DateCreated], [DateModified]
FROM [OrganisationReference]
GO

CREATE VIEW [dbo].[vw_Farm_List] AS
SELECT f.[FarmID], f.[FarmName], c.[FirstName], c.[Surname], c.[Company], f.[DateCreated], f.[DateModified], f.[OrganisationID], f.[ContactID]
FROM [Farm] f
LEFT JOIN [Contact] c ON c.[ContactID] = f.[ContactID]
GO

-- Season years a farm uses (through its paddocks' management zones or plans, or its comments).
-- Growing seasons are shared by all farms: one row per season. vw_GrowingSeason_List gives a row per farm
-- that uses the season (management zone, paddock plan or growing season comment).
CREATE VIEW [dbo].[vw_SeasonYear_List] AS
SELECT sy.[SeasonYearID], s.[Description] + ' ' + CONVERT(varchar(10), sy.[GrowingYear]) AS [Name], sy.[GrowingYear],
    s.[Description] AS [Season], sy.[SeasonID]
FROM [SeasonYear] sy
INNER JOIN [Ref_Season] s ON s.[SeasonID] = sy.[SeasonID]
GO

CREATE VIEW [dbo].[vw_GrowingSeason_List] AS
SELECT DISTINCT l.[SeasonYearID] AS [ID], l.[Name], l.[SeasonYearID], u.[FarmID], l.[GrowingYear], l.[SeasonID]
FROM [vw_SeasonYear_List] l
INNER JOIN (SELECT mz.[SeasonYearID], p.[FarmID] FROM [ManagementZone] mz INNER JOIN [Paddock] p ON p.[PaddockID] = mz.[PaddockID]
            UNION SELECT pp.[SeasonYearID], p.[FarmID] FROM [PaddockPlan] pp INNER JOIN [Paddock] p ON p.[PaddockID] = pp.[PaddockID]
            UNION SELECT gsc.[SeasonYearID], gsc.[FarmID] FROM [GrowingSeasonComment] gsc) u ON u.[SeasonYearID] = l.[SeasonYearID]
GO

CREATE VIEW [dbo].[vw_GrowingSeasonComment_List] AS
SELECT gsc.[GrowingSeasonCommentID], s.[Description] + ' ' + CONVERT(varchar(10), sy.[GrowingYear]) AS [Name], sy.[GrowingYear],
    s.[Description] AS [Season], gsc.[Comments], gsc.[DateCreated], gsc.[DateModified], gsc.[FarmID], gsc.[SeasonYearID]
FROM [GrowingSeasonComment] gsc
INNER JOIN [SeasonYear] sy ON sy.[SeasonYearID] = gsc.[SeasonYearID]
LEFT JOIN [Ref_Season] s ON s.[SeasonID] = sy.[SeasonID]
GO

CREATE VIEW [dbo].[vw_Paddock_List] AS
SELECT DISTINCT p.[FarmID], p.[PaddockID], p.[PaddockName] AS [Name], p.[PaddockName], p.[Area], p.[DateCreated], p.[DateModified],
    p.[OrderID]
FROM [Paddock] p
GO

CREATE VIEW [dbo].[vw_Paddock_Farm] AS
SELECT DISTINCT p.[PaddockID], p.[PaddockName], p.[Area], p.[DateCreated], p.[DateModified], p.[FarmID], mz.[SeasonYearID], p.[OrderID]
FROM [Paddock] p
LEFT JOIN [ManagementZone] mz ON mz.[PaddockID] = p.[PaddockID]
GO

CREATE VIEW [dbo].[vw_PaddockPlan_List] AS
SELECT pp.[SeasonYearID], p.[FarmID], pp.[PaddockPlanID], p.[PaddockName],
    s.[Description] + ' ' + CONVERT(varchar(10), sy.[GrowingYear]) AS [SeasonName], sy.[GrowingYear], s.[Description] AS [Season],
    pp.[Comment], pp.[DateCreated], pp.[DateModified], pp.[PaddockID]
FROM [PaddockPlan] pp
INNER JOIN [Paddock] p ON p.[PaddockID] = pp.[PaddockID]
INNER JOIN [SeasonYear] sy ON sy.[SeasonYearID] = pp.[SeasonYearID]
LEFT JOIN [Ref_Season] s ON s.[SeasonID] = sy.[SeasonID]
GO

CREATE VIEW [dbo].[vw_ManagementZone_List] AS
SELECT mz.[SeasonYearID], mz.[PaddockID], mz.[ManagementZoneName], p.[FarmID], mz.[ManagementZoneID], p.[PaddockName], sy.[GrowingYear],
    s.[Description] AS [Season], mz.[Area], mz.[DateCreated], mz.[DateModified]
FROM [ManagementZone] mz
INNER JOIN [Paddock] p ON p.[PaddockID] = mz.[PaddockID]
INNER JOIN [SeasonYear] sy ON sy.[SeasonYearID] = mz.[SeasonYearID]
LEFT JOIN [Ref_Season] s ON s.[SeasonID] = sy.[SeasonID]
GO

CREATE VIEW [dbo].[vw_PaddockSection_List] AS
SELECT ps.[PaddockSectionID], ps.[PaddockSectionName], c.[Description] AS [Crop], ps.[CropOther], ps.[CropVariety], ps.[LatitudeGPS],
    ps.[LongitudeGPS], ps.[Altitude], ps.[GridReference], ps.[Area], ps.[AreaPercent], ps.[DateCreated], ps.[DateModified],
    ps.[ManagementZoneID], ps.[CropID]
FROM [PaddockSection] ps
LEFT JOIN [Ref_Crop] c ON c.[CropID] = ps.[CropID]
GO

CREATE VIEW [dbo].[vw_PaddockSection_PaddockSeason] AS
SELECT ps.[PaddockSectionID], ps.[PaddockSectionName], mz.[ManagementZoneID], mz.[PaddockID], mz.[SeasonYearID], p.[FarmID]
FROM [PaddockSection] ps
INNER JOIN [ManagementZone] mz ON mz.[ManagementZoneID] = ps.[ManagementZoneID]
INNER JOIN [Paddock] p ON p.[PaddockID] = mz.[PaddockID]
GO

CREATE VIEW [dbo].[vw_Location_List] AS
SELECT [LocationID], [LocationName]
FROM [Location]
GO

CREATE VIEW [dbo].[vw_AdviserLocation_List] AS
SELECT al.[AdviserLocationID], al.[AdviserID], l.[LocationID], l.[LocationName], al.[DateCreated], al.[DateModified]
FROM [AdviserLocation] al
INNER JOIN [Location] l ON l.[LocationID] = al.[LocationID]
GO

CREATE VIEW [dbo].[vw_RALTEVIA_GrainGrade_List] AS
SELECT [GrainGradeID], [Description] AS [Name], [Description], [BasePrice], [Active]
FROM [RALTEVIA_GrainGrade]
GO

CREATE VIEW [dbo].[vw_LabTest_List] AS
SELECT lt.[LabTestID], lt.[Barcode], ISNULL(lt.[ReportRef], '') + ' ' + ISNULL(tt.[Name], '') AS [Name], lt.[Sequence], tt.[Name] AS [TestType],
    lt.[ReportRef], lt.[SampleBagRef], lt.[SampleDate], lt.[PlantingDate], ISNULL(c.[Description], lt.[CropOther]) AS [Crop],
    ISNULL(gs.[Description], lt.[GrowthStageOther]) AS [GrowthStage], lt.[DateCreated], lt.[DateModified], lt.[LabTestGroupID],
    lt.[PaddockSectionID], lt.[TestTypeID], lt.[CropID]
FROM [LabTest] lt
LEFT JOIN [TestType] tt ON tt.[TestTypeID] = lt.[TestTypeID]
LEFT JOIN [Ref_Crop] c ON c.[CropID] = lt.[CropID]
LEFT JOIN [Ref_GrowthStage] gs ON gs.[GrowthStageID] = lt.[GrowthStageID]
GO

CREATE VIEW [dbo].[vw_LabTest_List_NotPrelogged] AS
SELECT v.*
FROM [vw_LabTest_List] v
WHERE NOT EXISTS (SELECT 1 FROM [LabTestPrelogged] lp WHERE lp.[LabTestID] = v.[LabTestID])
GO

CREATE VIEW [dbo].[vw_LabTest_Prelogged] AS
SELECT lt.[LabTestGroupID], lt.[PaddockSectionID], lp.[LabTestPreloggedID], lt.[LabTestID]
FROM [LabTest] lt
INNER JOIN [LabTestPrelogged] lp ON lp.[LabTestID] = lt.[LabTestID]
GO

CREATE VIEW [dbo].[vw_LabTest_Prelogged_Recommendation] AS
SELECT lp.[LabTestID], lt.[LabTestGroupID], lp.[LabTestPreloggedID], ISNULL(lt.[PaddockSectionID], lp.[PaddockSectionID]) AS [PaddockSectionID],
    rsm.[RecommendationID]
FROM [LabTestPrelogged] lp
INNER JOIN [RecommendationSoilMate] rsm ON rsm.[LabTestPreloggedID] = lp.[LabTestPreloggedID]
LEFT JOIN [LabTest] lt ON lt.[LabTestID] = lp.[LabTestID]
GO

CREATE VIEW [dbo].[vw_LabTestAnalyte_List] AS
SELECT lta.[LabTestAnalyteID], a.[Description] AS [Analyte], lta.[ResultValue], lta.[ResultText], lta.[DateCreated], lta.[DateModified],
    c.[Description] AS [Crop], lt.[CropOther], lt.[CropVariety], p.[PaddockName], ps.[PaddockSectionName], ps.[Area], ps.[AreaPercent],
    lta.[LabTestID], lt.[LabTestGroupID], lta.[AnalyteID], a.[AnalyteOrder]
FROM [LabTestAnalyte] lta
INNER JOIN [LabTest] lt ON lt.[LabTestID] = lta.[LabTestID]
INNER JOIN [Ref_Analyte] a ON a.[AnalyteID] = lta.[AnalyteID]
LEFT JOIN [Ref_Crop] c ON c.[CropID] = lt.[CropID]
LEFT JOIN [PaddockSection] ps ON ps.[PaddockSectionID] = lt.[PaddockSectionID]
LEFT JOIN [ManagementZone] mz ON mz.[ManagementZoneID] = ps.[ManagementZoneID]
LEFT JOIN [Paddock] p ON p.[PaddockID] = mz.[PaddockID]
GO

CREATE VIEW [dbo].[vw_GrowingSeasonCrop_List] AS
SELECT mz.[SeasonYearID], p.[FarmID], ps.[PaddockSectionID], c.[Description] AS [Crop], ps.[CropOther], ps.[CropVariety], p.[PaddockName],
    ps.[PaddockSectionName], ps.[Area], ps.[AreaPercent], ps.[DateCreated], ps.[DateModified], ps.[ManagementZoneID]
FROM [PaddockSection] ps
INNER JOIN [ManagementZone] mz ON mz.[ManagementZoneID] = ps.[ManagementZoneID]
INNER JOIN [Paddock] p ON p.[PaddockID] = mz.[PaddockID]
LEFT JOIN [Ref_Crop] c ON c.[CropID] = ps.[CropID]
GO

CREATE VIEW [dbo].[vw_LabTestAnalyte_Report] AS
SELECT lta.[LabTestID], lta.[LabTestAnalyteID], lta.[AnalyteID], a.[Description] AS [Analyte], a.[AbbrName], a.[Unit], a.[AnalyteOrder],
    a.[AnalyteTypeID], a.[ReportDecimalPlaces], lta.[ResultValue], lta.[ResultText], lt.[Barcode], lt.[ReportRef], lt.[SampleDate],
    tt.[Name] AS [TestType], tt.[Code]
FROM [LabTestAnalyte] lta
INNER JOIN [LabTest] lt ON lt.[LabTestID] = lta.[LabTestID]
INNER JOIN [Ref_Analyte] a ON a.[AnalyteID] = lta.[AnalyteID]
LEFT JOIN [TestType] tt ON tt.[TestTypeID] = lt.[TestTypeID]
GO

CREATE VIEW [dbo].[vw_LabTestGroup_List] AS
SELECT DISTINCT g.[LabTestGroupID], p.[FarmID], mz.[SeasonYearID], g.[ReportRef], o.[OrganisationName], f.[FarmName], p.[PaddockName],
    (SELECT COUNT(DISTINCT re.[RecommendationID]) FROM [RecommendationEvaluation] re INNER JOIN [LabTest] x ON x.[LabTestID] = re.[LabTestID]
     WHERE x.[LabTestGroupID] = g.[LabTestGroupID]) AS [RecommendationCount],
    (SELECT MAX(x.[SampleDate]) FROM [LabTest] x WHERE x.[LabTestGroupID] = g.[LabTestGroupID]) AS [SampleDate],
    g.[DateCreated], g.[DateModified], f.[OrganisationID], p.[PaddockID], tt.[SampleTypeID]
FROM [LabTestGroup] g
INNER JOIN [LabTest] lt ON lt.[LabTestGroupID] = g.[LabTestGroupID]
INNER JOIN [PaddockSection] ps ON ps.[PaddockSectionID] = lt.[PaddockSectionID]
INNER JOIN [ManagementZone] mz ON mz.[ManagementZoneID] = ps.[ManagementZoneID]
INNER JOIN [Paddock] p ON p.[PaddockID] = mz.[PaddockID]
INNER JOIN [Farm] f ON f.[FarmID] = p.[FarmID]
LEFT JOIN [Organisation] o ON o.[OrganisationID] = f.[OrganisationID]
LEFT JOIN [TestType] tt ON tt.[TestTypeID] = lt.[TestTypeID]
GO

CREATE VIEW [dbo].[vw_LabTestGroup_Merge_Paddock] AS
SELECT DISTINCT mz.[PaddockID], lt.[LabTestGroupID]
FROM [LabTest] lt
INNER JOIN [PaddockSection] ps ON ps.[PaddockSectionID] = lt.[PaddockSectionID]
INNER JOIN [ManagementZone] mz ON mz.[ManagementZoneID] = ps.[ManagementZoneID]
GO

CREATE VIEW [dbo].[vw_LabTestGroup_Merge_Prelogged] AS
SELECT DISTINCT lp.[LabTestPreloggedID], lt.[LabTestGroupID]
FROM [LabTestPrelogged] lp
INNER JOIN [LabTest] lt ON lt.[LabTestID] = lp.[LabTestID]
GO

CREATE VIEW [dbo].[vw_LabTestPrelogged_Merge_LabTestGroupPaddock] AS
SELECT DISTINCT lt.[LabTestGroupID], lpp.[PaddockID], lp.[LabTestPreloggedID], lp.[ParentLabTestPreloggedID]
FROM [LabTestPrelogged] lp
INNER JOIN [LabTestPreloggedPaddock] lpp ON lpp.[LabTestPreloggedID] = lp.[LabTestPreloggedID]
LEFT JOIN [LabTest] lt ON lt.[LabTestID] = lp.[LabTestID]
GO

-- Samples ordered for analysis; Associated = matched to a lab test. The paddock is the attached lab test's
-- section (Attach moves the section onto the lab test), else the sample's own.
-- The list columns are never NULL (blank when unset): the selection list puts each through CStr.
CREATE VIEW [dbo].[vw_LabTestPrelogged_List] AS
SELECT lp.[LabTestPreloggedID], ISNULL(lp.[Barcode], '') AS [Barcode], CONVERT(bit, CASE WHEN lp.[LabTestID] IS NULL THEN 0 ELSE 1 END) AS [Associated],
    ISNULL(lp.[PurchaseOrderNo], '') AS [PurchaseOrderNo],
    (SELECT COUNT(DISTINCT rsm.[RecommendationID]) FROM [RecommendationSoilMate] rsm WHERE rsm.[LabTestPreloggedID] = lp.[LabTestPreloggedID]) AS [RecommendationCount],
    ISNULL(o.[OrganisationName], '') AS [OrganisationName], ISNULL(f.[FarmName], '') AS [FarmName], ISNULL(p.[PaddockName], '') AS [PaddockName],
    ISNULL(lp.[Description], '') AS [Description], ISNULL(CONVERT(nvarchar(20), lp.[SampleDepthFrom]), '') AS [SampleDepthFrom],
    ISNULL(CONVERT(nvarchar(20), lp.[SampleDepthTo]), '') AS [SampleDepthTo], ISNULL(CONVERT(nvarchar(20), lp.[BulkDensity]), '') AS [BulkDensity],
    ISNULL(CONVERT(nvarchar(20), lp.[TargetYield]), '') AS [TargetYield], ISNULL(CONVERT(nvarchar(20), lp.[TargetProtein]), '') AS [TargetProtein], lp.[DateCreated], lp.[DateModified], lp.[LabTestID], lp.[PaddockSectionID], p.[PaddockID],
    mz.[SeasonYearID], p.[FarmID], lp.[PreLogTypeID], lp.[ParentLabTestPreloggedID], lp.[Sequence], lp.[EvaluationID], lp.[TestTypeID], lp.[LabID]
FROM [LabTestPrelogged] lp
LEFT JOIN [LabTest] lt ON lt.[LabTestID] = lp.[LabTestID]
LEFT JOIN [PaddockSection] ps ON ps.[PaddockSectionID] = ISNULL(lt.[PaddockSectionID], lp.[PaddockSectionID])
LEFT JOIN [ManagementZone] mz ON mz.[ManagementZoneID] = ps.[ManagementZoneID]
LEFT JOIN [LabTestPreloggedPaddock] lpp ON lpp.[LabTestPreloggedID] = lp.[LabTestPreloggedID] AND mz.[PaddockID] IS NULL
LEFT JOIN [Paddock] p ON p.[PaddockID] = ISNULL(mz.[PaddockID], lpp.[PaddockID])
LEFT JOIN [Farm] f ON f.[FarmID] = p.[FarmID]
LEFT JOIN [Organisation] o ON o.[OrganisationID] = f.[OrganisationID]
GO

CREATE VIEW [dbo].[vw_LabTestPrelogged_List_Matched] AS
SELECT v.* FROM [vw_LabTestPrelogged_List] v WHERE v.[LabTestID] IS NOT NULL
GO

CREATE VIEW [dbo].[vw_LabTestPrelogged_List_Prelogged] AS
SELECT v.* FROM [vw_LabTestPrelogged_List] v WHERE v.[LabTestID] IS NULL
GO

-- Recommendations with the paddock/season they were made for (through their evaluations' lab tests or sections).
CREATE VIEW [dbo].[vw_Recommendation_List] AS
SELECT DISTINCT r.[RecommendationID], mz.[PaddockID], mz.[SeasonYearID], p.[FarmID], r.[RecommendationStatusID], sy.[SeasonID], sy.[GrowingYear],
    r.[RecommendationName], rs.[Description] AS [RecommendationStatus], o.[OrganisationName], f.[FarmName], p.[PaddockName],
    ISNULL(c.[FirstName] + ' ', '') + ISNULL(c.[Surname], '') AS [Adviser], r.[RecommendationVersion], r.[DateCreated], r.[DateModified],
    r.[AdviserID], r.[RecommendationGroupID], re.[LabTestID], r.[BaseRecommendationID], r.[UpdatedRecommendationID], f.[OrganisationID]
FROM [Recommendation] r
LEFT JOIN [RecommendationEvaluation] re ON re.[RecommendationID] = r.[RecommendationID]
LEFT JOIN [LabTest] lt ON lt.[LabTestID] = re.[LabTestID]
LEFT JOIN [PaddockSection] ps ON ps.[PaddockSectionID] = ISNULL(re.[PaddockSectionID], lt.[PaddockSectionID])
LEFT JOIN [ManagementZone] mz ON mz.[ManagementZoneID] = ps.[ManagementZoneID]
LEFT JOIN [SeasonYear] sy ON sy.[SeasonYearID] = mz.[SeasonYearID]
LEFT JOIN [Paddock] p ON p.[PaddockID] = mz.[PaddockID]
LEFT JOIN [Farm] f ON f.[FarmID] = p.[FarmID]
LEFT JOIN [Organisation] o ON o.[OrganisationID] = f.[OrganisationID]
LEFT JOIN [Ref_RecommendationStatus] rs ON rs.[RecommendationStatusID] = r.[RecommendationStatusID]
LEFT JOIN [Adviser] a ON a.[AdviserID] = r.[AdviserID]
LEFT JOIN [Contact] c ON c.[ContactID] = a.[ContactID]
GO

-- Listed by lab test or by paddock (Recommendation.getListRows), so recommendations made without a lab test show under their paddock.
CREATE VIEW [dbo].[vw_Recommendation_List_LabTest] AS
SELECT v.* FROM [vw_Recommendation_List] v
GO

CREATE VIEW [dbo].[vw_Recommendation_List_Favourites] AS
SELECT v.*, ar.[AdviserRecommendationID], ar.[AdviserID] AS [FavouriteAdviserID]
FROM [vw_Recommendation_List] v
INNER JOIN [AdviserRecommendation] ar ON ar.[RecommendationID] = v.[RecommendationID]
GO

CREATE VIEW [dbo].[vw_Recommendation_List_LastUsed] AS
SELECT v.* FROM [vw_Recommendation_List] v
GO

CREATE VIEW [dbo].[vw_Recommendation_List_LastUsed_Favourites] AS
SELECT v.* FROM [vw_Recommendation_List_Favourites] v
GO

CREATE VIEW [dbo].[vw_Recommendation_Merge_Paddock] AS
SELECT DISTINCT [PaddockID], [RecommendationID] FROM [vw_Recommendation_List] WHERE [PaddockID] IS NOT NULL
GO

CREATE VIEW [dbo].[vw_Recommendation_Merge_LabTestGroupPaddock] AS
SELECT DISTINCT v.[PaddockID], v.[RecommendationID], lt.[LabTestGroupID] FROM [vw_Recommendation_List] v
INNER JOIN [LabTest] lt ON lt.[LabTestID] = v.[LabTestID] WHERE v.[PaddockID] IS NOT NULL
GO

CREATE VIEW [dbo].[vw_Recommendation_Merge_Prelogged] AS
SELECT DISTINCT [LabTestPreloggedID], [RecommendationID] FROM [RecommendationSoilMate]
GO

CREATE VIEW [dbo].[vw_RecommendationBlend_List] AS
SELECT rb.[RecommendationBlendID], ISNULL(b.[BlendName], ob.[OtherBlendName]) AS [BlendName], ac.[ApplicationCommentName],
    tc.[TimingCommentName], at.[ApplicationTypeName], rb.[RecommendationID], rb.[Sequence], rb.[FPDBlendID], rb.[OtherBlendID],
    rb.[ApplicationCommentID], rb.[TimingCommentID], rb.[FPDApplicationTypeID]
FROM [RecommendationBlend] rb
LEFT JOIN [FPD_Blend] b ON b.[FPDBlendID] = rb.[FPDBlendID]
LEFT JOIN [OtherBlend] ob ON ob.[OtherBlendID] = rb.[OtherBlendID]
LEFT JOIN [ApplicationComment] ac ON ac.[ApplicationCommentID] = rb.[ApplicationCommentID]
LEFT JOIN [TimingComment] tc ON tc.[TimingCommentID] = rb.[TimingCommentID]
LEFT JOIN [FPD_ApplicationType] at ON at.[FPDApplicationTypeID] = rb.[FPDApplicationTypeID]
GO

CREATE VIEW [dbo].[vw_RecommendationEvaluation_List] AS
SELECT re.[RecommendationEvaluationID], re.[LabTestID], re.[RecommendationID], re.[PaddockSectionID],
    re.[Sequence], re.[EvaluationID], e.[EvaluationName], re.[CropID], c.[Description] AS [Crop], re.[TargetYield]
FROM [RecommendationEvaluation] re
LEFT JOIN [LabTest] lt ON lt.[LabTestID] = re.[LabTestID]
LEFT JOIN [Evaluation] e ON e.[EvaluationID] = re.[EvaluationID]
LEFT JOIN [Ref_Crop] c ON c.[CropID] = re.[CropID]
GO

CREATE VIEW [dbo].[vw_RecommendationLabTest_List] AS
SELECT DISTINCT v.*, re.[RecommendationID]
FROM [RecommendationEvaluation] re
INNER JOIN [vw_LabTest_List] v ON v.[LabTestID] = re.[LabTestID]
GO

CREATE VIEW [dbo].[vw_RecommendationGroup_List] AS
SELECT DISTINCT v.[SeasonYearID], v.[FarmID], g.[RecommendationGroupID], g.[RecommendationGroupName], g.[DateCreated], g.[DateModified]
FROM [RecommendationGroup] g
LEFT JOIN [vw_Recommendation_List] v ON v.[RecommendationGroupID] = g.[RecommendationGroupID]
GO

CREATE VIEW [dbo].[vw_RecommendationGrowingSeasonSeason] AS
SELECT DISTINCT v.[RecommendationStatusID], s.[SeasonID] AS [ID], s.[Description]
FROM [vw_Recommendation_List] v
INNER JOIN [Ref_Season] s ON s.[SeasonID] = v.[SeasonID]
GO

CREATE VIEW [dbo].[vw_RecommendationGrowingSeasonYear] AS
SELECT DISTINCT v.[RecommendationStatusID], v.[GrowingYear] AS [ID], CONVERT(varchar(10), v.[GrowingYear]) AS [Description]
FROM [vw_Recommendation_List] v
WHERE v.[GrowingYear] IS NOT NULL
GO

CREATE VIEW [dbo].[vw_RecommendationSoilMate_List] AS
SELECT rsm.[RecommendationSoilMateID], ISNULL(lp.[Barcode] + ' ', '') + ISNULL(lp.[Description], '') AS [Name], rsm.[RecommendationID],
    rsm.[LabTestPreloggedID], rsm.[Sequence]
FROM [RecommendationSoilMate] rsm
LEFT JOIN [LabTestPrelogged] lp ON lp.[LabTestPreloggedID] = rsm.[LabTestPreloggedID]
GO

-- Where work is waiting: lab tests with no recommendation yet.
CREATE VIEW [dbo].[vw_LabTestRecommendation] AS
SELECT DISTINCT f.[OrganisationID], p.[FarmID], mz.[PaddockID], mz.[SeasonYearID], lt.[LabTestID]
FROM [LabTest] lt
INNER JOIN [PaddockSection] ps ON ps.[PaddockSectionID] = lt.[PaddockSectionID]
INNER JOIN [ManagementZone] mz ON mz.[ManagementZoneID] = ps.[ManagementZoneID]
INNER JOIN [Paddock] p ON p.[PaddockID] = mz.[PaddockID]
INNER JOIN [Farm] f ON f.[FarmID] = p.[FarmID]
WHERE NOT EXISTS (SELECT 1 FROM [RecommendationEvaluation] re WHERE re.[LabTestID] = lt.[LabTestID])
GO
