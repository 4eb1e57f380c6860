-- SoilMate database: tables.
-- User-data tables take IDENTITY keys; reference tables keep the central IDs that the reference
-- download brings (key column named as DataUtil.getIDColumn names it). Column types and NOT NULLs
-- follow the LINQ model in src/Linq; NOT NULL numbers and flags default to 0, dates created/modified
-- to the current time.

CREATE TABLE [dbo].[AnalyteGroupAnalyte] (
    [AnalyteGroupAnalyteID] int NOT NULL,
    [AnalyteGroupID] int NOT NULL DEFAULT (0),
    [AnalyteID] int NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_AnalyteGroupAnalyte] PRIMARY KEY ([AnalyteGroupAnalyteID])
)
GO

CREATE TABLE [dbo].[AnalyteLabImport] (
    [AnalyteLabImportID] int NOT NULL,
    [LabID] int NULL,
    [ImportAlias] varchar(255) NULL,
    [AnalyteID] int NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_AnalyteLabImport] PRIMARY KEY ([AnalyteLabImportID])
)
GO

CREATE TABLE [dbo].[AnalyteSoilColourImport] (
    [AnalyteSoilColourImportID] int NOT NULL,
    [ImportAlias] varchar(max) NULL,
    [LabID] int NOT NULL DEFAULT (0),
    [SoilColourID] int NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_AnalyteSoilColourImport] PRIMARY KEY ([AnalyteSoilColourImportID])
)
GO

CREATE TABLE [dbo].[AnalyteSoilTextureImport] (
    [AnalyteSoilTextureImportID] int NOT NULL,
    [ImportAlias] varchar(max) NULL,
    [LabID] int NOT NULL DEFAULT (0),
    [SoilTextureID] int NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_AnalyteSoilTextureImport] PRIMARY KEY ([AnalyteSoilTextureImportID])
)
GO

CREATE TABLE [dbo].[CropLocation] (
    [CropLocationID] int NOT NULL,
    [CropID] int NOT NULL DEFAULT (0),
    [LocationID] int NULL,
    [EnterpriseID] int NULL,
    [ProteinToNConversion] decimal(18,2) NOT NULL DEFAULT (0),
    [DefaultProtein] decimal(18,2) NOT NULL DEFAULT (0),
    [DefaultYield] decimal(18,2) NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_CropLocation] PRIMARY KEY ([CropLocationID])
)
GO

CREATE TABLE [dbo].[CropLocationNEfficency] (
    [CropLocationNEfficencyID] int NOT NULL,
    [CropLocationID] int NULL,
    [GrainProtein] float NULL,
    [NHarvestIndex] float NULL,
    [NFertUseEfficency] float NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_CropLocationNEfficency] PRIMARY KEY ([CropLocationNEfficencyID])
)
GO

CREATE TABLE [dbo].[Enterprise] (
    [EnterpriseID] int NOT NULL,
    [ProductName] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Enterprise] PRIMARY KEY ([EnterpriseID])
)
GO

CREATE TABLE [dbo].[EnterpriseAnalyte] (
    [EnterpriseAnalyteID] int NOT NULL,
    [EnterpriseID] int NULL,
    [AnalyteID] int NULL,
    [Sequence] int NULL,
    [Description] varchar(max) NULL,
    [GraphRangeID] int NULL,
    [GraphTypeID] int NULL,
    [NutrientDescription] varchar(max) NULL,
    [SoilHealthDescription] varchar(max) NULL,
    [AssociatedAnalyteID] int NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_EnterpriseAnalyte] PRIMARY KEY ([EnterpriseAnalyteID])
)
GO

CREATE TABLE [dbo].[EnterpriseRegion] (
    [EnterpriseRegionID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_EnterpriseRegion] PRIMARY KEY ([EnterpriseRegionID])
)
GO

CREATE TABLE [dbo].[Evaluation] (
    [EvaluationID] int NOT NULL,
    [EvaluationRef] varchar(50) NULL,
    [EvaluationName] varchar(max) NULL,
    [CropID] int NOT NULL DEFAULT (0),
    [SampleTypeID] int NOT NULL DEFAULT (0),
    [Active] bit NOT NULL DEFAULT (0),
    [IsDevelopment] bit NOT NULL DEFAULT (0),
    [IsTemplate] bit NOT NULL DEFAULT (0),
    [TypicalYield] varchar(50) NULL,
    [IsDeleted] bit NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Evaluation] PRIMARY KEY ([EvaluationID])
)
GO

CREATE TABLE [dbo].[EvaluationAnalyteEvalModel] (
    [EvaluationAnalyteEvalModelID] int NOT NULL,
    [EvaluationID] int NOT NULL DEFAULT (0),
    [AnalyteID] int NOT NULL DEFAULT (0),
    [GraphRangeID] int NULL,
    [ApplyAmount] float NULL,
    [Comments] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_EvaluationAnalyteEvalModel] PRIMARY KEY ([EvaluationAnalyteEvalModelID])
)
GO

CREATE TABLE [dbo].[EvaluationAnalyteNonTested] (
    [EvaluationAnalyteNonTestedID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_EvaluationAnalyteNonTested] PRIMARY KEY ([EvaluationAnalyteNonTestedID])
)
GO

CREATE TABLE [dbo].[EvaluationAnalyteRange] (
    [EvaluationAnalyteRangeID] int NOT NULL,
    [AnalyteID] int NOT NULL DEFAULT (0),
    [AnalyteStatusID] int NOT NULL DEFAULT (0),
    [EvaluationID] int NOT NULL DEFAULT (0),
    [GraphRangeID] int NOT NULL DEFAULT (0),
    [LowerLevel] decimal(18,2) NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    [UpperLevel] decimal(18,2) NOT NULL DEFAULT (0),
    [Comments] varchar(max) NULL,
    CONSTRAINT [PK_EvaluationAnalyteRange] PRIMARY KEY ([EvaluationAnalyteRangeID])
)
GO

CREATE TABLE [dbo].[EvaluationEnterprise] (
    [EvaluationEnterpriseID] int NOT NULL,
    [EvaluationID] int NOT NULL DEFAULT (0),
    [EnterpriseID] int NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_EvaluationEnterprise] PRIMARY KEY ([EvaluationEnterpriseID])
)
GO

CREATE TABLE [dbo].[EvaluationEvalModel] (
    [EvaluationEvalModelID] int NOT NULL,
    [EvaluationID] int NOT NULL DEFAULT (0),
    [evalmodelid] int NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_EvaluationEvalModel] PRIMARY KEY ([EvaluationEvalModelID])
)
GO

CREATE TABLE [dbo].[EvaluationRegion] (
    [EvaluationRegionID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_EvaluationRegion] PRIMARY KEY ([EvaluationRegionID])
)
GO

CREATE TABLE [dbo].[FPD_ApplicationType] (
    [FPDApplicationTypeID] int NOT NULL,
    [ApplicationTypeName] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_ApplicationType] PRIMARY KEY ([FPDApplicationTypeID])
)
GO

CREATE TABLE [dbo].[FPD_Blend] (
    [FPDBlendID] int NOT NULL,
    [FPDSupplierID] int NOT NULL DEFAULT (0),
    [EnterpriseID] int NOT NULL DEFAULT (0),
    [IsActive] bit NOT NULL DEFAULT (0),
    [BlendName] varchar(max) NULL,
    [BlendCode] varchar(255) NULL,
    [FPDStatusID] varchar(10) NULL,
    [BlendWarning] varchar(255) NULL,
    [Cost] decimal(18,2) NULL,
    [CostUnit] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_Blend] PRIMARY KEY ([FPDBlendID])
)
GO

CREATE TABLE [dbo].[FPD_BlendApplicationType] (
    [FPDBlendID] int NOT NULL,
    [FPDApplicationTypeID] int NOT NULL,
    [FPDBlendApplicationTypeID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_BlendApplicationType] PRIMARY KEY ([FPDBlendID], [FPDApplicationTypeID])
)
GO

CREATE TABLE [dbo].[FPD_BlendIngredient] (
    [FPDBlendIngredientID] int NOT NULL,
    [FPDBlendID] int NULL,
    [FPDIngredientID] int NULL,
    [IngredientPercent] float NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_BlendIngredient] PRIMARY KEY ([FPDBlendIngredientID])
)
GO

CREATE TABLE [dbo].[FPD_BlendRegion] (
    [FPDBlendID] int NOT NULL,
    [RegionID] int NOT NULL,
    [FPDBlendRegionID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_BlendRegion] PRIMARY KEY ([FPDBlendID], [RegionID])
)
GO

CREATE TABLE [dbo].[FPD_CompatibilityState] (
    [FPDCompatibilityStateID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_CompatibilityState] PRIMARY KEY ([FPDCompatibilityStateID])
)
GO

CREATE TABLE [dbo].[FPD_Component] (
    [FPDComponentID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_Component] PRIMARY KEY ([FPDComponentID])
)
GO

CREATE TABLE [dbo].[FPD_ComponentAccuracy] (
    [FPDComponentAccuracyID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_ComponentAccuracy] PRIMARY KEY ([FPDComponentAccuracyID])
)
GO

CREATE TABLE [dbo].[FPD_ComponentRounding] (
    [FPDComponentRoundingID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_ComponentRounding] PRIMARY KEY ([FPDComponentRoundingID])
)
GO

CREATE TABLE [dbo].[FPD_ComponentSource] (
    [FPDComponentSourceID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_ComponentSource] PRIMARY KEY ([FPDComponentSourceID])
)
GO

CREATE TABLE [dbo].[FPD_DisplayType] (
    [FPDDisplayTypeID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_DisplayType] PRIMARY KEY ([FPDDisplayTypeID])
)
GO

CREATE TABLE [dbo].[FPD_Ingredient] (
    [FPDIngredientID] int NOT NULL,
    [IngredientName] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_Ingredient] PRIMARY KEY ([FPDIngredientID])
)
GO

CREATE TABLE [dbo].[FPD_IngredientApplicationType] (
    [FPDIngredientID] int NOT NULL,
    [FPDApplicationTypeID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_IngredientApplicationType] PRIMARY KEY ([FPDIngredientID], [FPDApplicationTypeID])
)
GO

CREATE TABLE [dbo].[FPD_IngredientCompatibility] (
    [FPDIngredientCompatibilityID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_IngredientCompatibility] PRIMARY KEY ([FPDIngredientCompatibilityID])
)
GO

CREATE TABLE [dbo].[FPD_IngredientComponent] (
    [FPDIngredientComponentID] int NOT NULL,
    [FPDIngredientID] int NULL,
    [NutrientID] int NULL,
    [ComponentPercent] float NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_IngredientComponent] PRIMARY KEY ([FPDIngredientComponentID])
)
GO

CREATE TABLE [dbo].[FPD_Source] (
    [FPDSourceID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_Source] PRIMARY KEY ([FPDSourceID])
)
GO

CREATE TABLE [dbo].[FPD_Status] (
    [FPDStatusId] varchar(10) NOT NULL,
    [StatusName] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_Status] PRIMARY KEY ([FPDStatusId])
)
GO

CREATE TABLE [dbo].[FPD_Supplier] (
    [FPDSupplierID] int IDENTITY(1,1) NOT NULL,
    [SupplierName] varchar(max) NULL,
    [EnterpriseID] int NULL,
    [IsActive] bit NOT NULL DEFAULT (0),
    [Address] varchar(max) NULL,
    [City] varchar(max) NULL,
    [ContactPerson] varchar(max) NULL,
    [Email] varchar(max) NULL,
    [Fax] varchar(max) NULL,
    [Postcode] varchar(max) NULL,
    [State] varchar(max) NULL,
    [Telephone] varchar(max) NULL,
    [Website] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_Supplier] PRIMARY KEY ([FPDSupplierID])
)
GO

CREATE TABLE [dbo].[FPD_WorkSite] (
    [FPDWorkSiteID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_WorkSite] PRIMARY KEY ([FPDWorkSiteID])
)
GO

CREATE TABLE [dbo].[FPD_WorkSiteIngredient] (
    [FPDWorkSiteIngredientID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_FPD_WorkSiteIngredient] PRIMARY KEY ([FPDWorkSiteIngredientID])
)
GO

CREATE TABLE [dbo].[Link_NutrientBalance] (
    [Link_NutrientBalanceID] int NOT NULL,
    [Active] bit NOT NULL DEFAULT (0),
    [Species] varchar(255) NULL,
    [N] float NULL,
    [P] float NULL,
    [K] float NULL,
    [S] float NULL,
    [Ca] float NULL,
    [Mg] float NULL,
    [Na] float NULL,
    [Cu] float NULL,
    [Zn] float NULL,
    [Mn] float NULL,
    [Fe] float NULL,
    [B] float NULL,
    [Cl] float NULL,
    [Mo] float NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Link_NutrientBalance] PRIMARY KEY ([Link_NutrientBalanceID])
)
GO

CREATE TABLE [dbo].[Link_NutrientBalanceStraw] (
    [Link_NutrientBalanceStrawID] int NOT NULL,
    [Link_NutrientBalanceID] int NULL,
    [N] float NULL,
    [P] float NULL,
    [K] float NULL,
    [S] float NULL,
    [Ca] float NULL,
    [Mg] float NULL,
    [Na] float NULL,
    [Cu] float NULL,
    [Zn] float NULL,
    [Mn] float NULL,
    [Fe] float NULL,
    [B] float NULL,
    [Cl] float NULL,
    [Mo] float NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Link_NutrientBalanceStraw] PRIMARY KEY ([Link_NutrientBalanceStrawID])
)
GO

CREATE TABLE [dbo].[Location] (
    [LocationID] int NOT NULL,
    [CottonClimateFactor] float NULL,
    [LocationName] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Location] PRIMARY KEY ([LocationID])
)
GO

CREATE TABLE [dbo].[LocationClimate] (
    [LocationClimateID] int NOT NULL,
    [LocationID] int NULL,
    [MonthID] int NULL,
    [RainFall] float NULL,
    [PanEvap] float NULL,
    [TempMax] float NULL,
    [TempMin] float NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_LocationClimate] PRIMARY KEY ([LocationClimateID])
)
GO

CREATE TABLE [dbo].[LocationPastPaddockCrop] (
    [LocationPastPaddockCropID] int NOT NULL,
    [LocationID] int NOT NULL,
    [PastPaddockCropID] int NOT NULL,
    [M1RotationCreditN] float NULL,
    [M2RotationCreditN] float NULL,
    [M3RotationCreditN] float NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_LocationPastPaddockCrop] PRIMARY KEY ([LocationPastPaddockCropID])
)
GO

CREATE TABLE [dbo].[LocationSoil] (
    [LocationSoilID] int NOT NULL,
    [LocationID] int NOT NULL DEFAULT (0),
    [SoilName] varchar(255) NULL,
    [defaultBulkDensity1] decimal(18,2) NOT NULL DEFAULT (0),
    [defaultBulkDensity2] decimal(18,2) NOT NULL DEFAULT (0),
    [defaultBulkDensity3] decimal(18,2) NOT NULL DEFAULT (0),
    [defaultBulkDensity4] decimal(18,2) NOT NULL DEFAULT (0),
    [SoilCNRatio] float NULL,
    [AnnualNMineralisation] float NULL,
    [StartingOrganicC] float NULL,
    [StartingOrganicN] float NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_LocationSoil] PRIMARY KEY ([LocationSoilID])
)
GO

CREATE TABLE [dbo].[NAS_Analyte] (
    [NAS_AnalyteID] int NOT NULL,
    [AnalyteID] int NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_NAS_Analyte] PRIMARY KEY ([NAS_AnalyteID])
)
GO

CREATE TABLE [dbo].[NAS_TestType] (
    [NAS_TestTypeID] int NOT NULL,
    [TestTypeID] int NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_NAS_TestType] PRIMARY KEY ([NAS_TestTypeID])
)
GO

CREATE TABLE [dbo].[RALTEVIA_GrainGrade] (
    [GrainGradeID] int NOT NULL,
    [Description] varchar(255) NULL,
    [BasePrice] float NULL,
    [Active] bit NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_RALTEVIA_GrainGrade] PRIMARY KEY ([GrainGradeID])
)
GO

CREATE TABLE [dbo].[RALTEVIA_GrainGradeIncrement] (
    [GrainGradeID] int NOT NULL,
    [ProteinPercent] float NOT NULL,
    [Increment] float NULL,
    [GrainGradeIncrementID] varchar(50) NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_RALTEVIA_GrainGradeIncrement] PRIMARY KEY ([GrainGradeID], [ProteinPercent])
)
GO

CREATE TABLE [dbo].[Ref_Analyte] (
    [AnalyteID] int NOT NULL,
    [Description] varchar(max) NULL,
    [AnalyteOrder] int NOT NULL DEFAULT (0),
    [AnalyteTypeID] int NOT NULL DEFAULT (0),
    [Unit] varchar(255) NULL,
    [NutrientID] int NULL,
    [AbbrName] varchar(255) NULL,
    [Active] bit NOT NULL DEFAULT (0),
    [ReportDecimalPlaces] int NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Analyte] PRIMARY KEY ([AnalyteID])
)
GO

CREATE TABLE [dbo].[Ref_AnalyteGroup] (
    [AnalyteGroupID] int NOT NULL,
    [AnalyteID] int NOT NULL DEFAULT (0),
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_AnalyteGroup] PRIMARY KEY ([AnalyteGroupID])
)
GO

CREATE TABLE [dbo].[Ref_AnalyteRating] (
    [AnalyteRatingID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_AnalyteRating] PRIMARY KEY ([AnalyteRatingID])
)
GO

CREATE TABLE [dbo].[Ref_AnalyteStatus] (
    [AnalyteStatusID] int NOT NULL,
    [Rating] int NOT NULL DEFAULT (0),
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_AnalyteStatus] PRIMARY KEY ([AnalyteStatusID])
)
GO

CREATE TABLE [dbo].[Ref_AnalyteType] (
    [AnalyteTypeID] int NOT NULL,
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_AnalyteType] PRIMARY KEY ([AnalyteTypeID])
)
GO

CREATE TABLE [dbo].[Ref_ApplicationComment] (
    [ApplicationCommentID] int NOT NULL,
    [ApplicationCommentName] varchar(255) NULL,
    [Abbreviation] varchar(50) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_ApplicationComment] PRIMARY KEY ([ApplicationCommentID])
)
GO

CREATE TABLE [dbo].[Ref_Climate] (
    [ClimateID] int NOT NULL,
    [Description] varchar(255) NULL,
    [Factor] decimal(18,2) NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Climate] PRIMARY KEY ([ClimateID])
)
GO

CREATE TABLE [dbo].[Ref_Component] (
    [ComponentID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Component] PRIMARY KEY ([ComponentID])
)
GO

CREATE TABLE [dbo].[Ref_Cotton_GreenManure_Factor] (
    [Cotton_GreenManure_FactorID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Cotton_GreenManure_Factor] PRIMARY KEY ([Cotton_GreenManure_FactorID])
)
GO

CREATE TABLE [dbo].[Ref_Cotton_Month_Factor] (
    [Cotton_Month_FactorID] int NOT NULL,
    [Factor] decimal(18,2) NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Cotton_Month_Factor] PRIMARY KEY ([Cotton_Month_FactorID])
)
GO

CREATE TABLE [dbo].[Ref_Cotton_PreviousCrop_Factor] (
    [Cotton_PreviousCrop_FactorID] int NOT NULL,
    [Description] varchar(255) NULL,
    [avalue] decimal(18,2) NULL,
    [bvalue] decimal(18,2) NULL,
    [Cotton_ProductionTypeID] int NOT NULL DEFAULT (0),
    [Factor] decimal(18,2) NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Cotton_PreviousCrop_Factor] PRIMARY KEY ([Cotton_PreviousCrop_FactorID])
)
GO

CREATE TABLE [dbo].[Ref_Cotton_ProductionType] (
    [Cotton_ProductionTypeID] int NOT NULL,
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Cotton_ProductionType] PRIMARY KEY ([Cotton_ProductionTypeID])
)
GO

CREATE TABLE [dbo].[Ref_Cotton_SoilStructure_Factor] (
    [Cotton_SoilStructure_FactorID] int NOT NULL,
    [Description] varchar(255) NULL,
    [Factor] decimal(18,2) NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Cotton_SoilStructure_Factor] PRIMARY KEY ([Cotton_SoilStructure_FactorID])
)
GO

CREATE TABLE [dbo].[Ref_Cotton_SoilType_Factor] (
    [Cotton_SoilType_FactorID] int NOT NULL,
    [Description] varchar(255) NULL,
    [Factor] decimal(18,2) NOT NULL DEFAULT (0),
    [MineralisationPct] decimal(18,2) NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Cotton_SoilType_Factor] PRIMARY KEY ([Cotton_SoilType_FactorID])
)
GO

CREATE TABLE [dbo].[Ref_CottonCompactionFactor] (
    [CottonCompactionFactorID] int NOT NULL,
    [Description] varchar(255) NULL,
    [Factor] float NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_CottonCompactionFactor] PRIMARY KEY ([CottonCompactionFactorID])
)
GO

CREATE TABLE [dbo].[Ref_CottonCropType] (
    [CottonCropTypeID] int NOT NULL,
    [Description] varchar(255) NULL,
    [Factor] float NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_CottonCropType] PRIMARY KEY ([CottonCropTypeID])
)
GO

CREATE TABLE [dbo].[Ref_Crop] (
    [CropID] int NOT NULL,
    [Description] varchar(max) NULL,
    [CropTypeID] int NOT NULL DEFAULT (0),
    [Active] bit NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Crop] PRIMARY KEY ([CropID])
)
GO

CREATE TABLE [dbo].[Ref_CropType] (
    [CropTypeID] int NOT NULL,
    [Description] varchar(255) NULL,
    [AgeUnit] varchar(255) NULL,
    [YieldUnit] int NULL,
    [Active] bit NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_CropType] PRIMARY KEY ([CropTypeID])
)
GO

CREATE TABLE [dbo].[Ref_EvalModel] (
    [EvalModelID] int NOT NULL,
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_EvalModel] PRIMARY KEY ([EvalModelID])
)
GO

CREATE TABLE [dbo].[Ref_EvalModelAnalyte] (
    [EvalModelAnalyteID] int NOT NULL,
    [AnalyteID] int NOT NULL DEFAULT (0),
    [EvalModelID] int NOT NULL DEFAULT (0),
    [EvalModelIOModeID] int NOT NULL DEFAULT (0),
    [EvalModelParameterID] int NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_EvalModelAnalyte] PRIMARY KEY ([EvalModelAnalyteID])
)
GO

CREATE TABLE [dbo].[Ref_EvalModelIOMode] (
    [EvalModelIOModeID] int NOT NULL,
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_EvalModelIOMode] PRIMARY KEY ([EvalModelIOModeID])
)
GO

CREATE TABLE [dbo].[Ref_EvalModelParameter] (
    [EvalModelParameterID] int NOT NULL,
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_EvalModelParameter] PRIMARY KEY ([EvalModelParameterID])
)
GO

CREATE TABLE [dbo].[Ref_Generic_Lookup] (
    [Generic_LookupID] int NOT NULL,
    [AnalyteID] int NOT NULL DEFAULT (0),
    [CropID] int NOT NULL DEFAULT (0),
    [Desired] decimal(18,2) NULL,
    [EnterpriseID] int NOT NULL DEFAULT (0),
    [High] decimal(18,2) NULL,
    [Low] decimal(18,2) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Generic_Lookup] PRIMARY KEY ([Generic_LookupID])
)
GO

CREATE TABLE [dbo].[Ref_GraphRange] (
    [GraphRangeID] int NOT NULL,
    [Description] varchar(255) NULL,
    [NutrientDescription] varchar(max) NOT NULL DEFAULT '',
    [SoilHealthDescription] varchar(max) NOT NULL DEFAULT '',
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_GraphRange] PRIMARY KEY ([GraphRangeID])
)
GO

CREATE TABLE [dbo].[Ref_GraphType] (
    [GraphTypeID] int NOT NULL,
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_GraphType] PRIMARY KEY ([GraphTypeID])
)
GO

CREATE TABLE [dbo].[Ref_GrowthStage] (
    [GrowthStageID] int NOT NULL,
    [Description] varchar(255) NULL,
    [Active] bit NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_GrowthStage] PRIMARY KEY ([GrowthStageID])
)
GO

CREATE TABLE [dbo].[Ref_Lab] (
    [LabID] int NOT NULL,
    [LabName] varchar(max) NULL,
    [Active] bit NOT NULL DEFAULT (0),
    [Address] varchar(max) NULL,
    [AnalyteID_SoilColourIn] int NULL,
    [AnalyteID_SoilColourOut] int NULL,
    [AnalyteID_SoilTextureIn] int NULL,
    [AnalyteID_SoilTextureOut] int NULL,
    [City] varchar(max) NULL,
    [Code] varchar(max) NULL,
    [Country] varchar(max) NULL,
    [PostCode] varchar(max) NULL,
    [State] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Lab] PRIMARY KEY ([LabID])
)
GO

CREATE TABLE [dbo].[Ref_LabCalc] (
    [LabCalcID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_LabCalc] PRIMARY KEY ([LabCalcID])
)
GO

CREATE TABLE [dbo].[Ref_LabCalcAnalyte] (
    [LabCalcAnalyteID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_LabCalcAnalyte] PRIMARY KEY ([LabCalcAnalyteID])
)
GO

CREATE TABLE [dbo].[Ref_ManureApplication] (
    [ManureApplicationID] int NOT NULL,
    [Description] varchar(255) NULL,
    [ApplicationIndexN] float NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_ManureApplication] PRIMARY KEY ([ManureApplicationID])
)
GO

CREATE TABLE [dbo].[Ref_ManureType] (
    [ManureTypeID] int NOT NULL,
    [Description] varchar(255) NULL,
    [DMAnalysisPercentN] float NULL,
    [M1Decay] float NULL,
    [M2Decay] float NULL,
    [M3Decay] float NULL,
    [M4Decay] float NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_ManureType] PRIMARY KEY ([ManureTypeID])
)
GO

CREATE TABLE [dbo].[Ref_Nutrient] (
    [NutrientID] int NOT NULL,
    [NutrientName] varchar(255) NULL,
    [ApplyUnit] varchar(255) NULL,
    [Info] varchar(max) NULL,
    [Active] bit NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Nutrient] PRIMARY KEY ([NutrientID])
)
GO

CREATE TABLE [dbo].[Ref_PastPaddockCrop] (
    [PastPaddockCropID] int NOT NULL,
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_PastPaddockCrop] PRIMARY KEY ([PastPaddockCropID])
)
GO

CREATE TABLE [dbo].[Ref_RALTEVIABacreCrop] (
    [RALTEVIABacreCropID] int NOT NULL,
    [cropID] int NOT NULL DEFAULT (0),
    [Description] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_RALTEVIABacreCrop] PRIMARY KEY ([RALTEVIABacreCropID])
)
GO

CREATE TABLE [dbo].[Ref_RALTEVIABacreHortiType] (
    [RALTEVIABacreHortiTypeID] int NOT NULL,
    [BacreHortiType] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_RALTEVIABacreHortiType] PRIMARY KEY ([RALTEVIABacreHortiTypeID])
)
GO

CREATE TABLE [dbo].[Ref_RALTEVIABacrePlantPart] (
    [RALTEVIABacrePlantPartID] int NOT NULL,
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_RALTEVIABacrePlantPart] PRIMARY KEY ([RALTEVIABacrePlantPartID])
)
GO

CREATE TABLE [dbo].[Ref_RALTEVIAHortiCrop] (
    [RALTEVIAHortiCropID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_RALTEVIAHortiCrop] PRIMARY KEY ([RALTEVIAHortiCropID])
)
GO

CREATE TABLE [dbo].[Ref_RALTEVIAHortiPlantPart] (
    [RALTEVIAHortiPlantPartID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_RALTEVIAHortiPlantPart] PRIMARY KEY ([RALTEVIAHortiPlantPartID])
)
GO

CREATE TABLE [dbo].[Ref_RALTEVIAPlantGrowthComparative] (
    [RALTEVIAPlantGrowthComparativeID] int NOT NULL,
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_RALTEVIAPlantGrowthComparative] PRIMARY KEY ([RALTEVIAPlantGrowthComparativeID])
)
GO

CREATE TABLE [dbo].[Ref_RALTEVIAPlantGrowthStage] (
    [RALTEVIAPlantGrowthStageID] int NOT NULL,
    [GrowthStageID] int NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_RALTEVIAPlantGrowthStage] PRIMARY KEY ([RALTEVIAPlantGrowthStageID])
)
GO

CREATE TABLE [dbo].[Ref_RALTEVIAPlantSoilType] (
    [RALTEVIAPlantSoilTypeID] int NOT NULL,
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_RALTEVIAPlantSoilType] PRIMARY KEY ([RALTEVIAPlantSoilTypeID])
)
GO

CREATE TABLE [dbo].[Ref_RALTEVIASampleType] (
    [RALTEVIASampleTypeID] int NOT NULL,
    [SampleType] varchar(255) NULL,
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_RALTEVIASampleType] PRIMARY KEY ([RALTEVIASampleTypeID])
)
GO

CREATE TABLE [dbo].[Ref_RALTEVIASoilGrazing] (
    [RALTEVIASoilGrazingID] int NOT NULL,
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_RALTEVIASoilGrazing] PRIMARY KEY ([RALTEVIASoilGrazingID])
)
GO

CREATE TABLE [dbo].[Ref_RALTEVIASoilLupinHI] (
    [RALTEVIASoilLupinHIID] int NOT NULL,
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_RALTEVIASoilLupinHI] PRIMARY KEY ([RALTEVIASoilLupinHIID])
)
GO

CREATE TABLE [dbo].[Ref_RALTEVIASoilTexture] (
    [RALTEVIASoilTextureID] int NOT NULL,
    [Description] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_RALTEVIASoilTexture] PRIMARY KEY ([RALTEVIASoilTextureID])
)
GO

CREATE TABLE [dbo].[Ref_RALTEVIATestType] (
    [RALTEVIATestTypeID] int NOT NULL,
    [RALTEVIASampleTypeID] int NULL,
    [RALTEVIABacreHortiTypeID] int NULL,
    [TestTypeID] int NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_RALTEVIATestType] PRIMARY KEY ([RALTEVIATestTypeID])
)
GO

CREATE TABLE [dbo].[Ref_RALTEVIAZone] (
    [RALTEVIAZoneID] int NOT NULL,
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_RALTEVIAZone] PRIMARY KEY ([RALTEVIAZoneID])
)
GO

CREATE TABLE [dbo].[Ref_RecommendationStatus] (
    [RecommendationStatusID] int NOT NULL,
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_RecommendationStatus] PRIMARY KEY ([RecommendationStatusID])
)
GO

CREATE TABLE [dbo].[Ref_Region] (
    [RegionID] int NOT NULL,
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Region] PRIMARY KEY ([RegionID])
)
GO

CREATE TABLE [dbo].[Ref_ResultSource] (
    [ResultSourceID] int NOT NULL,
    [Description] varchar(255) NULL,
    [Active] bit NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_ResultSource] PRIMARY KEY ([ResultSourceID])
)
GO

CREATE TABLE [dbo].[Ref_SampleType] (
    [SampleTypeID] int NOT NULL,
    [Description] varchar(max) NULL,
    [Active] bit NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_SampleType] PRIMARY KEY ([SampleTypeID])
)
GO

CREATE TABLE [dbo].[Ref_Season] (
    [SeasonID] int NOT NULL,
    [Description] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Season] PRIMARY KEY ([SeasonID])
)
GO

CREATE TABLE [dbo].[Ref_SoilColour] (
    [SoilColourID] int NOT NULL,
    [Description] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_SoilColour] PRIMARY KEY ([SoilColourID])
)
GO

CREATE TABLE [dbo].[Ref_SoilTexture] (
    [SoilTextureID] int NOT NULL,
    [Description] varchar(max) NULL,
    [ClayPercent] decimal(18,2) NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_SoilTexture] PRIMARY KEY ([SoilTextureID])
)
GO

CREATE TABLE [dbo].[Ref_SoilType] (
    [SoilTypeID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_SoilType] PRIMARY KEY ([SoilTypeID])
)
GO

CREATE TABLE [dbo].[Ref_Sugar_AdjustedNRate] (
    [Sugar_AdjustedNRateID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Sugar_AdjustedNRate] PRIMARY KEY ([Sugar_AdjustedNRateID])
)
GO

CREATE TABLE [dbo].[Ref_Sugar_CropClass] (
    [Sugar_CropClassID] int NOT NULL,
    [Description] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Sugar_CropClass] PRIMARY KEY ([Sugar_CropClassID])
)
GO

CREATE TABLE [dbo].[Ref_Sugar_CropCycle] (
    [Sugar_CropCycleID] int NOT NULL,
    [Description] varchar(max) NULL,
    CONSTRAINT [PK_Ref_Sugar_CropCycle] PRIMARY KEY ([Sugar_CropCycleID])
)
GO

CREATE TABLE [dbo].[Ref_Sugar_DryMass_Rate] (
    [Sugar_DryMass_RateID] int NOT NULL,
    [Description] varchar(max) NULL,
    [DryMassRate] decimal(18,2) NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Sugar_DryMass_Rate] PRIMARY KEY ([Sugar_DryMass_RateID])
)
GO

CREATE TABLE [dbo].[Ref_Sugar_LegumeCrop] (
    [Sugar_LegumeCropID] int NOT NULL,
    [Description] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Sugar_LegumeCrop] PRIMARY KEY ([Sugar_LegumeCropID])
)
GO

CREATE TABLE [dbo].[Ref_Sugar_LegumeCrop_Credit] (
    [Sugar_LegumeCrop_CreditID] int NOT NULL,
    [Credit_Rate] decimal(18,2) NOT NULL DEFAULT (0),
    [DryMassRate] decimal(18,2) NOT NULL DEFAULT (0),
    [Harvested] bit NOT NULL DEFAULT (0),
    [NutrientID] int NOT NULL DEFAULT (0),
    [Sugar_LegumeCropID] int NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Sugar_LegumeCrop_Credit] PRIMARY KEY ([Sugar_LegumeCrop_CreditID])
)
GO

CREATE TABLE [dbo].[Ref_Sugar_MillByProduct] (
    [Sugar_MillByProductID] int NOT NULL,
    [Description] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Sugar_MillByProduct] PRIMARY KEY ([Sugar_MillByProductID])
)
GO

CREATE TABLE [dbo].[Ref_Sugar_MillByProduct_Credit] (
    [Sugar_MillByProduct_CreditID] int NOT NULL,
    [AppRate_From] decimal(18,2) NOT NULL DEFAULT (0),
    [AppRate_To] decimal(18,2) NOT NULL DEFAULT (0),
    [Credit_Rate] decimal(18,2) NULL,
    [NutrientID] int NOT NULL DEFAULT (0),
    [Sugar_CropCycleID] int NOT NULL DEFAULT (0),
    [Sugar_MillByProductID] int NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Sugar_MillByProduct_Credit] PRIMARY KEY ([Sugar_MillByProduct_CreditID])
)
GO

CREATE TABLE [dbo].[Ref_Sugar_NMineralisationIndex] (
    [Sugar_NMineralisationIndexID] int NOT NULL,
    [IndexCode] varchar(max) NULL,
    [NormalMineralN] decimal(18,2) NOT NULL DEFAULT (0),
    [OC_From] decimal(18,2) NOT NULL DEFAULT (0),
    [OC_To] decimal(18,2) NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Sugar_NMineralisationIndex] PRIMARY KEY ([Sugar_NMineralisationIndexID])
)
GO

CREATE TABLE [dbo].[Ref_Sugar_Phosphorus_AppRate] (
    [Sugar_Phosphorus_AppRateID] int NOT NULL,
    [BSES_From] decimal(18,2) NOT NULL DEFAULT (0),
    [BSES_To] decimal(18,2) NOT NULL DEFAULT (0),
    [P_Sorption_Class] varchar(max) NULL,
    [Plant_App_Rate] decimal(18,2) NOT NULL DEFAULT (0),
    [Ratoon_App_Rate] decimal(18,2) NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Sugar_Phosphorus_AppRate] PRIMARY KEY ([Sugar_Phosphorus_AppRateID])
)
GO

CREATE TABLE [dbo].[Ref_Sugar_Phosphorus_SorptionClass] (
    [P_Sorption_Class] varchar(max) NOT NULL,
    [PBI_From] decimal(18,2) NOT NULL DEFAULT (0),
    [PBI_To] decimal(18,2) NOT NULL DEFAULT (0),
    CONSTRAINT [PK_Ref_Sugar_Phosphorus_SorptionClass] PRIMARY KEY ([P_Sorption_Class])
)
GO

CREATE TABLE [dbo].[Ref_Sugar_PlantType] (
    [Sugar_PlantTypeID] int NOT NULL,
    [Description] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Sugar_PlantType] PRIMARY KEY ([Sugar_PlantTypeID])
)
GO

CREATE TABLE [dbo].[Ref_Sugar_Potassium_AppRate] (
    [Sugar_Potassium_AppRateID] int NOT NULL,
    [SoilTextureID] int NOT NULL,
    [NitricK_From] decimal(18,2) NOT NULL,
    [NitricK_To] decimal(18,2) NOT NULL,
    [ExchK_From] decimal(18,2) NOT NULL,
    [ExchK_To] decimal(18,2) NOT NULL,
    [Plant_App_Rate] decimal(18,2) NULL,
    [Ratoon_App_Rate] decimal(18,2) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Sugar_Potassium_AppRate] PRIMARY KEY ([Sugar_Potassium_AppRateID])
)
GO

CREATE TABLE [dbo].[Ref_Sugar_Sulphur_AppRate] (
    [Sugar_Sulphur_AppRateID] int NOT NULL,
    [Base_Rate] decimal(18,2) NOT NULL DEFAULT (0),
    [Sugar_NMineralisationIndexID] int NOT NULL DEFAULT (0),
    [Sulphate_From] decimal(18,2) NOT NULL DEFAULT (0),
    [Sulphate_To] decimal(18,2) NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_Sugar_Sulphur_AppRate] PRIMARY KEY ([Sugar_Sulphur_AppRateID])
)
GO

CREATE TABLE [dbo].[Ref_SugarDistrict] (
    [SugarDistrictID] int NOT NULL,
    [Baseline_N_AppRate] decimal(18,2) NOT NULL DEFAULT (0),
    [DistrictName] varchar(max) NULL,
    [GrassCropCredit] decimal(18,2) NOT NULL DEFAULT (0),
    [YieldPotential] decimal(18,2) NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_SugarDistrict] PRIMARY KEY ([SugarDistrictID])
)
GO

CREATE TABLE [dbo].[Ref_TemperatureMineralisation] (
    [TemperatureMineralisationID] int NOT NULL,
    [Temperature] float NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_TemperatureMineralisation] PRIMARY KEY ([TemperatureMineralisationID])
)
GO

CREATE TABLE [dbo].[Ref_TestTypeType] (
    [TestTypeTypeID] int NOT NULL,
    [Description] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_TestTypeType] PRIMARY KEY ([TestTypeTypeID])
)
GO

CREATE TABLE [dbo].[Ref_TimingComment] (
    [TimingCommentID] int NOT NULL,
    [TimingCommentName] varchar(255) NULL,
    [Abbreviation] varchar(50) NULL,
    [ReportSequence] int NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_TimingComment] PRIMARY KEY ([TimingCommentID])
)
GO

CREATE TABLE [dbo].[Ref_WA_BAcre_PKS] (
    [WA_BAcre_PKSID] int NOT NULL,
    [CFertK] decimal(18,2) NOT NULL DEFAULT (0),
    [CFertP] decimal(18,2) NOT NULL DEFAULT (0),
    [CstK] decimal(18,2) NOT NULL DEFAULT (0),
    [CstP] decimal(18,2) NOT NULL DEFAULT (0),
    [Int] decimal(18,2) NOT NULL DEFAULT (0),
    [KMaint] decimal(18,2) NOT NULL DEFAULT (0),
    [PMaint] decimal(18,2) NOT NULL DEFAULT (0),
    [RALTEVIABacreCropID] int NOT NULL DEFAULT (0),
    [SMaint] decimal(18,2) NOT NULL DEFAULT (0),
    [SoilCritS] int NOT NULL DEFAULT (0),
    [SpecSUpt] decimal(18,2) NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_WA_BAcre_PKS] PRIMARY KEY ([WA_BAcre_PKSID])
)
GO

CREATE TABLE [dbo].[Ref_WA_Crop_Price] (
    [WA_Crop_PriceID] int NOT NULL,
    [Price] decimal(18,2) NOT NULL DEFAULT (0),
    [RALTEVIABacreCropID] int NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_WA_Crop_Price] PRIMARY KEY ([WA_Crop_PriceID])
)
GO

CREATE TABLE [dbo].[Ref_WA_PastureComposition] (
    [WA_PastureCompositionID] int NOT NULL,
    [Description] varchar(max) NULL,
    [FactorCriticalK] decimal(18,2) NOT NULL DEFAULT (0),
    [MaintenanceP] decimal(18,2) NOT NULL DEFAULT (0),
    [TargetS] decimal(18,2) NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_WA_PastureComposition] PRIMARY KEY ([WA_PastureCompositionID])
)
GO

CREATE TABLE [dbo].[Ref_WA_PastureConstant] (
    [WA_PastureConstantID] int NOT NULL,
    [Colwell_CapitalRate] decimal(18,2) NOT NULL DEFAULT (0),
    [Constant] varchar(max) NULL,
    [Crit_ColwellPBI] decimal(18,2) NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_WA_PastureConstant] PRIMARY KEY ([WA_PastureConstantID])
)
GO

CREATE TABLE [dbo].[Ref_WA_PBIStatus] (
    [WA_PBIStatusID] int NOT NULL,
    [PBI] decimal(18,2) NOT NULL DEFAULT (0),
    [Status] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_WA_PBIStatus] PRIMARY KEY ([WA_PBIStatusID])
)
GO

CREATE TABLE [dbo].[Ref_WA_RainfallZone] (
    [WA_RainfallZoneID] int NOT NULL,
    [a] decimal(18,2) NOT NULL DEFAULT (0),
    [b] decimal(18,2) NOT NULL DEFAULT (0),
    [Description] varchar(max) NULL,
    [Maint_S] decimal(18,2) NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_WA_RainfallZone] PRIMARY KEY ([WA_RainfallZoneID])
)
GO

CREATE TABLE [dbo].[Ref_WA_TextureKFactor] (
    [WA_TextureKFactorID] int NOT NULL,
    [Capital_K] decimal(18,2) NOT NULL DEFAULT (0),
    [Crit_K] decimal(18,2) NOT NULL DEFAULT (0),
    [Maint_K] decimal(18,2) NOT NULL DEFAULT (0),
    [SoilTextureID] int NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Ref_WA_TextureKFactor] PRIMARY KEY ([WA_TextureKFactorID])
)
GO

CREATE TABLE [dbo].[TestType] (
    [TestTypeID] int NOT NULL,
    [Code] varchar(max) NULL,
    [SampleTypeID] int NULL DEFAULT (0),
    [Name] varchar(max) NULL,
    [LabID] int NOT NULL DEFAULT (0),
    [TestTypeTypeID] int NULL,
    [Active] bit NULL,
    [Deleted] bit NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_TestType] PRIMARY KEY ([TestTypeID])
)
GO

CREATE TABLE [dbo].[TestTypeEnterprise] (
    [TestTypeEnterpriseID] int NOT NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_TestTypeEnterprise] PRIMARY KEY ([TestTypeEnterpriseID])
)
GO

CREATE TABLE [dbo].[Adviser] (
    [AdviserID] int IDENTITY(1,1) NOT NULL,
    [LoginName] varchar(20) NULL,
    [ContactID] int NULL,
    [Active] bit NOT NULL DEFAULT (0),
    [UniqueRefGlobal] uniqueidentifier NULL,
    [Password] varbinary(max) NULL,
    [UniqueRefLocal] uniqueidentifier NULL,
    [Licence] image NULL,
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NOT NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Adviser] PRIMARY KEY ([AdviserID])
)
GO

CREATE TABLE [dbo].[AdviserApplicationComment] (
    [AdviserApplicationCommentID] int IDENTITY(1,1) NOT NULL,
    [ApplicationCommentID] int NOT NULL DEFAULT (0),
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_AdviserApplicationComment] PRIMARY KEY ([AdviserApplicationCommentID])
)
GO

CREATE TABLE [dbo].[AdviserComment] (
    [AdviserCommentID] int IDENTITY(1,1) NOT NULL,
    [UniqueRefLocal] uniqueidentifier NULL,
    [AdviserID] int NULL,
    [AdviserCommentName] varchar(max) NULL,
    [Category] varchar(255) NULL,
    [Comment] varchar(max) NULL,
    [Favourite] bit NULL,
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_AdviserComment] PRIMARY KEY ([AdviserCommentID])
)
GO

CREATE TABLE [dbo].[AdviserEvaluation] (
    [AdviserEvaluationID] int IDENTITY(1,1) NOT NULL,
    [EvaluationID] int NOT NULL DEFAULT (0),
    [AdviserID] int NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_AdviserEvaluation] PRIMARY KEY ([AdviserEvaluationID])
)
GO

CREATE TABLE [dbo].[AdviserEvaluationModelParameter] (
    [AdviserEvaluationModelParameterID] int IDENTITY(1,1) NOT NULL,
    [AdviserID] int NOT NULL DEFAULT (0),
    [EvaluationModelParameterID] int NOT NULL DEFAULT (0),
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_AdviserEvaluationModelParameter] PRIMARY KEY ([AdviserEvaluationModelParameterID])
)
GO

CREATE TABLE [dbo].[AdviserFPD_Blend] (
    [AdviserFPD_BlendID] int IDENTITY(1,1) NOT NULL,
    [AdviserID] int NOT NULL DEFAULT (0),
    [FPD_BlendID] int NULL,
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_AdviserFPD_Blend] PRIMARY KEY ([AdviserFPD_BlendID])
)
GO

CREATE TABLE [dbo].[AdviserLocation] (
    [AdviserLocationID] int IDENTITY(1,1) NOT NULL,
    [AdviserID] int NOT NULL DEFAULT (0),
    [LocationID] int NOT NULL DEFAULT (0),
    [DateCreated] datetime NOT NULL DEFAULT (getdate()),
    [DateModified] datetime NOT NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_AdviserLocation] PRIMARY KEY ([AdviserLocationID])
)
GO

CREATE TABLE [dbo].[AdviserRecommendation] (
    [AdviserRecommendationID] int IDENTITY(1,1) NOT NULL,
    [AdviserID] int NOT NULL DEFAULT (0),
    [RecommendationID] int NOT NULL DEFAULT (0),
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_AdviserRecommendation] PRIMARY KEY ([AdviserRecommendationID])
)
GO

CREATE TABLE [dbo].[AdviserTimingComment] (
    [AdviserTimingCommentID] int IDENTITY(1,1) NOT NULL,
    [TimingCommentID] int NOT NULL DEFAULT (0),
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_AdviserTimingComment] PRIMARY KEY ([AdviserTimingCommentID])
)
GO

CREATE TABLE [dbo].[ApplicationComment] (
    [ApplicationCommentID] int IDENTITY(1,1) NOT NULL,
    [UniqueRefLocal] uniqueidentifier NULL,
    [AdviserID] int NULL,
    [ApplicationCommentName] varchar(max) NULL,
    [Abbreviation] varchar(255) NULL,
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_ApplicationComment] PRIMARY KEY ([ApplicationCommentID])
)
GO

CREATE TABLE [dbo].[CarbonType] (
    [CarbonTypeID] int IDENTITY(1,1) NOT NULL,
    [l_Active] float NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_CarbonType] PRIMARY KEY ([CarbonTypeID])
)
GO

CREATE TABLE [dbo].[Contact] (
    [ContactID] int IDENTITY(1,1) NOT NULL,
    [UniqueRefLocal] uniqueidentifier NULL,
    [Surname] varchar(max) NULL,
    [FirstName] varchar(max) NULL,
    [Company] varchar(max) NULL,
    [Address] varchar(max) NULL,
    [City] varchar(max) NULL,
    [State] varchar(max) NULL,
    [Postcode] varchar(max) NULL,
    [Country] varchar(max) NULL,
    [PhoneWork] varchar(max) NULL,
    [PhoneHome] varchar(max) NULL,
    [PhoneMobile] varchar(max) NULL,
    [Fax] varchar(max) NULL,
    [Email] varchar(max) NULL,
    [DateCreated] datetime NOT NULL DEFAULT (getdate()),
    [DateModified] datetime NOT NULL DEFAULT (getdate()),
    [Branch] varchar(255) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_Contact] PRIMARY KEY ([ContactID])
)
GO

CREATE TABLE [dbo].[Cot_DayDegree] (
    [Cot_DayDegreeID] int IDENTITY(1,1) NOT NULL,
    [PaddockID] int NOT NULL DEFAULT (0),
    [SampleDate] datetime NULL,
    [DayDegree] decimal(18,2) NULL,
    [InCropN] decimal(18,2) NULL,
    [ModifiedDate] datetime NOT NULL DEFAULT (getdate()),
    CONSTRAINT [PK_Cot_DayDegree] PRIMARY KEY ([Cot_DayDegreeID])
)
GO

CREATE TABLE [dbo].[DBVersion] (
    [DBVersionID] int IDENTITY(1,1) NOT NULL,
    [Version] int NOT NULL DEFAULT (0),
    [LastUpdateScript] datetime NULL,
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [LastUpdateReferenceData] datetime NULL,
    [UpdateVer] rowversion NOT NULL,
    [IDSeriesFrom] int NULL,
    [IDSeriesTo] int NULL,
    CONSTRAINT [PK_DBVersion] PRIMARY KEY ([DBVersionID])
)
GO

CREATE TABLE [dbo].[EvaluationModelParameter] (
    [EvaluationModelParameterID] int IDENTITY(1,1) NOT NULL,
    [EvaluationModelParameterName] varchar(50) NULL,
    [NkgCost] float NULL,
    [PkgCost] float NULL,
    [KkgCost] float NULL,
    [Price] float NULL,
    [InterestRate] float NULL,
    [LoanMonths] float NULL,
    [OverheadCosts] float NULL,
    [SummerRain] bit NULL,
    [UniqueRefLocal] uniqueidentifier NULL,
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    [GrainGradeID] int NULL,
    CONSTRAINT [PK_EvaluationModelParameter] PRIMARY KEY ([EvaluationModelParameterID])
)
GO

CREATE TABLE [dbo].[Farm] (
    [FarmID] int IDENTITY(1,1) NOT NULL,
    [ContactID] int NULL,
    [OrganisationID] int NOT NULL DEFAULT (0),
    [FarmName] varchar(100) NULL,
    [UniqueRefLocal] uniqueidentifier NULL,
    [GeneralNotes] varchar(max) NULL,
    [FertilizerNotes] varchar(max) NULL,
    [UniqueRefOther] varchar(15) NULL,
    [UniqueRefGlobal] uniqueidentifier NULL,
    [DateCreated] datetime NOT NULL DEFAULT (getdate()),
    [DateModified] datetime NOT NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    [GPSDatumID] int NULL,
    [GPSGridID] int NULL,
    [GPSFormatID] int NULL,
    CONSTRAINT [PK_Farm] PRIMARY KEY ([FarmID])
)
GO

CREATE TABLE [dbo].[GrowingSeasonComment] (
    [GrowingSeasonCommentID] int IDENTITY(1,1) NOT NULL,
    [FarmID] int NULL,
    [SeasonYearID] int NULL,
    [Comments] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    [UniqueRefLocal] uniqueidentifier NULL,
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    CONSTRAINT [PK_GrowingSeasonComment] PRIMARY KEY ([GrowingSeasonCommentID])
)
GO

CREATE TABLE [dbo].[LabTest] (
    [LabTestID] int IDENTITY(1,1) NOT NULL,
    [PaddockSectionID] int NOT NULL DEFAULT (0),
    [ReportRef] varchar(20) NULL,
    [Barcode] varchar(20) NULL,
    [TestTypeID] int NOT NULL DEFAULT (0),
    [LabTestGroupID] int NOT NULL DEFAULT (0),
    [Sequence] int NOT NULL DEFAULT (0),
    [SampleBagRef] varchar(20) NULL,
    [SampleDate] datetime NULL,
    [PlantingDate] datetime NULL,
    [CropID] int NOT NULL DEFAULT (0),
    [CropOther] varchar(50) NULL,
    [CropVariety] varchar(50) NULL,
    [GrowthStageID] int NOT NULL DEFAULT (0),
    [GrowthStageOther] varchar(50) NULL,
    [UniqueRefLocal] uniqueidentifier NULL,
    [DateCreated] datetime NOT NULL DEFAULT (getdate()),
    [DateModified] datetime NOT NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    [ResultSourceID] int NULL,
    [AnalysisDate] datetime NULL,
    [ReceivedDate] datetime NULL,
    [Lab_LatitudeGPS] varchar(20) NULL,
    [Lab_LongitudeGPS] varchar(20) NULL,
    [Lab_Altitude] varchar(20) NULL,
    [Lab_GridReference] varchar(20) NULL,
    [LatitudeGPS] float NULL,
    [LongitudeGPS] float NULL,
    CONSTRAINT [PK_LabTest] PRIMARY KEY ([LabTestID])
)
GO

CREATE TABLE [dbo].[LabTestAnalyte] (
    [LabTestAnalyteID] int IDENTITY(1,1) NOT NULL,
    [LabTestID] int NOT NULL DEFAULT (0),
    [AnalyteID] int NOT NULL DEFAULT (0),
    [ResultText] varchar(max) NULL,
    [ResultValue] float NULL,
    [UpdateVer] rowversion NOT NULL,
    [DateCreated] datetime NOT NULL DEFAULT (getdate()),
    [DateModified] datetime NOT NULL DEFAULT (getdate()),
    CONSTRAINT [PK_LabTestAnalyte] PRIMARY KEY ([LabTestAnalyteID])
)
GO

CREATE TABLE [dbo].[LabTestGP] (
    [GPSID] int NOT NULL,
    [LabTestPreloggedID] int NOT NULL DEFAULT (0),
    [LatitudeGPS] float NOT NULL DEFAULT (0),
    [LongitudeGPS] float NOT NULL DEFAULT (0),
    [Sequence] int NOT NULL DEFAULT (0),
    CONSTRAINT [PK_LabTestGP] PRIMARY KEY ([GPSID])
)
GO

CREATE TABLE [dbo].[LabTestGroup] (
    [LabTestGroupID] int IDENTITY(1,1) NOT NULL,
    [ReportRef] varchar(40) NULL,
    [UniqueRefLocal] uniqueidentifier NULL,
    [SampleMonth] int NOT NULL DEFAULT (0),
    [DateCreated] datetime NOT NULL DEFAULT (getdate()),
    [DateModified] datetime NOT NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_LabTestGroup] PRIMARY KEY ([LabTestGroupID])
)
GO

CREATE TABLE [dbo].[LabTestGroupRALTEVIA] (
    [LabTestGroupID] int NOT NULL,
    [GrowerAccount] varchar(255) NULL,
    [VRTCompound] bit NOT NULL DEFAULT (0),
    [PatchOutTDFertilizers] bit NOT NULL DEFAULT (0),
    [PatchOutTDAmendments] bit NOT NULL DEFAULT (0),
    [VRTTDFertilizers] bit NOT NULL DEFAULT (0),
    [VRTTDAmendments] bit NOT NULL DEFAULT (0),
    [PastFertilizerUse] varchar(max) NULL,
    [OriginalVegetation] varchar(max) NULL,
    [IrrigationUsed] bit NOT NULL DEFAULT (0),
    [FoliarSpray3Month] bit NOT NULL DEFAULT (0),
    [FertilizerAmendment3Month] bit NOT NULL DEFAULT (0),
    [GrowthProblemsObserved] bit NOT NULL DEFAULT (0),
    [AddFert] bit NOT NULL DEFAULT (0),
    [AddFertVRT] bit NOT NULL DEFAULT (0),
    [Foliar] bit NOT NULL DEFAULT (0),
    [FoliarPatchOut] bit NOT NULL DEFAULT (0),
    [FertAmendThisSeason] varchar(max) NULL,
    [FertHerbInLastMonth] varchar(max) NULL,
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UniqueRefLocal] uniqueidentifier NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_LabTestGroupRALTEVIA] PRIMARY KEY ([LabTestGroupID])
)
GO

CREATE TABLE [dbo].[LabTestPrelogged] (
    [LabTestPreloggedID] int IDENTITY(1,1) NOT NULL,
    [LabTestID] int NULL,
    [ParentLabTestPreloggedID] int NULL,
    [PaddockSectionID] int NULL,
    [Barcode] varchar(20) NULL,
    [UniqueRefLocal] uniqueidentifier NULL DEFAULT (newid()),
    [PurchaseOrderNo] varchar(20) NULL,
    [TestTypeID] int NULL,
    [Sequence] int NOT NULL DEFAULT (0),
    [LabID] int NULL,
    [LabTestPreloggedIDBatch] int NULL,
    [PreLogTypeID] int NULL,
    [DateCreated] datetime NOT NULL DEFAULT (getdate()),
    [Description] varchar(100) NULL,
    [EvaluationID] int NULL,
    [LocationID] int NULL,
    [LocationSoilID] int NULL,
    [SampleDate] datetime NULL,
    [PlantingDate] datetime NULL,
    [HarvestDate] datetime NULL,
    [SampleDepthFrom] decimal(18,2) NULL,
    [SampleDepthTo] decimal(18,2) NULL,
    [BulkDensity] decimal(18,2) NULL,
    [TargetYield] decimal(18,2) NULL,
    [TargetProtein] decimal(18,2) NULL,
    [PUm1PastPaddockCropID] int NULL,
    [PUm2PastPaddockCropID] int NULL,
    [PUm3PastPaddockCropID] int NULL,
    [PUm1ManureTypeID] int NULL,
    [PUm2ManureTypeID] int NULL,
    [PUm3ManureTypeID] int NULL,
    [PUm4ManureTypeID] int NULL,
    [PUm1ManureApplicationID] int NULL,
    [PUm2ManureApplicationID] int NULL,
    [PUm3ManureApplicationID] int NULL,
    [PUm4ManureApplicationID] int NULL,
    [PUm1ManureRate] decimal(18,2) NULL,
    [PUm2ManureRate] decimal(18,2) NULL,
    [PUm3ManureRate] decimal(18,2) NULL,
    [PUm4ManureRate] decimal(18,2) NULL,
    [DateModified] datetime NOT NULL DEFAULT (getdate()),
    [CottonCropTypeID] int NULL,
    [CottonCompactionFactorID] int NULL,
    [CottonNAppliedPreplant] int NULL,
    [DistrictID] int NULL,
    [DistrictYieldPotential] decimal(18,2) NULL,
    [AvgBlockYield] decimal(18,2) NULL,
    [AdjustedYieldPotential] decimal(18,2) NULL,
    [NonTestedNitricK] decimal(18,2) NULL,
    [Sugar_CropClassID] int NULL,
    [Sugar_PlantTypeID] int NULL,
    [Sugar_LegumeCropID] int NULL,
    [LegumeCropHarvested] bit NULL,
    [Sugar_DryMass_RateID] int NULL,
    [Irrigation] bit NULL,
    [IrrigationVolume] decimal(18,2) NULL,
    [N_Concentration] decimal(18,2) NULL,
    [N_Estimate] decimal(18,2) NULL,
    [S_Concentration] decimal(18,2) NULL,
    [S_Estimate] decimal(18,2) NULL,
    [K_Concentration] decimal(18,2) NULL,
    [K_Estimate] decimal(18,2) NULL,
    [Sugar_MillByProductID] int NULL,
    [Sugar_MillByProduct_AppRate] decimal(18,2) NULL,
    [LatitudeGPS] float NULL,
    [LongitudeGPS] float NULL,
    [TargetYieldLow] decimal(18,2) NULL,
    [TargetYieldHigh] decimal(18,2) NULL,
    [TargetProteinLow] decimal(18,2) NULL,
    [TargetProteinHigh] decimal(18,2) NULL,
    [HarvestIndexAvg] decimal(18,2) NULL,
    [OverrideNTransferEfficiency] decimal(18,2) NULL,
    [InCropN] bit NULL,
    [ZaddocksDays] int NULL,
    [CropInfo] varchar(500) NULL,
    [Cotton_PreviousCrop_FactorID] int NULL,
    [Cotton_ProductionTypeID] int NULL,
    [Cotton_SoilStructure_FactorID] int NULL,
    [Cotton_SoilType_FactorID] int NULL,
    [Cotton_GreenManure_FactorID] int NULL,
    [Cotton_BuildUp_Period_P] decimal(18,2) NULL,
    [Cotton_BuildUp_Period_K] decimal(18,2) NULL,
    [ClimateID] int NULL,
    [SodiumBaseSatPct] decimal(18,2) NULL,
    [ExchHPct] decimal(18,2) NULL,
    [GenericParamD01] decimal(18,2) NULL,
    [GenericParamD02] decimal(18,2) NULL,
    [GenericParamD03] decimal(18,2) NULL,
    [GenericParamD04] decimal(18,2) NULL,
    [GenericParamD05] decimal(18,2) NULL,
    [GenericParamI01] int NULL,
    [GenericParamI02] int NULL,
    [GenericParamI03] int NULL,
    [UpdateVer] rowversion NOT NULL,
    [TargetOilLow] decimal(18,2) NULL,
    [TargetOil] decimal(18,2) NULL,
    [TargetOilHigh] decimal(18,2) NULL,
    CONSTRAINT [PK_LabTestPrelogged] PRIMARY KEY ([LabTestPreloggedID])
)
GO

CREATE TABLE [dbo].[LabTestPreloggedPaddock] (
    [LabTestPreloggedID] int NOT NULL,
    [PaddockID] int NOT NULL,
    CONSTRAINT [PK_LabTestPreloggedPaddock] PRIMARY KEY ([LabTestPreloggedID], [PaddockID])
)
GO

CREATE TABLE [dbo].[LabTestRALTEVIA] (
    [LabTestID] int NOT NULL,
    [AnalysisDate] datetime NULL,
    [ReceivedDate] datetime NULL,
    [RALTEVIASampleTypeID] int NULL,
    [SampleTypeOther] varchar(255) NULL,
    [RALTEVIABacreHortiTypeID] int NULL,
    [BacreHortiTypeOther] varchar(255) NULL,
    [RALTEVIAZoneID] int NULL,
    [PU0BacreCropID] int NULL,
    [PU0BacreCropOther] varchar(255) NULL,
    [PU0HortiCropID] int NULL,
    [PU0HortiCropOther] varchar(255) NULL,
    [PU1BacreCropID] int NULL,
    [PU1BacreCropOther] varchar(255) NULL,
    [PU1HortiCropID] int NULL,
    [PU1HortiCropOther] varchar(255) NULL,
    [PU0CropVariety] varchar(255) NULL,
    [PU0CropTargetYield] float NULL,
    [PU0CropTargetQuality] varchar(255) NULL,
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_LabTestRALTEVIA] PRIMARY KEY ([LabTestID])
)
GO

CREATE TABLE [dbo].[LabTestRALTEVIAPlant] (
    [LabTestID] int NOT NULL,
    [PlantWeight] float NULL,
    [PlantCount] int NULL,
    [PlantingDate] datetime NULL,
    [EmergenceDate] datetime NULL,
    [RALTEVIABacrePlantPartID] int NULL,
    [BacrePlantPartOther] varchar(255) NULL,
    [RALTEVIAHortiPlantPartID] int NULL,
    [HortiPlantPartOther] varchar(255) NULL,
    [RALTEVIAPlantGrowthStageID] int NULL,
    [GrowthStageOther] varchar(255) NULL,
    [RALTEVIAPlantGrowthComparativeID] int NULL,
    [RALTEVIAPlantSoilTypeID] int NULL,
    [GravelPresent] bit NOT NULL DEFAULT (0),
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    [EmergenceDay] int NULL,
    [EmergenceDaySince] int NULL,
    CONSTRAINT [PK_LabTestRALTEVIAPlant] PRIMARY KEY ([LabTestID])
)
GO

CREATE TABLE [dbo].[LabTestRALTEVIASoil] (
    [LabTestID] int NOT NULL,
    [SampleDepthFrom] float NULL,
    [SampleDepthTo] float NULL,
    [PU0PastureGrazingUseID] int NULL,
    [PU0PastureGrazingUseOther] varchar(255) NULL,
    [PU0PastureTargetYield] float NULL,
    [PU0PastureTargetDSE] float NULL,
    [PU0PastureLegumePercent] float NULL,
    [PUm1BacreCropID] int NULL,
    [PUm1LupinYield] float NULL,
    [PUm1LupinHIID] int NULL,
    [PUm1PastureProduction] float NULL,
    [PUm1PastureDSE] float NULL,
    [PUm1PastureLegumePercent] float NULL,
    [PUm2BacreCropID] int NULL,
    [PUm2LupinYield] float NULL,
    [PUm2LupinHIID] int NULL,
    [PUm2PastureProduction] float NULL,
    [PUm2PastureDSE] float NULL,
    [PUm2PastureLegumePercent] float NULL,
    [GravelPercent] float NULL,
    [RALTEVIASoilTextureID] int NULL,
    [SoilColour] varchar(255) NULL,
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_LabTestRALTEVIASoil] PRIMARY KEY ([LabTestID])
)
GO

CREATE TABLE [dbo].[ManagementZone] (
    [ManagementZoneID] int IDENTITY(1,1) NOT NULL,
    [PaddockID] int NOT NULL DEFAULT (0),
    [SeasonYearID] int NOT NULL DEFAULT (0),
    [ManagementZoneName] varchar(max) NULL,
    [UniqueRefLocal] uniqueidentifier NULL,
    [GeneralNotes] varchar(max) NULL,
    [FertilizerNotes] varchar(max) NULL,
    [Area] float NULL,
    [DateCreated] datetime NOT NULL DEFAULT (getdate()),
    [DateModified] datetime NOT NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_ManagementZone] PRIMARY KEY ([ManagementZoneID])
)
GO

CREATE TABLE [dbo].[Organisation] (
    [OrganisationID] int IDENTITY(1,1) NOT NULL,
    [OrganisationName] varchar(max) NULL,
    [UniqueRefLocal] uniqueidentifier NULL,
    [DateCreated] datetime NOT NULL DEFAULT (getdate()),
    [DateModified] datetime NOT NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    [UniqueRefGlobal] uniqueidentifier NULL,
    CONSTRAINT [PK_Organisation] PRIMARY KEY ([OrganisationID])
)
GO

CREATE TABLE [dbo].[OrganisationReference] (
    [OrganisationReferenceID] int IDENTITY(1,1) NOT NULL,
    [OrganisationID] int NULL,
    [Reference] varchar(255) NULL,
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_OrganisationReference] PRIMARY KEY ([OrganisationReferenceID])
)
GO

CREATE TABLE [dbo].[OtherBlend] (
    [OtherBlendID] int IDENTITY(1,1) NOT NULL,
    [UniqueRefLocal] uniqueidentifier NULL,
    [OtherBlendName] varchar(50) NULL,
    [FinenessPercent] float NULL,
    [NeutralisingValue] float NULL,
    [FPDApplicationTypeID] int NOT NULL DEFAULT (0),
    [DateCreated] datetime NOT NULL DEFAULT (getdate()),
    [DateModified] datetime NOT NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    [IsTestType] bit NOT NULL DEFAULT (0),
    [FPDSupplierID] int NOT NULL DEFAULT (0),
    [Cost] decimal(18,2) NOT NULL DEFAULT (0),
    [Unit] varchar(20) NULL,
    [CostUnit] varchar(20) NULL,
    CONSTRAINT [PK_OtherBlend] PRIMARY KEY ([OtherBlendID])
)
GO

CREATE TABLE [dbo].[OtherBlendNutrient] (
    [OtherBlendNutrientID] int IDENTITY(1,1) NOT NULL,
    [OtherBlendID] int NULL,
    [NutrientPercent] float NOT NULL DEFAULT (0),
    [UniqueRefLocal] uniqueidentifier NULL,
    [NutrientID] int NULL,
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_OtherBlendNutrient] PRIMARY KEY ([OtherBlendNutrientID])
)
GO

CREATE TABLE [dbo].[Paddock] (
    [PaddockID] int IDENTITY(1,1) NOT NULL,
    [FarmID] int NOT NULL DEFAULT (0),
    [PaddockName] varchar(max) NULL,
    [UniqueRefLocal] uniqueidentifier NULL,
    [GeneralNotes] varchar(max) NULL,
    [FertilizerNotes] varchar(max) NULL,
    [Area] float NULL,
    [DateCreated] datetime NOT NULL DEFAULT (getdate()),
    [DateModified] datetime NOT NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    [OrderID] int NULL,
    [UniqueRefGlobal] uniqueidentifier NULL,
    CONSTRAINT [PK_Paddock] PRIMARY KEY ([PaddockID])
)
GO

CREATE TABLE [dbo].[PaddockPlan] (
    [PaddockPlanID] int IDENTITY(1,1) NOT NULL,
    [PaddockID] int NOT NULL DEFAULT (0),
    [SeasonYearID] int NOT NULL DEFAULT (0),
    [Comment] varchar(max) NULL,
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    [UniqueRefLocal] uniqueidentifier NULL,
    CONSTRAINT [PK_PaddockPlan] PRIMARY KEY ([PaddockPlanID])
)
GO

CREATE TABLE [dbo].[PaddockSection] (
    [PaddockSectionID] int IDENTITY(1,1) NOT NULL,
    [ManagementZoneID] int NOT NULL DEFAULT (0),
    [PaddockSectionName] varchar(100) NULL,
    [UniqueRefLocal] uniqueidentifier NULL DEFAULT (newid()),
    [CropID] int NOT NULL DEFAULT (0),
    [CropOther] varchar(50) NULL,
    [CropVariety] varchar(50) NULL,
    [LatitudeGPS] varchar(20) NULL,
    [LongitudeGPS] varchar(20) NULL,
    [Altitude] varchar(20) NULL,
    [GridReference] varchar(20) NULL,
    [Area] float NULL,
    [AreaPercent] float NULL,
    [DateCreated] datetime NOT NULL DEFAULT (getdate()),
    [DateModified] datetime NOT NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    [SoilTextureID] int NULL,
    CONSTRAINT [PK_PaddockSection] PRIMARY KEY ([PaddockSectionID])
)
GO

CREATE TABLE [dbo].[Recommendation] (
    [RecommendationID] int IDENTITY(1,1) NOT NULL,
    [BaseRecommendationID] int NULL,
    [RecommendationGroupID] int NULL,
    [RecommendationName] varchar(100) NULL,
    [UniqueRefLocal] uniqueidentifier NULL,
    [AdviserID] int NOT NULL DEFAULT (0),
    [RecommendationStatusID] int NOT NULL DEFAULT (0),
    [EvaluationComments] varchar(max) NULL,
    [RecommendationComments] varchar(max) NULL,
    [ImplementationComments] varchar(max) NULL,
    [RecommendationComments2] varchar(max) NULL,
    [RecommendationComments3] varchar(max) NULL,
    [RecommendationComments4] varchar(max) NULL,
    [EvaluationComments2] varchar(max) NULL,
    [EvaluationComments3] varchar(max) NULL,
    [EvaluationComments4] varchar(max) NULL,
    [DateCreated] datetime NOT NULL DEFAULT (getdate()),
    [DateModified] datetime NOT NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    [RecommendationVersion] int NOT NULL DEFAULT (0),
    [UpdatedRecommendationID] int NULL,
    [ImplementationComments2] varchar(max) NULL,
    [ImplementationComments3] varchar(max) NULL,
    [ImplementationComments4] varchar(max) NULL,
    CONSTRAINT [PK_Recommendation] PRIMARY KEY ([RecommendationID])
)
GO

CREATE TABLE [dbo].[RecommendationBlend] (
    [RecommendationBlendID] int IDENTITY(1,1) NOT NULL,
    [OtherBlendID] int NULL,
    [RecommendationID] int NOT NULL DEFAULT (0),
    [Sequence] int NOT NULL DEFAULT (0),
    [ApplicationCommentID] int NOT NULL DEFAULT (0),
    [TimingCommentID] int NOT NULL DEFAULT (0),
    [FPDBlendID] int NULL,
    [FPDApplicationTypeID] int NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    [Sugar_CropCycleID] int NULL,
    CONSTRAINT [PK_RecommendationBlend] PRIMARY KEY ([RecommendationBlendID])
)
GO

CREATE TABLE [dbo].[RecommendationBlendActual] (
    [RecommendationBlendActualID] int IDENTITY(1,1) NOT NULL,
    [OtherBlendID] int NULL,
    [RecommendationID] int NOT NULL DEFAULT (0),
    [Sequence] int NULL,
    [FPDBlendID] int NULL,
    [ApplicationCommentID] int NOT NULL DEFAULT (0),
    [TimingCommentID] int NOT NULL DEFAULT (0),
    [FPDApplicationTypeID] int NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_RecommendationBlendActual] PRIMARY KEY ([RecommendationBlendActualID])
)
GO

CREATE TABLE [dbo].[RecommendationBlendActualRate] (
    [RecommendationBlendActualRateID] int IDENTITY(1,1) NOT NULL,
    [RecommendationBlendActualID] int NOT NULL DEFAULT (0),
    [RecommendationEvaluationID] int NOT NULL DEFAULT (0),
    [Rate] float NULL,
    [UpdateVer] rowversion NOT NULL,
    [Selected] bit NOT NULL DEFAULT (0),
    CONSTRAINT [PK_RecommendationBlendActualRate] PRIMARY KEY ([RecommendationBlendActualRateID])
)
GO

CREATE TABLE [dbo].[RecommendationBlendGeneric] (
    [RecommendationBlendGenericID] int IDENTITY(1,1) NOT NULL,
    [RecommendationID] int NOT NULL DEFAULT (0),
    [FPDBlendID] int NOT NULL DEFAULT (0),
    [TimingCommentID] int NOT NULL DEFAULT (0),
    [FPDApplicationTypeID] int NOT NULL DEFAULT (0),
    [ApplicationCommentID] int NOT NULL DEFAULT (0),
    [ApplicationRate] decimal(18,2) NOT NULL DEFAULT (0),
    [BaseFertiliser] varchar(100) NULL,
    [Cost] decimal(18,2) NOT NULL DEFAULT (0),
    [ElementBase] decimal(18,2) NOT NULL DEFAULT (0),
    [PctFactor] decimal(18,2) NOT NULL DEFAULT (0),
    CONSTRAINT [PK_RecommendationBlendGeneric] PRIMARY KEY ([RecommendationBlendGenericID])
)
GO

CREATE TABLE [dbo].[RecommendationBlendRate] (
    [RecommendationBlendRateID] int IDENTITY(1,1) NOT NULL,
    [RecommendationBlendID] int NOT NULL DEFAULT (0),
    [Rate] float NOT NULL DEFAULT (0),
    [RecommendationEvaluationID] int NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    [Selected] bit NOT NULL DEFAULT (0),
    CONSTRAINT [PK_RecommendationBlendRate] PRIMARY KEY ([RecommendationBlendRateID])
)
GO

CREATE TABLE [dbo].[RecommendationEvaluation] (
    [RecommendationEvaluationID] int IDENTITY(1,1) NOT NULL,
    [LabTestID] int NULL,
    [PaddockSectionID] int NULL,
    [RecommendationID] int NOT NULL DEFAULT (0),
    [Sequence] int NULL,
    [EvaluationID] int NULL,
    [CropID] int NOT NULL DEFAULT (0),
    [TargetYield] float NULL,
    [CropOther] varchar(max) NULL,
    [CropVariety] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_RecommendationEvaluation] PRIMARY KEY ([RecommendationEvaluationID])
)
GO

CREATE TABLE [dbo].[RecommendationEvaluationAnalyte] (
    [RecommendationEvaluationAnalyteID] int IDENTITY(1,1) NOT NULL,
    [RecommendationEvaluationID] int NOT NULL DEFAULT (0),
    [AnalyteID] int NOT NULL DEFAULT (0),
    [AnalyteSourceID] int NOT NULL DEFAULT (0),
    [EvalModelIOModeID] int NOT NULL DEFAULT (0),
    [AnalyteResult] float NULL,
    [ActualAnalyteStatus] int NULL,
    [ActualApplyAmount] float NULL,
    [ActualComment] varchar(max) NULL,
    [AdjustedAnalyteStatus] int NULL,
    [AdjustedApplyAmount] float NULL,
    [AdjustedComment] varchar(max) NULL,
    [UpdateVer] rowversion NOT NULL,
    [ActualAnalyteStatus2] int NULL,
    [ActualAnalyteStatus3] int NULL,
    [ActualApplyAmount2] float NULL,
    [ActualApplyAmount3] float NULL,
    [ActualComment2] varchar(max) NULL,
    [ActualComment3] varchar(max) NULL,
    [AdjustedAnalyteStatus2] int NULL,
    [AdjustedAnalyteStatus3] int NULL,
    [AdjustedApplyAmount2] float NULL,
    [AdjustedApplyAmount3] float NULL,
    [AdjustedComment2] varchar(max) NULL,
    [AdjustedComment3] varchar(max) NULL,
    [ActualAnalyteStatus4] int NULL,
    [ActualAnalyteStatus5] int NULL,
    [ActualApplyAmount4] float NULL,
    [ActualApplyAmount5] float NULL,
    [ActualComment4] varchar(max) NULL,
    [ActualComment5] varchar(max) NULL,
    [AdjustedAnalyteStatus4] int NULL,
    [AdjustedAnalyteStatus5] int NULL,
    [AdjustedApplyAmount4] float NULL,
    [AdjustedApplyAmount5] float NULL,
    [AdjustedComment4] varchar(max) NULL,
    [AdjustedComment5] varchar(max) NULL,
    CONSTRAINT [PK_RecommendationEvaluationAnalyte] PRIMARY KEY ([RecommendationEvaluationAnalyteID])
)
GO

CREATE TABLE [dbo].[RecommendationEvaluationCSBPBNSSoil] (
    [RecommendationEvaluationID] int NOT NULL,
    [EvaluationModelParameterID] int NULL,
    [advPU0BacreCropID] int NULL,
    [advPUm1BacreCropID] int NULL,
    [advPUm2BacreCropID] int NULL,
    [advPU0PastureGrazingUseID] int NULL,
    [advPUm1PastureProduction] float NULL,
    [advPUm2PastureProduction] float NULL,
    [advPUm1LupinHIID] int NULL,
    [advPUm2LupinHIID] int NULL,
    [advPUm1PastureLegumePercent] float NULL,
    [advPUm2PastureLegumePercent] float NULL,
    [advPU0CropTargetYield] float NULL,
    [advPU0PastureLegumePercent] float NULL,
    [advPUm1LupinYield] float NULL,
    [advPUm2LupinYield] float NULL,
    [advor_pastv] float NULL,
    [NkgCost] float NULL,
    [PkgCost] float NULL,
    [KkgCost] float NULL,
    [Price] float NULL,
    [InterestRate] float NULL,
    [LoanMonths] float NULL,
    [OverheadCosts] float NULL,
    [SummerRain] bit NOT NULL DEFAULT (0),
    [UpdateVer] rowversion NOT NULL,
    [GrainGradeID] int NULL,
    CONSTRAINT [PK_RecommendationEvaluationCSBPBNSSoil] PRIMARY KEY ([RecommendationEvaluationID])
)
GO

CREATE TABLE [dbo].[RecommendationEvaluationRALTEVIALime] (
    [RecommendationEvaluationID] int NOT NULL,
    [pHDesired] float NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_RecommendationEvaluationRALTEVIALime] PRIMARY KEY ([RecommendationEvaluationID])
)
GO

CREATE TABLE [dbo].[RecommendationEvaluationRyegrassNSLink] (
    [RecommendationEvaluationRyegrassNSLinkID] int IDENTITY(1,1) NOT NULL,
    [RecommendationEvaluationID] int NOT NULL DEFAULT (0),
    [Month] int NOT NULL DEFAULT (0),
    [PastureUtilisaton] int NULL,
    [RequiredBiomass] int NULL,
    [GreenFeed] int NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_RecommendationEvaluationRyegrassNSLink] PRIMARY KEY ([RecommendationEvaluationRyegrassNSLinkID])
)
GO

CREATE TABLE [dbo].[RecommendationGroup] (
    [RecommendationGroupID] int IDENTITY(1,1) NOT NULL,
    [UniqueRefLocal] uniqueidentifier NULL,
    [RecommendationGroupName] varchar(255) NULL,
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_RecommendationGroup] PRIMARY KEY ([RecommendationGroupID])
)
GO

CREATE TABLE [dbo].[RecommendationRALTEVIA] (
    [RecommendationID] int NOT NULL,
    [VRTCompound] bit NOT NULL DEFAULT (0),
    [PatchOutTDFertilizers] bit NOT NULL DEFAULT (0),
    [PatchOutTDAmendments] bit NOT NULL DEFAULT (0),
    [VRTTDFertilizers] bit NOT NULL DEFAULT (0),
    [VRTTDAmendments] bit NOT NULL DEFAULT (0),
    [PastFertilizerUse] varchar(max) NULL,
    [OriginalVegetation] varchar(max) NULL,
    [IrrigationUsed] bit NOT NULL DEFAULT (0),
    [FoliarSpray3Month] bit NOT NULL DEFAULT (0),
    [FertilizerAmendment3Month] bit NOT NULL DEFAULT (0),
    [GrowthProblemsObserved] bit NOT NULL DEFAULT (0),
    [AddFert] bit NOT NULL DEFAULT (0),
    [AddFertVRT] bit NOT NULL DEFAULT (0),
    [Foliar] bit NOT NULL DEFAULT (0),
    [FoliarPatchOut] bit NOT NULL DEFAULT (0),
    [FertAmendThisSeason] varchar(max) NULL,
    [FertHerbInLastMonth] varchar(max) NULL,
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_RecommendationRALTEVIA] PRIMARY KEY ([RecommendationID])
)
GO

CREATE TABLE [dbo].[RecommendationSoilMate] (
    [RecommendationSoilMateID] int IDENTITY(1,1) NOT NULL,
    [RecommendationID] int NOT NULL DEFAULT (0),
    [LabTestPreloggedID] int NOT NULL DEFAULT (0),
    [Sequence] int NOT NULL DEFAULT (0),
    [LocationID] int NULL,
    [LocationSoilID] int NULL,
    [SampleDate] datetime NULL,
    [PlantingDate] datetime NULL,
    [HarvestDate] datetime NULL,
    [SampleDepthFrom] decimal(18,2) NULL,
    [SampleDepthTo] decimal(18,2) NULL,
    [BulkDensity] decimal(18,2) NULL,
    [TargetYield] decimal(18,2) NULL,
    [TargetProtein] decimal(18,2) NULL,
    [TargetYieldLow] decimal(18,2) NOT NULL DEFAULT (0),
    [TargetProteinLow] decimal(18,2) NOT NULL DEFAULT (0),
    [TargetYieldHigh] decimal(18,2) NOT NULL DEFAULT (0),
    [TargetProteinHigh] decimal(18,2) NOT NULL DEFAULT (0),
    [HarvestIndexAvg] decimal(18,2) NOT NULL DEFAULT (0),
    [InCropN] bit NOT NULL DEFAULT (0),
    [DepthWeighting] decimal(18,2) NOT NULL DEFAULT (0),
    [Cotton_PreviousCrop_FactorID] int NOT NULL DEFAULT (0),
    [Cotton_ProductionTypeID] int NOT NULL DEFAULT (0),
    [Cotton_SoilStructure_FactorID] int NOT NULL DEFAULT (0),
    [Cotton_SoilType_FactorID] int NOT NULL DEFAULT (0),
    [Cotton_GreenManure_FactorID] int NOT NULL DEFAULT (0),
    [Cotton_BuildUp_Period_P] decimal(18,2) NOT NULL DEFAULT (0),
    [Cotton_BuildUp_Period_K] decimal(18,2) NOT NULL DEFAULT (0),
    [ClimateID] int NOT NULL DEFAULT (0),
    [SodiumBaseSatPct] decimal(18,2) NOT NULL DEFAULT (0),
    [ExchHPct] decimal(18,2) NOT NULL DEFAULT (0),
    [GenericParamD01] decimal(18,2) NOT NULL DEFAULT (0),
    [GenericParamD02] decimal(18,2) NOT NULL DEFAULT (0),
    [GenericParamD03] decimal(18,2) NOT NULL DEFAULT (0),
    [GenericParamD04] decimal(18,2) NOT NULL DEFAULT (0),
    [GenericParamD05] decimal(18,2) NOT NULL DEFAULT (0),
    [GenericParamI01] int NOT NULL DEFAULT (0),
    [GenericParamI02] int NOT NULL DEFAULT (0),
    [GenericParamI03] int NOT NULL DEFAULT (0),
    [RunNModel] bit NOT NULL DEFAULT (0),
    [AboveGroundDM] decimal(18,2) NOT NULL DEFAULT (0),
    [AboveGroundDMLow] decimal(18,2) NOT NULL DEFAULT (0),
    [AboveGroundDMHigh] decimal(18,2) NOT NULL DEFAULT (0),
    [PUm1PastPaddockCropID] int NULL,
    [PUm2PastPaddockCropID] int NULL,
    [PUm3PastPaddockCropID] int NULL,
    [PUm1ManureTypeID] int NULL,
    [PUm1ManureApplicationID] int NULL,
    [PUm1ManureRate] decimal(18,2) NULL,
    [PUm2ManureTypeID] int NULL,
    [PUm2ManureApplicationID] int NULL,
    [PUm2ManureRate] decimal(18,2) NULL,
    [PUm3ManureTypeID] int NULL,
    [PUm3ManureApplicationID] int NULL,
    [PUm3ManureRate] decimal(18,2) NULL,
    [PUm4ManureTypeID] int NULL,
    [PUm4ManureApplicationID] int NULL,
    [PUm4ManureRate] decimal(18,2) NULL,
    [UpdateVer] rowversion NOT NULL,
    [NonTestedOrganicC] decimal(18,2) NULL,
    [OverrideNTransferEfficiency] decimal(18,2) NULL,
    [OverrideNTransferEfficiencyLow] decimal(18,2) NOT NULL DEFAULT (0),
    [OverrideNTransferEfficiencyHigh] decimal(18,2) NOT NULL DEFAULT (0),
    [ZaddocksDays] int NOT NULL DEFAULT (0),
    [CottonCropTypeID] int NULL,
    [CottonCompactionFactorID] int NULL,
    [CottonNAppliedPreplant] int NULL,
    [Comments] varchar(max) NULL,
    [SoilTextureID] int NULL,
    [OverwriteSoilTexture] bit NOT NULL DEFAULT (0),
    [TargetpH] decimal(18,2) NULL,
    [pH_CaCl2_H2O_Diff] decimal(18,2) NULL,
    [UsepHCaCl2] bit NULL,
    [ForceCalcLimeMate] bit NULL,
    [LimeEffectiveNeutralisingValue] decimal(18,2) NULL,
    [SodiCalcProductID] int NULL,
    [BaseESP] decimal(18,2) NULL,
    [BaseEMP] decimal(18,2) NULL,
    [GypsumPurity] decimal(18,2) NULL,
    [GypsumProductCost] decimal(18,2) NULL,
    [GypsumDeliveryCost] decimal(18,2) NULL,
    [GypsumSpreadCost] decimal(18,2) NULL,
    [GypsumBlendCost] decimal(18,2) NULL,
    [SoilAdjustmentComments] varchar(max) NULL,
    [Lime_ProductName] varchar(100) NULL,
    [Lime_Range1Pcnt] decimal(18,2) NULL,
    [Lime_Range2Pcnt] decimal(18,2) NULL,
    [Lime_Range3Pcnt] decimal(18,2) NULL,
    [Lime_Range4Pcnt] decimal(18,2) NULL,
    [Lime_Range5Pcnt] decimal(18,2) NULL,
    [Lime_Range1NV] decimal(18,2) NULL,
    [Lime_Range2NV] decimal(18,2) NULL,
    [Lime_Range3NV] decimal(18,2) NULL,
    [Lime_Range4NV] decimal(18,2) NULL,
    [Lime_Range5NV] decimal(18,2) NULL,
    [LimeProductCost] decimal(18,2) NULL,
    [LimeDeliveryCost] decimal(18,2) NULL,
    [LimeSpreadCost] decimal(18,2) NULL,
    [Lime_ProductName2] varchar(100) NULL,
    [Lime_Range1Pcnt2] decimal(18,2) NULL,
    [Lime_Range2Pcnt2] decimal(18,2) NULL,
    [Lime_Range3Pcnt2] decimal(18,2) NULL,
    [Lime_Range4Pcnt2] decimal(18,2) NULL,
    [Lime_Range5Pcnt2] decimal(18,2) NULL,
    [Lime_Range1NV2] decimal(18,2) NULL,
    [Lime_Range2NV2] decimal(18,2) NULL,
    [Lime_Range3NV2] decimal(18,2) NULL,
    [Lime_Range4NV2] decimal(18,2) NULL,
    [Lime_Range5NV2] decimal(18,2) NULL,
    [LimeProductCost2] decimal(18,2) NULL,
    [LimeDeliveryCost2] decimal(18,2) NULL,
    [LimeSpreadCost2] decimal(18,2) NULL,
    [TargetOilLow] decimal(18,2) NOT NULL DEFAULT (0),
    [TargetOil] decimal(18,2) NOT NULL DEFAULT (0),
    [TargetOilHigh] decimal(18,2) NOT NULL DEFAULT (0),
    [NonTestedECEC] decimal(18,2) NULL,
    [ClayType] int NULL,
    [DistrictID] int NULL,
    [DistrictYieldPotential] decimal(18,2) NULL,
    [AvgBlockYield] decimal(18,2) NULL,
    [AdjustedYieldPotential] decimal(18,2) NULL,
    [NonTestedNitricK] decimal(18,2) NULL,
    [Sugar_CropClassID] int NULL,
    [Sugar_PlantTypeID] int NULL,
    [Sugar_LegumeCropID] int NULL,
    [LegumeCropHarvested] bit NULL,
    [Sugar_DryMass_RateID] int NULL,
    [Irrigation] bit NULL,
    [IrrigationVolume] decimal(18,2) NULL,
    [N_Concentration] decimal(18,2) NULL,
    [N_Estimate] decimal(18,2) NULL,
    [S_Concentration] decimal(18,2) NULL,
    [S_Estimate] decimal(18,2) NULL,
    [K_Concentration] decimal(18,2) NULL,
    [K_Estimate] decimal(18,2) NULL,
    [Sugar_MillByProductID] int NULL,
    [Sugar_MillByProduct_AppRate] decimal(18,2) NULL,
    CONSTRAINT [PK_RecommendationSoilMate] PRIMARY KEY ([RecommendationSoilMateID])
)
GO

CREATE TABLE [dbo].[RecommendationSoilMatePaddock] (
    [Paddock_RecommendationSoilMateID] int NULL,
    [CreatedDate] datetime NOT NULL DEFAULT (getdate()),
    [ModifiedDate] datetime NOT NULL DEFAULT (getdate()),
    [PaddockID] int NOT NULL,
    [RecommendationSoilMateID] int NOT NULL,
    CONSTRAINT [PK_RecommendationSoilMatePaddock] PRIMARY KEY ([PaddockID], [RecommendationSoilMateID])
)
GO

CREATE TABLE [dbo].[RecommendationWBAcreGrain] (
    [RecoBAcreGrainID] int IDENTITY(1,1) NOT NULL,
    [CFert_K] decimal(18,2) NOT NULL DEFAULT (0),
    [CFert_P] decimal(18,2) NOT NULL DEFAULT (0),
    [CropPrice] decimal(18,2) NULL,
    [Cst_K] decimal(18,2) NOT NULL DEFAULT (0),
    [Cst_P] decimal(18,2) NOT NULL DEFAULT (0),
    [ExpectedGrainPrice] decimal(18,2) NOT NULL DEFAULT (0),
    [ExpKPrice] decimal(18,2) NOT NULL DEFAULT (0),
    [ExpPPrice] decimal(18,2) NOT NULL DEFAULT (0),
    [FutureValueK] decimal(18,2) NULL,
    [FutureValueP] decimal(18,2) NULL,
    [InterestPeriod] decimal(18,2) NOT NULL DEFAULT (0),
    [InterestRate] decimal(18,2) NOT NULL DEFAULT (0),
    [K_Maint] decimal(18,2) NOT NULL DEFAULT (0),
    [KAdjusted] decimal(18,2) NOT NULL DEFAULT (0),
    [LabTestPreloggedID] int NOT NULL DEFAULT (0),
    [P_Maint] decimal(18,2) NOT NULL DEFAULT (0),
    [PAdjusted] decimal(18,2) NOT NULL DEFAULT (0),
    [RALTEVIABacreCropID] int NOT NULL DEFAULT (0),
    [RecommendationSoilMateID] int NULL,
    [S_Maint] decimal(18,2) NOT NULL DEFAULT (0),
    [SoilCritS] decimal(18,2) NOT NULL DEFAULT (0),
    [Spec_SUpt] decimal(18,2) NOT NULL DEFAULT (0),
    [SWeightedMean] decimal(18,2) NOT NULL DEFAULT (0),
    [TargetYield] decimal(18,2) NOT NULL DEFAULT (0),
    [TargetYieldHigh] decimal(18,2) NULL,
    [TargetYieldLow] decimal(18,2) NULL,
    [WABAcreInt] decimal(18,2) NOT NULL DEFAULT (0),
    CONSTRAINT [PK_RecommendationWBAcreGrain] PRIMARY KEY ([RecoBAcreGrainID])
)
GO

CREATE TABLE [dbo].[RecommendationWBAcrePasture] (
    [RecoBAcrePastureID] int IDENTITY(1,1) NOT NULL,
    [BuildUpDevPeriod] decimal(18,2) NOT NULL DEFAULT (0),
    [ColwellCapitalRate_a] decimal(18,2) NOT NULL DEFAULT (0),
    [ColwellCapitalRate_b] decimal(18,2) NOT NULL DEFAULT (0),
    [ColwellCapitalRate_c] decimal(18,2) NOT NULL DEFAULT (0),
    [ColwellCapitalRate_d] decimal(18,2) NOT NULL DEFAULT (0),
    [ColwellCritPBI_a] decimal(18,2) NOT NULL DEFAULT (0),
    [ColwellCritPBI_b] decimal(18,2) NOT NULL DEFAULT (0),
    [ColwellCritPBI_c] decimal(18,2) NOT NULL DEFAULT (0),
    [KAnnualCapitalRate] decimal(18,2) NOT NULL DEFAULT (0),
    [KCapital] decimal(18,2) NOT NULL DEFAULT (0),
    [KColwellIncrease] decimal(18,2) NOT NULL DEFAULT (0),
    [KColwellTarget] decimal(18,2) NOT NULL DEFAULT (0),
    [KMaintenanceRate] decimal(18,2) NOT NULL DEFAULT (0),
    [LabTestPreloggedID] int NOT NULL DEFAULT (0),
    [MaintS] decimal(18,2) NOT NULL DEFAULT (0),
    [PAnnualCapitalRate] decimal(18,2) NOT NULL DEFAULT (0),
    [PastureCritK] decimal(18,2) NOT NULL DEFAULT (0),
    [PastureMaintP] decimal(18,2) NOT NULL DEFAULT (0),
    [PastureTargetS] decimal(18,2) NOT NULL DEFAULT (0),
    [PCapital] decimal(18,2) NOT NULL DEFAULT (0),
    [PColwellIncrease] decimal(18,2) NOT NULL DEFAULT (0),
    [PColwellTarget] decimal(18,2) NOT NULL DEFAULT (0),
    [PMaintenanceRate] decimal(18,2) NOT NULL DEFAULT (0),
    [Rainfall_a] decimal(18,2) NOT NULL DEFAULT (0),
    [Rainfall_b] decimal(18,2) NOT NULL DEFAULT (0),
    [RecommendationSoilMateID] int NULL,
    [SoilTextureID] int NULL,
    [STarget] decimal(18,2) NOT NULL DEFAULT (0),
    [StockingRateTarget] decimal(18,2) NOT NULL DEFAULT (0),
    [TargetSoilBuildUpDepth] decimal(18,2) NOT NULL DEFAULT (0),
    [TextureCapitalK] decimal(18,2) NOT NULL DEFAULT (0),
    [TextureCritK] decimal(18,2) NOT NULL DEFAULT (0),
    [TextureMaintK] decimal(18,2) NOT NULL DEFAULT (0),
    [WA_PastureCompositionID] int NOT NULL DEFAULT (0),
    [WA_RainfallZoneID] int NOT NULL DEFAULT (0),
    CONSTRAINT [PK_RecommendationWBAcrePasture] PRIMARY KEY ([RecoBAcrePastureID])
)
GO

CREATE TABLE [dbo].[SeasonYear] (
    [SeasonYearID] int IDENTITY(1,1) NOT NULL,
    [GrowingYear] int NULL,
    [SeasonID] int NULL,
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_SeasonYear] PRIMARY KEY ([SeasonYearID])
)
GO

CREATE TABLE [dbo].[TimingComment] (
    [TimingCommentID] int IDENTITY(1,1) NOT NULL,
    [UniqueRefLocal] uniqueidentifier NULL,
    [AdviserID] int NULL,
    [TimingCommentName] varchar(max) NULL,
    [Abbreviation] varchar(255) NULL,
    [ReportSequence] int NULL,
    [DateCreated] datetime NULL DEFAULT (getdate()),
    [DateModified] datetime NULL DEFAULT (getdate()),
    [UpdateVer] rowversion NOT NULL,
    CONSTRAINT [PK_TimingComment] PRIMARY KEY ([TimingCommentID])
)
GO
