-- SoilMate database: reference rows the program names by ID, and DBVersion row 1.
-- The reference download replaces these tables wholesale; these rows are the plainest working set.

-- DBVersion row 1 at dbUpgradeUtil.c_currentVersion (47), so a fresh database needs no upgrade.
SET IDENTITY_INSERT [DBVersion] ON
INSERT INTO [DBVersion] ([DBVersionID], [Version], [LastUpdateScript], [LastUpdateReferenceData], [DateCreated], [DateModified]) VALUES (1, 47, getdate(), getdate(), getdate(), getdate())
SET IDENTITY_INSERT [DBVersion] OFF
GO

INSERT INTO [Ref_Nutrient] ([NutrientID], [NutrientName], [ApplyUnit], [Active]) VALUES (1, 'Copper', 'kg/ha', 1)
INSERT INTO [Ref_Nutrient] ([NutrientID], [NutrientName], [ApplyUnit], [Active]) VALUES (2, 'Zinc', 'kg/ha', 1)
INSERT INTO [Ref_Nutrient] ([NutrientID], [NutrientName], [ApplyUnit], [Active]) VALUES (3, 'Boron', 'kg/ha', 1)
INSERT INTO [Ref_Nutrient] ([NutrientID], [NutrientName], [ApplyUnit], [Active]) VALUES (4, 'Nitrogen', 'kg/ha', 1)
INSERT INTO [Ref_Nutrient] ([NutrientID], [NutrientName], [ApplyUnit], [Active]) VALUES (5, 'Sulfur', 'kg/ha', 1)
INSERT INTO [Ref_Nutrient] ([NutrientID], [NutrientName], [ApplyUnit], [Active]) VALUES (6, 'Phosphorus', 'kg/ha', 1)
INSERT INTO [Ref_Nutrient] ([NutrientID], [NutrientName], [ApplyUnit], [Active]) VALUES (7, 'Potassium', 'kg/ha', 1)
INSERT INTO [Ref_Nutrient] ([NutrientID], [NutrientName], [ApplyUnit], [Active]) VALUES (8, 'Calcium', 'kg/ha', 1)
INSERT INTO [Ref_Nutrient] ([NutrientID], [NutrientName], [ApplyUnit], [Active]) VALUES (9, 'Magnesium', 'kg/ha', 1)
INSERT INTO [Ref_Nutrient] ([NutrientID], [NutrientName], [ApplyUnit], [Active]) VALUES (10, 'Iron', 'kg/ha', 1)
INSERT INTO [Ref_Nutrient] ([NutrientID], [NutrientName], [ApplyUnit], [Active]) VALUES (11, 'Manganese', 'kg/ha', 1)
INSERT INTO [Ref_Nutrient] ([NutrientID], [NutrientName], [ApplyUnit], [Active]) VALUES (12, 'Molybdenum', 'kg/ha', 1)
INSERT INTO [Ref_Nutrient] ([NutrientID], [NutrientName], [ApplyUnit], [Active]) VALUES (13, 'Selenium', 'kg/ha', 1)
INSERT INTO [Ref_Nutrient] ([NutrientID], [NutrientName], [ApplyUnit], [Active]) VALUES (14, 'Silicon', 'kg/ha', 1)
INSERT INTO [Ref_Nutrient] ([NutrientID], [NutrientName], [ApplyUnit], [Active]) VALUES (15, 'Gypsum', 'kg/ha', 1)
INSERT INTO [Ref_Nutrient] ([NutrientID], [NutrientName], [ApplyUnit], [Active]) VALUES (16, 'Lime', 'kg/ha', 1)
INSERT INTO [Ref_Nutrient] ([NutrientID], [NutrientName], [ApplyUnit], [Active]) VALUES (17, 'Cobalt', 'kg/ha', 1)
GO

INSERT INTO [Ref_AnalyteType] ([AnalyteTypeID], [Description]) VALUES (1, 'Calculated')
INSERT INTO [Ref_AnalyteType] ([AnalyteTypeID], [Description]) VALUES (2, 'Descriptive')
INSERT INTO [Ref_AnalyteType] ([AnalyteTypeID], [Description]) VALUES (3, 'Nutrient')
GO

INSERT INTO [Ref_Season] ([SeasonID], [Description]) VALUES (1, 'Summer')
INSERT INTO [Ref_Season] ([SeasonID], [Description]) VALUES (2, 'Autumn')
INSERT INTO [Ref_Season] ([SeasonID], [Description]) VALUES (3, 'Winter')
INSERT INTO [Ref_Season] ([SeasonID], [Description]) VALUES (4, 'Spring')
GO

INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (0, 'Invalid')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (1, 'RALTEVIA_BNSModel_V1')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (2, 'PFNPTWheatWholeTops')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (3, 'Lime')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (4, 'Gypsum')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (5, 'RALTEVIA_PTBarleyWholeTops')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (6, 'RALTEVIA_PTBarleyYEBs')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (7, 'RALTEVIA_PTCanolaWholeTops')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (8, 'RALTEVIA_PTLupinsWholeTops')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (9, 'RALTEVIA_PTMedicLeavesPetioles')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (10, 'RALTEVIA_PTOatsWholeTops')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (11, 'RALTEVIA_PTOatsYEBs')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (12, 'RALTEVIA_PTSubcloverLeavesPetioles')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (13, 'RALTEVIA_PTWheatGrain')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (14, 'RALTEVIA_PTWheatWholeTops')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (15, 'RALTEVIA_PTWheatYEBs')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (16, 'BNSModel_V2')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (17, 'SoilMate_NPlanNGrain')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (18, 'NPlanNCotton')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (19, 'SoilAmendments')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (20, 'Sugarcane')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (21, 'SoilGenericLookup')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (22, 'NPlanNCottonPT')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (23, 'WABAcreGrain')
INSERT INTO [Ref_EvalModel] ([EvalModelID], [Description]) VALUES (24, 'WABAcrePasture')
GO

INSERT INTO [Ref_EvalModelIOMode] ([EvalModelIOModeID], [Description]) VALUES (1, 'Input')
INSERT INTO [Ref_EvalModelIOMode] ([EvalModelIOModeID], [Description]) VALUES (2, 'IO')
INSERT INTO [Ref_EvalModelIOMode] ([EvalModelIOModeID], [Description]) VALUES (3, 'Output')
GO

INSERT INTO [FPD_ApplicationType] ([FPDApplicationTypeID], [ApplicationTypeName]) VALUES (1, 'Solid dry')
INSERT INTO [FPD_ApplicationType] ([FPDApplicationTypeID], [ApplicationTypeName]) VALUES (2, 'Solid soluble')
INSERT INTO [FPD_ApplicationType] ([FPDApplicationTypeID], [ApplicationTypeName]) VALUES (3, 'Liquid')
GO

INSERT INTO [Ref_CropType] ([CropTypeID], [Description], [Active]) VALUES (2, 'Winter cereal', 1)
INSERT INTO [Ref_CropType] ([CropTypeID], [Description], [Active]) VALUES (5, 'Horticulture', 1)
INSERT INTO [Ref_CropType] ([CropTypeID], [Description], [Active]) VALUES (6, 'Pasture', 1)
INSERT INTO [Ref_CropType] ([CropTypeID], [Description], [Active]) VALUES (7, 'Other', 1)
INSERT INTO [Ref_CropType] ([CropTypeID], [Description], [Active]) VALUES (8, 'Summer cereal', 1)
INSERT INTO [Ref_CropType] ([CropTypeID], [Description], [Active]) VALUES (9, 'Sugar', 1)
INSERT INTO [Ref_CropType] ([CropTypeID], [Description], [Active]) VALUES (10, 'Legume/Oilseed/Fibre', 1)
INSERT INTO [Ref_CropType] ([CropTypeID], [Description], [Active]) VALUES (11, 'Horticulture tree crop', 1)
GO

INSERT INTO [Ref_Crop] ([CropID], [Description], [CropTypeID], [Active]) VALUES (1, 'Wheat', 2, 1)
INSERT INTO [Ref_Crop] ([CropID], [Description], [CropTypeID], [Active]) VALUES (2, 'Barley', 2, 1)
INSERT INTO [Ref_Crop] ([CropID], [Description], [CropTypeID], [Active]) VALUES (3, 'Oats', 2, 1)
INSERT INTO [Ref_Crop] ([CropID], [Description], [CropTypeID], [Active]) VALUES (4, 'Pasture', 6, 1)
INSERT INTO [Ref_Crop] ([CropID], [Description], [CropTypeID], [Active]) VALUES (5, 'Sorghum', 8, 1)
INSERT INTO [Ref_Crop] ([CropID], [Description], [CropTypeID], [Active]) VALUES (6, 'Canola', 10, 1)
INSERT INTO [Ref_Crop] ([CropID], [Description], [CropTypeID], [Active]) VALUES (7, 'Cotton', 10, 1)
INSERT INTO [Ref_Crop] ([CropID], [Description], [CropTypeID], [Active]) VALUES (8, 'Sugarcane', 9, 1)
INSERT INTO [Ref_Crop] ([CropID], [Description], [CropTypeID], [Active]) VALUES (9, 'Vegetables', 5, 1)
INSERT INTO [Ref_Crop] ([CropID], [Description], [CropTypeID], [Active]) VALUES (10, 'Citrus', 11, 1)
INSERT INTO [Ref_Crop] ([CropID], [Description], [CropTypeID], [Active]) VALUES (11, 'Other', 7, 1)
INSERT INTO [Ref_Crop] ([CropID], [Description], [CropTypeID], [Active]) VALUES (252, 'Sunflower', 10, 1)
GO

INSERT INTO [Ref_GrowthStage] ([GrowthStageID], [Description], [Active]) VALUES (1, 'Not specified', 1)
GO

INSERT INTO [Ref_SampleType] ([SampleTypeID], [Description], [Active]) VALUES (1, 'Soil', 1)
INSERT INTO [Ref_SampleType] ([SampleTypeID], [Description], [Active]) VALUES (2, 'Plant', 1)
INSERT INTO [Ref_SampleType] ([SampleTypeID], [Description], [Active]) VALUES (3, 'Petiole', 1)
INSERT INTO [Ref_SampleType] ([SampleTypeID], [Description], [Active]) VALUES (4, 'Water', 1)
GO

INSERT INTO [Ref_ResultSource] ([ResultSourceID], [Description], [Active]) VALUES (0, 'RALTEVIA', 1)
INSERT INTO [Ref_ResultSource] ([ResultSourceID], [Description], [Active]) VALUES (1, 'Vendor', 1)
INSERT INTO [Ref_ResultSource] ([ResultSourceID], [Description], [Active]) VALUES (2, 'SoilMate', 1)
GO

INSERT INTO [Ref_RecommendationStatus] ([RecommendationStatusID], [Description]) VALUES (1, 'Draft')
INSERT INTO [Ref_RecommendationStatus] ([RecommendationStatusID], [Description]) VALUES (2, 'Current')
GO

INSERT INTO [Ref_GraphType] ([GraphTypeID], [Description]) VALUES (1, 'Nutrient')
INSERT INTO [Ref_GraphType] ([GraphTypeID], [Description]) VALUES (2, 'Soil health')
GO

INSERT INTO [Ref_GraphRange] ([GraphRangeID], [Description], [NutrientDescription], [SoilHealthDescription]) VALUES (1, 'Too Low', 'Low', 'Too Low')
INSERT INTO [Ref_GraphRange] ([GraphRangeID], [Description], [NutrientDescription], [SoilHealthDescription]) VALUES (2, 'Low', 'Marginal', 'Low')
INSERT INTO [Ref_GraphRange] ([GraphRangeID], [Description], [NutrientDescription], [SoilHealthDescription]) VALUES (3, 'Satisfactory', 'Sufficient', 'Satisfactory')
INSERT INTO [Ref_GraphRange] ([GraphRangeID], [Description], [NutrientDescription], [SoilHealthDescription]) VALUES (4, 'High', 'High', 'High')
INSERT INTO [Ref_GraphRange] ([GraphRangeID], [Description], [NutrientDescription], [SoilHealthDescription]) VALUES (5, 'Too High', 'Excess', 'Too High')
GO

INSERT INTO [Ref_Cotton_ProductionType] ([Cotton_ProductionTypeID], [Description]) VALUES (1, 'Irrigated')
INSERT INTO [Ref_Cotton_ProductionType] ([Cotton_ProductionTypeID], [Description]) VALUES (2, 'Dryland')
GO

INSERT INTO [Ref_Sugar_CropClass] ([Sugar_CropClassID], [Description]) VALUES (1, 'Replant')
INSERT INTO [Ref_Sugar_CropClass] ([Sugar_CropClassID], [Description]) VALUES (2, 'Ratoon')
INSERT INTO [Ref_Sugar_CropClass] ([Sugar_CropClassID], [Description]) VALUES (3, 'Plant')
GO

INSERT INTO [Ref_Sugar_LegumeCrop] ([Sugar_LegumeCropID], [Description]) VALUES (1, 'Soybean')
INSERT INTO [Ref_Sugar_LegumeCrop] ([Sugar_LegumeCropID], [Description]) VALUES (2, 'Peanut')
INSERT INTO [Ref_Sugar_LegumeCrop] ([Sugar_LegumeCropID], [Description]) VALUES (3, 'Cowpea')
INSERT INTO [Ref_Sugar_LegumeCrop] ([Sugar_LegumeCropID], [Description]) VALUES (4, 'Lablab')
GO

INSERT INTO [Ref_Sugar_PlantType] ([Sugar_PlantTypeID], [Description]) VALUES (1, 'Grass')
INSERT INTO [Ref_Sugar_PlantType] ([Sugar_PlantTypeID], [Description]) VALUES (2, 'Legume')
INSERT INTO [Ref_Sugar_PlantType] ([Sugar_PlantTypeID], [Description]) VALUES (3, 'Horticulture')
GO

INSERT INTO [Ref_Sugar_CropCycle] ([Sugar_CropCycleID], [Description]) VALUES (1, 'Plant')
INSERT INTO [Ref_Sugar_CropCycle] ([Sugar_CropCycleID], [Description]) VALUES (2, 'Ratoon 1')
INSERT INTO [Ref_Sugar_CropCycle] ([Sugar_CropCycleID], [Description]) VALUES (3, 'Ratoon 2')
INSERT INTO [Ref_Sugar_CropCycle] ([Sugar_CropCycleID], [Description]) VALUES (4, 'Ratoon 3')
INSERT INTO [Ref_Sugar_CropCycle] ([Sugar_CropCycleID], [Description]) VALUES (5, 'Ratoon 4')
GO

INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (0, 'Unknown', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (1, 'Wheat', 1)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (2, 'Barley', 2)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (3, 'Oats', 3)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (4, 'Lupins', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (5, 'Canola', 6)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (6, 'Subclover', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (7, 'Medic', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (8, 'Ryegrass', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (9, 'Lucerne', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (10, 'Kikuyu', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (11, 'Serradella', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (12, 'Tagasaste', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (13, 'Field pea', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (14, 'Chickpea', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (15, 'Faba bean', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (16, 'Maize', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (17, 'Sorghum', 5)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (18, 'Lentils', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (19, 'Hay', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (20, 'Straw', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (21, 'Other', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (22, 'Volunteer pasture', 11)
INSERT INTO [Ref_RALTEVIABacreCrop] ([RALTEVIABacreCropID], [Description], [cropID]) VALUES (23, 'Fallow', 11)
GO

INSERT INTO [Ref_RALTEVIASoilGrazing] ([RALTEVIASoilGrazingID], [Description]) VALUES (0, 'Unknown')
INSERT INTO [Ref_RALTEVIASoilGrazing] ([RALTEVIASoilGrazingID], [Description]) VALUES (1, 'Dairy')
INSERT INTO [Ref_RALTEVIASoilGrazing] ([RALTEVIASoilGrazingID], [Description]) VALUES (2, 'Beef')
INSERT INTO [Ref_RALTEVIASoilGrazing] ([RALTEVIASoilGrazingID], [Description]) VALUES (3, 'Lamb')
INSERT INTO [Ref_RALTEVIASoilGrazing] ([RALTEVIASoilGrazingID], [Description]) VALUES (4, 'Wool')
GO

INSERT INTO [Ref_RALTEVIASoilLupinHI] ([RALTEVIASoilLupinHIID], [Description]) VALUES (1, 'Low')
INSERT INTO [Ref_RALTEVIASoilLupinHI] ([RALTEVIASoilLupinHIID], [Description]) VALUES (2, 'Average')
INSERT INTO [Ref_RALTEVIASoilLupinHI] ([RALTEVIASoilLupinHIID], [Description]) VALUES (3, 'High')
GO

INSERT INTO [RALTEVIA_GrainGrade] ([GrainGradeID], [Description], [BasePrice], [Active]) VALUES (29, 'Hay', 0, 1)
GO

INSERT INTO [Enterprise] ([EnterpriseID], [ProductName]) VALUES (1, 'RALTEVIA')
INSERT INTO [Enterprise] ([EnterpriseID], [ProductName]) VALUES (2, 'NutrientMS')
INSERT INTO [Enterprise] ([EnterpriseID], [ProductName]) VALUES (3, 'Testing')
INSERT INTO [Enterprise] ([EnterpriseID], [ProductName]) VALUES (4, 'ELF')
INSERT INTO [Enterprise] ([EnterpriseID], [ProductName]) VALUES (5, 'Elders')
INSERT INTO [Enterprise] ([EnterpriseID], [ProductName]) VALUES (6, 'Landmark')
INSERT INTO [Enterprise] ([EnterpriseID], [ProductName]) VALUES (7, 'Impact')
INSERT INTO [Enterprise] ([EnterpriseID], [ProductName]) VALUES (9, 'ICMS')
INSERT INTO [Enterprise] ([EnterpriseID], [ProductName]) VALUES (10, 'Privevel')
INSERT INTO [Enterprise] ([EnterpriseID], [ProductName]) VALUES (11, 'LocalEnterprise')
INSERT INTO [Enterprise] ([EnterpriseID], [ProductName]) VALUES (12, 'Sectional')
INSERT INTO [Enterprise] ([EnterpriseID], [ProductName]) VALUES (13, 'LabMate')
INSERT INTO [Enterprise] ([EnterpriseID], [ProductName]) VALUES (14, 'LabMatePlus')
INSERT INTO [Enterprise] ([EnterpriseID], [ProductName]) VALUES (16, 'MISARA')
GO

INSERT INTO [Ref_Region] ([RegionID], [Description]) VALUES (1, 'Default')
GO

INSERT INTO [Ref_TestTypeType] ([TestTypeTypeID], [Description]) VALUES (1, 'Standard')
GO

INSERT INTO [Ref_Lab] ([LabID], [LabName], [Code], [Active], [Address], [City], [State], [PostCode], [Country]) VALUES (1, 'Soil and Plant Laboratory', 'SPL', 1, '12 Laboratory Road', 'Perth', 'WA', '6000', 'Australia')
INSERT INTO [Ref_Lab] ([LabID], [LabName], [Code], [Active], [Address], [City], [State], [PostCode], [Country]) VALUES (9, 'Export Laboratory', 'EXL', 1, '3 Export Street', 'Fremantle', 'WA', '6160', 'Australia')
GO

INSERT INTO [TestType] ([TestTypeID], [SampleTypeID], [Name], [Code], [LabID], [TestTypeTypeID], [Active], [Deleted]) VALUES (1, 1, 'Soil standard', 'S1', 1, 1, 1, 0)
INSERT INTO [TestType] ([TestTypeID], [SampleTypeID], [Name], [Code], [LabID], [TestTypeTypeID], [Active], [Deleted]) VALUES (2, 2, 'Plant tissue', 'P1', 1, 1, 1, 0)
INSERT INTO [TestType] ([TestTypeID], [SampleTypeID], [Name], [Code], [LabID], [TestTypeTypeID], [Active], [Deleted]) VALUES (3, 3, 'Petiole nitrate', 'PT1', 1, 1, 1, 0)
INSERT INTO [TestType] ([TestTypeID], [SampleTypeID], [Name], [Code], [LabID], [TestTypeTypeID], [Active], [Deleted]) VALUES (4, 1, 'Soil standard', 'S9', 9, 1, 1, 0)
GO

INSERT INTO [Ref_SoilColour] ([SoilColourID], [Description]) VALUES (1, 'Brown')
INSERT INTO [Ref_SoilColour] ([SoilColourID], [Description]) VALUES (2, 'Red')
INSERT INTO [Ref_SoilColour] ([SoilColourID], [Description]) VALUES (3, 'Grey')
INSERT INTO [Ref_SoilColour] ([SoilColourID], [Description]) VALUES (4, 'Black')
INSERT INTO [Ref_SoilColour] ([SoilColourID], [Description]) VALUES (5, 'Yellow')
GO

INSERT INTO [Ref_SoilTexture] ([SoilTextureID], [Description]) VALUES (1, 'Sand')
INSERT INTO [Ref_SoilTexture] ([SoilTextureID], [Description]) VALUES (2, 'Sandy loam')
INSERT INTO [Ref_SoilTexture] ([SoilTextureID], [Description]) VALUES (3, 'Loam')
INSERT INTO [Ref_SoilTexture] ([SoilTextureID], [Description]) VALUES (4, 'Clay loam')
INSERT INTO [Ref_SoilTexture] ([SoilTextureID], [Description]) VALUES (5, 'Clay')
GO

INSERT INTO [Ref_RALTEVIASoilTexture] ([RALTEVIASoilTextureID], [Description]) VALUES (2, 'Sand')
INSERT INTO [Ref_RALTEVIASoilTexture] ([RALTEVIASoilTextureID], [Description]) VALUES (4, 'Sandy loam')
INSERT INTO [Ref_RALTEVIASoilTexture] ([RALTEVIASoilTextureID], [Description]) VALUES (6, 'Loam')
INSERT INTO [Ref_RALTEVIASoilTexture] ([RALTEVIASoilTextureID], [Description]) VALUES (8, 'Clay loam')
INSERT INTO [Ref_RALTEVIASoilTexture] ([RALTEVIASoilTextureID], [Description]) VALUES (10, 'Clay')
GO

-- Analytes the code names by ID (type 1 calculated, 2 descriptive, 3 nutrient).
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (1, 'Soil colour', 'Soil colour', 2, '', NULL, 1, 1, 0)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (2, 'Soil texture', 'Soil texture', 2, '', NULL, 2, 1, 0)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (3, 'pH (H2O)', 'pH (H2O)', 3, '', 16, 3, 1, 1)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (4, 'pH (CaCl2)', 'pH (CaCl2)', 3, '', 16, 4, 1, 1)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (7, 'Nitrate N', 'Nitrate N', 3, 'mg/kg', 4, 5, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (9, 'Sulfur', 'Sulfur', 3, 'mg/kg', 5, 6, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (12, 'Phosphorus (BSES)', 'Phosphorus (BSES)', 3, 'mg/kg', 6, 7, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (13, 'Phosphorus (Colwell)', 'Phosphorus (Colwell)', 3, 'mg/kg', 6, 8, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (14, 'Phosphorus (Olsen)', 'Phosphorus (Olsen)', 3, 'mg/kg', 6, 9, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (19, 'Phosphorus', 'Phosphorus', 3, 'mg/kg', 6, 10, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (27, 'Calcium', 'Calcium', 3, 'meq/100g', 8, 11, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (30, 'Magnesium', 'Magnesium', 3, 'meq/100g', 9, 12, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (35, 'Chloride', 'Chloride', 2, 'mg/kg', NULL, 13, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (36, 'EC (1:5)', 'EC (1:5)', 3, 'dS/m', 15, 14, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (46, 'Boron', 'Boron', 3, 'mg/kg', 3, 15, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (63, 'Ca/Mg ratio', 'Ca/Mg ratio', 1, '', NULL, 16, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (80, 'Slaking', 'Slaking', 2, '', NULL, 17, 1, 0)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (168, 'Soil texture (lab)', 'Soil texture (lab)', 2, '', NULL, 18, 1, 0)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (169, 'Soil colour (lab)', 'Soil colour (lab)', 2, '', NULL, 19, 1, 0)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (215, 'Petiole nitrate', 'Petiole nitrate', 3, 'mg/kg', 4, 20, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (216, 'Hidden', 'Hidden', 1, '', NULL, 21, 0, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (239, 'Petiole phosphorus', 'Petiole phosphorus', 3, '%', 6, 22, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (289, 'Soil colour (import)', 'Soil colour (import)', 2, '', NULL, 23, 1, 0)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (290, 'Soil texture (import)', 'Soil texture (import', 2, '', NULL, 24, 1, 0)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (302, 'Calcium base saturation', 'Calcium base saturat', 1, '%', NULL, 25, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (303, 'Magnesium base saturation', 'Magnesium base satur', 1, '%', NULL, 26, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (304, 'Potassium base saturation', 'Potassium base satur', 1, '%', NULL, 27, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (305, 'Sodium base saturation', 'Sodium base saturati', 1, '%', NULL, 28, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (380, 'Total exchange capacity', 'Total exchange capac', 2, 'meq/100g', NULL, 29, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (382, 'Phosphorus desired', 'Phosphorus desired', 2, 'mg/kg', 6, 30, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (383, 'Phosphorus found', 'Phosphorus found', 2, 'mg/kg', 6, 31, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (384, 'Calcium', 'Calcium', 3, 'mg/kg', 8, 32, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (386, 'Magnesium', 'Magnesium', 3, 'mg/kg', 9, 33, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (388, 'Potassium', 'Potassium', 3, 'mg/kg', 7, 34, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (390, 'Calcium 60-70', 'Calcium 60-70', 2, '%', NULL, 35, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (391, 'Magnesium 10-20', 'Magnesium 10-20', 2, '%', NULL, 36, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (392, 'Potassium 2-5', 'Potassium 2-5', 2, '%', NULL, 37, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (393, 'Sodium 0.5-3', 'Sodium 0.5-3', 2, '%', NULL, 38, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (394, 'Other bases', 'Other bases', 1, '%', NULL, 39, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (395, 'Exchangeable hydrogen', 'Exchangeable hydroge', 2, '%', NULL, 40, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (398, 'Cobalt', 'Cobalt', 3, 'mg/kg', 17, 41, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (399, 'Molybdenum', 'Molybdenum', 3, 'mg/kg', 12, 42, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (400, 'Organic matter', 'Organic matter', 2, '%', NULL, 43, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (401, 'Nitrogen', 'Nitrogen', 3, 'mg/kg', 4, 44, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (402, 'Phosphorus recovery', 'Phosphorus recovery', 2, 'mg/kg', 6, 45, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (403, 'Sodium', 'Sodium', 2, 'mg/kg', NULL, 46, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (406, 'Phosphorus (Bray 2)', 'Phosphorus (Bray 2)', 3, 'mg/kg', 6, 47, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (410, 'Iron', 'Iron', 3, 'mg/kg', 10, 48, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (411, 'Manganese', 'Manganese', 3, 'mg/kg', 11, 49, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (412, 'Copper', 'Copper', 3, 'mg/kg', 1, 50, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (413, 'Zinc', 'Zinc', 3, 'mg/kg', 2, 51, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (414, 'Aluminium', 'Aluminium', 2, 'mg/kg', NULL, 52, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (415, 'Calcium desired', 'Calcium desired', 2, 'mg/kg', 8, 53, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (416, 'Calcium found', 'Calcium found', 2, 'mg/kg', 8, 54, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (417, 'Magnesium desired', 'Magnesium desired', 2, 'mg/kg', 9, 55, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (418, 'Magnesium found', 'Magnesium found', 2, 'mg/kg', 9, 56, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (419, 'Potassium desired', 'Potassium desired', 2, 'mg/kg', 7, 57, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (420, 'Potassium found', 'Potassium found', 2, 'mg/kg', 7, 58, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (423, 'Ammonium N', 'Ammonium N', 3, 'mg/kg', 4, 59, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (426, 'Petiole potassium', 'Petiole potassium', 3, '%', 7, 60, 1, 2)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) VALUES (428, 'Petiole potassium (H2O)', 'Petiole potassium (H', 3, '%', 7, 61, 1, 2)
GO

-- The RALTEVIA lab result import (LabTestImportUtil): its sample and broadacre/horticulture types, the
-- test type each pair gives, and the lab's test names (RALTEVIA_<Test>~) with the analyte each holds.
INSERT INTO [Ref_RALTEVIASampleType] ([RALTEVIASampleTypeID], [SampleType], [Description]) VALUES (1, 'Soil', 'Soil')
INSERT INTO [Ref_RALTEVIASampleType] ([RALTEVIASampleTypeID], [SampleType], [Description]) VALUES (2, 'Plant', 'Plant tissue')
INSERT INTO [Ref_RALTEVIABacreHortiType] ([RALTEVIABacreHortiTypeID], [BacreHortiType]) VALUES (1, 'Broadacre')
INSERT INTO [Ref_RALTEVIABacreHortiType] ([RALTEVIABacreHortiTypeID], [BacreHortiType]) VALUES (2, 'Horticulture')
INSERT INTO [Ref_RALTEVIATestType] ([RALTEVIATestTypeID], [RALTEVIASampleTypeID], [RALTEVIABacreHortiTypeID], [TestTypeID]) VALUES (1, 1, 1, 1)
INSERT INTO [Ref_RALTEVIATestType] ([RALTEVIATestTypeID], [RALTEVIASampleTypeID], [RALTEVIABacreHortiTypeID], [TestTypeID]) VALUES (2, 1, 2, 1)
INSERT INTO [Ref_RALTEVIATestType] ([RALTEVIATestTypeID], [RALTEVIASampleTypeID], [RALTEVIABacreHortiTypeID], [TestTypeID]) VALUES (3, 2, 1, 2)
INSERT INTO [Ref_RALTEVIATestType] ([RALTEVIATestTypeID], [RALTEVIASampleTypeID], [RALTEVIABacreHortiTypeID], [TestTypeID]) VALUES (4, 2, 2, 2)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (1, 1, 'RALTEVIA_pH_CaCl2~', 4)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (2, 1, 'RALTEVIA_pH_H2O~', 3)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (3, 1, 'RALTEVIA_EC~', 36)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (4, 1, 'RALTEVIA_NO3_N~', 7)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (5, 1, 'RALTEVIA_P_Colwell~', 13)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (6, 1, 'RALTEVIA_K_Colwell~', 388)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (7, 1, 'RALTEVIA_S~', 9)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (8, 1, 'RALTEVIA_OM~', 400)
GO

INSERT INTO [Ref_AnalyteStatus] ([AnalyteStatusID], [Description], [Rating]) VALUES (5, 'Optimum', 3)
INSERT INTO [Ref_AnalyteStatus] ([AnalyteStatusID], [Description], [Rating]) VALUES (9, 'Low', 1)
INSERT INTO [Ref_AnalyteStatus] ([AnalyteStatusID], [Description], [Rating]) VALUES (10, 'Low', 1)
INSERT INTO [Ref_AnalyteStatus] ([AnalyteStatusID], [Description], [Rating]) VALUES (14, 'High', 5)
INSERT INTO [Ref_AnalyteStatus] ([AnalyteStatusID], [Description], [Rating]) VALUES (27, 'Adequate', 3)
INSERT INTO [Ref_AnalyteStatus] ([AnalyteStatusID], [Description], [Rating]) VALUES (31, 'High', 5)
GO

INSERT INTO [Ref_ApplicationComment] ([ApplicationCommentID], [ApplicationCommentName], [Abbreviation]) VALUES (1, 'Broadcast', 'BC')
INSERT INTO [Ref_ApplicationComment] ([ApplicationCommentID], [ApplicationCommentName], [Abbreviation]) VALUES (2, 'Banded with seed', 'BS')
GO

INSERT INTO [Ref_TimingComment] ([TimingCommentID], [TimingCommentName], [Abbreviation], [ReportSequence]) VALUES (1, 'At sowing', 'SOW', 1)
INSERT INTO [Ref_TimingComment] ([TimingCommentID], [TimingCommentName], [Abbreviation], [ReportSequence]) VALUES (2, 'Top dressing', 'TD', 2)
GO

INSERT INTO [Location] ([LocationID], [LocationName]) VALUES (1, 'Local')
GO

-- A soil and a plant evaluation open to every enterprise; the soil one rates pH, nitrate and Colwell P by range.
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (1, 'Soil - Wheat', 'SW1', 1, 1, 1, 0, 0, '2.5', 0)
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (2, 'Plant - Wheat', 'PW1', 1, 2, 1, 0, 0, '2.5', 0)
GO

INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (1, 1, 1)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (2, 1, 2)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (3, 1, 3)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (4, 1, 4)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (5, 1, 5)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (6, 1, 6)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (7, 1, 7)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (8, 1, 9)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (9, 1, 10)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (10, 1, 11)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (11, 1, 12)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (12, 1, 13)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (13, 1, 14)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (14, 1, 16)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (15, 2, 1)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (16, 2, 2)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (17, 2, 3)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (18, 2, 4)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (19, 2, 5)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (20, 2, 6)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (21, 2, 7)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (22, 2, 9)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (23, 2, 10)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (24, 2, 11)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (25, 2, 12)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (26, 2, 13)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (27, 2, 14)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (28, 2, 16)
GO

INSERT INTO [EvaluationAnalyteRange] ([EvaluationAnalyteRangeID], [EvaluationID], [AnalyteID], [AnalyteStatusID], [GraphRangeID], [LowerLevel], [UpperLevel]) VALUES (1, 1, 3, 10, 1, 0, 5)
INSERT INTO [EvaluationAnalyteRange] ([EvaluationAnalyteRangeID], [EvaluationID], [AnalyteID], [AnalyteStatusID], [GraphRangeID], [LowerLevel], [UpperLevel]) VALUES (2, 1, 3, 27, 3, 5, 7)
INSERT INTO [EvaluationAnalyteRange] ([EvaluationAnalyteRangeID], [EvaluationID], [AnalyteID], [AnalyteStatusID], [GraphRangeID], [LowerLevel], [UpperLevel]) VALUES (3, 1, 3, 31, 4, 7, 14)
INSERT INTO [EvaluationAnalyteRange] ([EvaluationAnalyteRangeID], [EvaluationID], [AnalyteID], [AnalyteStatusID], [GraphRangeID], [LowerLevel], [UpperLevel]) VALUES (4, 1, 7, 10, 1, 0, 10)
INSERT INTO [EvaluationAnalyteRange] ([EvaluationAnalyteRangeID], [EvaluationID], [AnalyteID], [AnalyteStatusID], [GraphRangeID], [LowerLevel], [UpperLevel]) VALUES (5, 1, 7, 27, 3, 10, 30)
INSERT INTO [EvaluationAnalyteRange] ([EvaluationAnalyteRangeID], [EvaluationID], [AnalyteID], [AnalyteStatusID], [GraphRangeID], [LowerLevel], [UpperLevel]) VALUES (6, 1, 7, 31, 4, 30, 1000)
INSERT INTO [EvaluationAnalyteRange] ([EvaluationAnalyteRangeID], [EvaluationID], [AnalyteID], [AnalyteStatusID], [GraphRangeID], [LowerLevel], [UpperLevel]) VALUES (7, 1, 13, 10, 1, 0, 25)
INSERT INTO [EvaluationAnalyteRange] ([EvaluationAnalyteRangeID], [EvaluationID], [AnalyteID], [AnalyteStatusID], [GraphRangeID], [LowerLevel], [UpperLevel]) VALUES (8, 1, 13, 27, 3, 25, 50)
INSERT INTO [EvaluationAnalyteRange] ([EvaluationAnalyteRangeID], [EvaluationID], [AnalyteID], [AnalyteStatusID], [GraphRangeID], [LowerLevel], [UpperLevel]) VALUES (9, 1, 13, 31, 4, 50, 1000)
GO

-- The graph lines of the analytes rated by range, for the primary enterprise of a RALTEVIA licence.
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (130, 1, 3, 1, 'pH', 2)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (131, 1, 7, 2, 'Nitrate N', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (132, 1, 13, 3, 'Phosphorus (Colwell)', 1)
GO

-- The graph lines for the primary enterprise of a licence of enterprise 16: the analytes that the soil
-- evaluation (pH, nitrate N, Colwell P) and the generic lookup model (21) rate, nutrients and soil health.
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1601, 16, 3, 1, 'pH', 2)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1602, 16, 7, 2, 'Nitrate N', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1603, 16, 13, 3, 'Phosphorus (Colwell)', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1604, 16, 406, 4, 'Phosphorus (Bray 2)', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1605, 16, 402, 5, 'Phosphorus recovery', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1606, 16, 9, 6, 'Sulfur', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1607, 16, 384, 7, 'Calcium', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1608, 16, 386, 8, 'Magnesium', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1609, 16, 388, 9, 'Potassium', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1610, 16, 403, 10, 'Sodium', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1611, 16, 380, 11, 'Total exchange capacity', 2)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1612, 16, 400, 12, 'Organic matter', 2)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1613, 16, 395, 13, 'Exchangeable hydrogen', 2)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1614, 16, 63, 14, 'Ca/Mg ratio', 2)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1615, 16, 302, 15, 'Calcium base saturation', 2)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1616, 16, 303, 16, 'Magnesium base saturation', 2)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1617, 16, 304, 17, 'Potassium base saturation', 2)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (1618, 16, 305, 18, 'Sodium base saturation', 2)
GO

-- The soil evaluation runs the grain N model (17): nitrate and ammonium N are its lab inputs, and its
-- N rate is written on the nitrate analyte. The crop's protein-to-N factor and N transfer rows are
-- those of the model's own comments (6.25; rows at 9, 11 and 13 % protein, NHI 0.75 x NFUE 0.6).
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (1, 1, 17)
GO

INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (1, 7, 17, 1, 1)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (2, 423, 17, 1, 2)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (3, 7, 17, 3, 20)
GO

INSERT INTO [CropLocation] ([CropLocationID], [CropID], [LocationID], [EnterpriseID], [ProteinToNConversion], [DefaultProtein], [DefaultYield]) VALUES (1, 1, NULL, NULL, 6.25, 11, 2.5)
GO

INSERT INTO [CropLocationNEfficency] ([CropLocationNEfficencyID], [CropLocationID], [GrainProtein], [NHarvestIndex], [NFertUseEfficency]) VALUES (1, 1, 9, 0.75, 0.6)
INSERT INTO [CropLocationNEfficency] ([CropLocationNEfficencyID], [CropLocationID], [GrainProtein], [NHarvestIndex], [NFertUseEfficency]) VALUES (2, 1, 11, 0.75, 0.6)
INSERT INTO [CropLocationNEfficency] ([CropLocationNEfficencyID], [CropLocationID], [GrainProtein], [NHarvestIndex], [NFertUseEfficency]) VALUES (3, 1, 13, 0.75, 0.6)
-- A top band above any target protein: the evaluation wizard takes the band at or above the target protein, the
-- grain N model the band at or below it, so a target above the last band gave the wizard no efficiency (N rate 0).
INSERT INTO [CropLocationNEfficency] ([CropLocationNEfficencyID], [CropLocationID], [GrainProtein], [NHarvestIndex], [NFertUseEfficency]) VALUES (130, 1, 20, 0.75, 0.6)
GO

-- The paddock history of the grain and cotton N models (evaluation parameters, the SoilMate wizard): past
-- paddock crops with their N credit (kg/ha) at location 1 one, two and three years on; manure types with
-- their N % of dry matter and the share of it released in years 1 to 4; manure applications with the share
-- of the N they keep (credit = N % / 100 x rate t/ha x share x 1000 x release).
INSERT INTO [Ref_PastPaddockCrop] ([PastPaddockCropID], [Description]) VALUES (1, 'Cereal')
INSERT INTO [Ref_PastPaddockCrop] ([PastPaddockCropID], [Description]) VALUES (2, 'Canola')
INSERT INTO [Ref_PastPaddockCrop] ([PastPaddockCropID], [Description]) VALUES (3, 'Pulse')
INSERT INTO [Ref_PastPaddockCrop] ([PastPaddockCropID], [Description]) VALUES (4, 'Legume pasture')
INSERT INTO [LocationPastPaddockCrop] ([LocationPastPaddockCropID], [LocationID], [PastPaddockCropID], [M1RotationCreditN], [M2RotationCreditN], [M3RotationCreditN]) VALUES (1, 1, 1, 0, 0, 0)
INSERT INTO [LocationPastPaddockCrop] ([LocationPastPaddockCropID], [LocationID], [PastPaddockCropID], [M1RotationCreditN], [M2RotationCreditN], [M3RotationCreditN]) VALUES (2, 1, 2, 10, 0, 0)
INSERT INTO [LocationPastPaddockCrop] ([LocationPastPaddockCropID], [LocationID], [PastPaddockCropID], [M1RotationCreditN], [M2RotationCreditN], [M3RotationCreditN]) VALUES (3, 1, 3, 20, 10, 0)
INSERT INTO [LocationPastPaddockCrop] ([LocationPastPaddockCropID], [LocationID], [PastPaddockCropID], [M1RotationCreditN], [M2RotationCreditN], [M3RotationCreditN]) VALUES (4, 1, 4, 40, 20, 10)
INSERT INTO [Ref_ManureType] ([ManureTypeID], [Description], [DMAnalysisPercentN], [M1Decay], [M2Decay], [M3Decay], [M4Decay]) VALUES (1, 'Feedlot manure', 2, 0.3, 0.15, 0.1, 0.05)
INSERT INTO [Ref_ManureType] ([ManureTypeID], [Description], [DMAnalysisPercentN], [M1Decay], [M2Decay], [M3Decay], [M4Decay]) VALUES (2, 'Poultry litter', 3.5, 0.5, 0.15, 0.05, 0)
INSERT INTO [Ref_ManureType] ([ManureTypeID], [Description], [DMAnalysisPercentN], [M1Decay], [M2Decay], [M3Decay], [M4Decay]) VALUES (3, 'Pig manure', 2.5, 0.4, 0.15, 0.05, 0)
INSERT INTO [Ref_ManureApplication] ([ManureApplicationID], [Description], [ApplicationIndexN]) VALUES (1, 'Incorporated', 1)
INSERT INTO [Ref_ManureApplication] ([ManureApplicationID], [Description], [ApplicationIndexN]) VALUES (2, 'Surface spread', 0.8)
GO

-- RALTEVIA evaluations: one per model of the RALTEVIA path, open to the RALTEVIA enterprise, for
-- lab tests imported from a RALTEVIA file (Home > Import Lab Result). The import stores a result as a number
-- only for a Nutrient analyte, and every Nutrient analyte needs a NutrientID (the recommendation's nutrient
-- grid and reports convert it): the soil amendment inputs carry the amendment's nutrient (pH and organic
-- carbon lime, the gypsum analytes gypsum), and the models write their rate on pH and ESP.
INSERT INTO [Ref_RALTEVIAZone] ([RALTEVIAZoneID], [Description]) VALUES (1, 'Zone 1')
INSERT INTO [Ref_RALTEVIAZone] ([RALTEVIAZoneID], [Description]) VALUES (2, 'Zone 2')
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) SELECT 600, 'ECEC', 'ECEC', 3, 'meq/100g', 15, 600, 1, 2 WHERE NOT EXISTS (SELECT 1 FROM [Ref_Analyte] WHERE [AnalyteID] = 600)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) SELECT 601, 'ESP', 'ESP', 3, '%', 15, 601, 1, 2 WHERE NOT EXISTS (SELECT 1 FROM [Ref_Analyte] WHERE [AnalyteID] = 601)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) SELECT 602, 'EMP', 'EMP', 3, '%', 15, 602, 1, 2 WHERE NOT EXISTS (SELECT 1 FROM [Ref_Analyte] WHERE [AnalyteID] = 602)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) SELECT 603, 'Ca/Mg ratio (lab)', 'Ca/Mg ratio (lab)', 3, '', 15, 603, 1, 2 WHERE NOT EXISTS (SELECT 1 FROM [Ref_Analyte] WHERE [AnalyteID] = 603)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (600, 1, 'RALTEVIA_OC~', 6)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (601, 1, 'RALTEVIA_ECEC~', 600)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (602, 1, 'RALTEVIA_ESP~', 601)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (603, 1, 'RALTEVIA_EMP~', 602)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (604, 1, 'RALTEVIA_CaMg~', 603)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (605, 1, 'RALTEVIA_NH4_N~', 423)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (606, 1, 'RALTEVIA_N~', 401)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (607, 1, 'RALTEVIA_P~', 19)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (608, 1, 'RALTEVIA_K~', 388)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (609, 1, 'RALTEVIA_Ca~', 384)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (610, 1, 'RALTEVIA_Mg~', 386)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (611, 1, 'RALTEVIA_Cu~', 412)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (612, 1, 'RALTEVIA_Zn~', 413)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (613, 1, 'RALTEVIA_Mn~', 411)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (614, 1, 'RALTEVIA_Fe~', 410)
INSERT INTO [AnalyteLabImport] ([AnalyteLabImportID], [LabID], [ImportAlias], [AnalyteID]) VALUES (615, 1, 'RALTEVIA_B~', 46)
GO

-- Soil - Lime (3): pH in with its status out (a soil health status, as the report prints it), lime rate out on
-- a Lime analyte; organic carbon and gravel are read from the lab test itself.
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (600, 'Soil - Lime', 'SL1', 1, 1, 1, 0, 0, '2.5', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (600, 600, 1)
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (600, 600, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (600, 4, 3, 2, 7)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (601, 604, 3, 3, 31)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) SELECT 604, 'Lime', 'Lime', 3, '', 16, 604, 1, 0 WHERE NOT EXISTS (SELECT 1 FROM [Ref_Analyte] WHERE [AnalyteID] = 604)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (600, 1, 4, 4, 'pH (CaCl2)', 2)
-- Soil - Gypsum (4): OC, EC, ECEC and Ca/Mg in, ESP and EMP in with their statuses out (soil health statuses, as
-- the report prints them), gypsum rate out on a Gypsum analyte.
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (601, 'Soil - Gypsum', 'SG1', 1, 1, 1, 0, 0, '2.5', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (601, 601, 1)
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (601, 601, 4)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (610, 605, 4, 3, 30)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (611, 6, 4, 1, 5)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (612, 36, 4, 1, 8)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (613, 600, 4, 1, 23)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (614, 603, 4, 1, 24)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (615, 601, 4, 2, 25)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (616, 602, 4, 2, 26)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) SELECT 605, 'Gypsum', 'Gypsum', 3, '', 15, 605, 1, 0 WHERE NOT EXISTS (SELECT 1 FROM [Ref_Analyte] WHERE [AnalyteID] = 605)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (601, 1, 601, 5, 'ESP', 2)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (602, 1, 602, 6, 'EMP', 2)
-- Soil - Wheat BNS (16) and its first version (1): both read their lab inputs under 16 and write N, P, K and S
-- rates on nitrate N, Colwell P, K and S. A model parameter (costs, grain price) and a grain grade with its
-- protein increments, which the wizard's model page asks for a grain crop.
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (602, 'Soil - Wheat BNS', 'SB2', 1, 1, 1, 0, 0, '2.5', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (602, 602, 1)
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (602, 602, 16)
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (603, 'Soil - Wheat BNS V1', 'SB1', 1, 1, 1, 0, 0, '2.5', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (603, 603, 1)
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (603, 603, 1)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (620, 7, 16, 1, 1)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (621, 423, 16, 1, 2)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (622, 13, 16, 1, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (623, 388, 16, 1, 4)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (624, 6, 16, 1, 5)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (625, 4, 16, 1, 7)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (626, 36, 16, 1, 8)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (627, 9, 16, 1, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (628, 7, 16, 3, 20)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (629, 13, 16, 3, 21)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (630, 388, 16, 3, 22)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (631, 9, 16, 3, 32)
INSERT INTO [RALTEVIA_GrainGrade] ([GrainGradeID], [Description], [BasePrice], [Active]) VALUES (600, 'APW', 300, 1)
INSERT INTO [RALTEVIA_GrainGradeIncrement] ([GrainGradeID], [ProteinPercent], [Increment], [GrainGradeIncrementID]) VALUES (600, 10.5, 0, '600')
INSERT INTO [RALTEVIA_GrainGradeIncrement] ([GrainGradeID], [ProteinPercent], [Increment], [GrainGradeIncrementID]) VALUES (600, 11.5, 10, '601')
INSERT INTO [RALTEVIA_GrainGradeIncrement] ([GrainGradeID], [ProteinPercent], [Increment], [GrainGradeIncrementID]) VALUES (600, 13, 20, '602')
SET IDENTITY_INSERT [EvaluationModelParameter] ON
INSERT INTO [EvaluationModelParameter] ([EvaluationModelParameterID], [EvaluationModelParameterName], [NkgCost], [PkgCost], [KkgCost], [Price], [InterestRate], [LoanMonths], [OverheadCosts], [SummerRain], [GrainGradeID], [UniqueRefLocal]) VALUES (600, 'Wheat APW', 1.2, 3, 1, 300, 8, 6, 0, 0, 600, '3a0c6f1e-5b2d-4c7a-9e41-6d2f8b7c0a60')
SET IDENTITY_INSERT [EvaluationModelParameter] OFF
-- Plant tests: Plant - Wheat runs the PFN wheat whole tops model (2); Plant - Wheat whole tops runs the plant
-- test model of the same tissue (14). Both rate the plant's N, P, K, S, Ca, Mg, trace elements and nitrate.
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (605, 2, 2)
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (604, 'Plant - Wheat whole tops', 'PT14', 1, 2, 1, 0, 0, '2.5', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (604, 604, 1)
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (604, 604, 14)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (640, 401, 2, 2, 11)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (641, 19, 2, 2, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (642, 388, 2, 2, 4)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (643, 9, 2, 2, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (644, 384, 2, 2, 12)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (645, 386, 2, 2, 13)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (646, 412, 2, 2, 16)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (647, 413, 2, 2, 17)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (648, 411, 2, 2, 18)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (649, 410, 2, 2, 6)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (650, 46, 2, 2, 19)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (651, 7, 2, 2, 1)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (660, 401, 14, 2, 11)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (661, 19, 14, 2, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (662, 388, 14, 2, 4)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (663, 9, 14, 2, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (664, 384, 14, 2, 12)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (665, 386, 14, 2, 13)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (666, 412, 14, 2, 16)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (667, 413, 14, 2, 17)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (668, 411, 14, 2, 18)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (669, 410, 14, 2, 6)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (670, 46, 14, 2, 19)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (671, 7, 14, 2, 1)
-- Plant tests: one evaluation per plant test model of frmEvalModelCSBPPT besides 14, each for its crop
-- and plant samples, open to the RALTEVIA enterprise. The whole tops models (5, 7, 8, 10) rate N, P, K, S, Ca, Mg,
-- Cu, Zn, Mn, Fe, B and (but lupins) nitrate; the YEB, leaf/petiole and grain models (6, 9, 11, 12, 13, 15) N, P,
-- K, S, Cu, Zn and Mn. Each reads the plant analytes under its own model ID and writes its status (IO) on them.
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (610, 'Plant - Barley whole tops', 'PT5', 2, 2, 1, 0, 0, '2.5', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (610, 610, 1)
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (610, 610, 5)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (700, 401, 5, 2, 11)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (701, 19, 5, 2, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (702, 388, 5, 2, 4)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (703, 9, 5, 2, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (704, 384, 5, 2, 12)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (705, 386, 5, 2, 13)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (706, 412, 5, 2, 16)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (707, 413, 5, 2, 17)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (708, 411, 5, 2, 18)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (709, 410, 5, 2, 6)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (710, 46, 5, 2, 19)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (711, 7, 5, 2, 1)
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (611, 'Plant - Barley YEBs', 'PT6', 2, 2, 1, 0, 0, '2.5', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (611, 611, 1)
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (611, 611, 6)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (720, 401, 6, 2, 11)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (721, 19, 6, 2, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (722, 388, 6, 2, 4)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (723, 9, 6, 2, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (724, 412, 6, 2, 16)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (725, 413, 6, 2, 17)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (726, 411, 6, 2, 18)
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (612, 'Plant - Canola whole tops', 'PT7', 6, 2, 1, 0, 0, '2.5', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (612, 612, 1)
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (612, 612, 7)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (740, 401, 7, 2, 11)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (741, 19, 7, 2, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (742, 388, 7, 2, 4)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (743, 9, 7, 2, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (744, 384, 7, 2, 12)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (745, 386, 7, 2, 13)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (746, 412, 7, 2, 16)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (747, 413, 7, 2, 17)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (748, 411, 7, 2, 18)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (749, 410, 7, 2, 6)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (750, 46, 7, 2, 19)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (751, 7, 7, 2, 1)
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (613, 'Plant - Lupins whole tops', 'PT8', 11, 2, 1, 0, 0, '2.5', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (613, 613, 1)
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (613, 613, 8)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (760, 401, 8, 2, 11)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (761, 19, 8, 2, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (762, 388, 8, 2, 4)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (763, 9, 8, 2, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (764, 384, 8, 2, 12)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (765, 386, 8, 2, 13)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (766, 412, 8, 2, 16)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (767, 413, 8, 2, 17)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (768, 411, 8, 2, 18)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (769, 410, 8, 2, 6)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (770, 46, 8, 2, 19)
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (614, 'Plant - Medic leaves/petioles', 'PT9', 4, 2, 1, 0, 0, '2.5', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (614, 614, 1)
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (614, 614, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (780, 401, 9, 2, 11)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (781, 19, 9, 2, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (782, 388, 9, 2, 4)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (783, 9, 9, 2, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (784, 412, 9, 2, 16)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (785, 413, 9, 2, 17)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (786, 411, 9, 2, 18)
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (615, 'Plant - Oats whole tops', 'PT10', 3, 2, 1, 0, 0, '2.5', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (615, 615, 1)
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (615, 615, 10)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (800, 401, 10, 2, 11)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (801, 19, 10, 2, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (802, 388, 10, 2, 4)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (803, 9, 10, 2, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (804, 384, 10, 2, 12)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (805, 386, 10, 2, 13)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (806, 412, 10, 2, 16)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (807, 413, 10, 2, 17)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (808, 411, 10, 2, 18)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (809, 410, 10, 2, 6)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (810, 46, 10, 2, 19)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (811, 7, 10, 2, 1)
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (616, 'Plant - Oats YEBs', 'PT11', 3, 2, 1, 0, 0, '2.5', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (616, 616, 1)
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (616, 616, 11)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (820, 401, 11, 2, 11)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (821, 19, 11, 2, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (822, 388, 11, 2, 4)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (823, 9, 11, 2, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (824, 412, 11, 2, 16)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (825, 413, 11, 2, 17)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (826, 411, 11, 2, 18)
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (617, 'Plant - Subclover leaves/petioles', 'PT12', 4, 2, 1, 0, 0, '2.5', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (617, 617, 1)
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (617, 617, 12)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (840, 401, 12, 2, 11)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (841, 19, 12, 2, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (842, 388, 12, 2, 4)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (843, 9, 12, 2, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (844, 412, 12, 2, 16)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (845, 413, 12, 2, 17)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (846, 411, 12, 2, 18)
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (618, 'Plant - Wheat grain', 'PT13', 1, 2, 1, 0, 0, '2.5', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (618, 618, 1)
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (618, 618, 13)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (860, 401, 13, 2, 11)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (861, 19, 13, 2, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (862, 388, 13, 2, 4)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (863, 9, 13, 2, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (864, 412, 13, 2, 16)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (865, 413, 13, 2, 17)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (866, 411, 13, 2, 18)
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (619, 'Plant - Wheat YEBs', 'PT15', 1, 2, 1, 0, 0, '2.5', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) VALUES (619, 619, 1)
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (619, 619, 15)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (900, 401, 15, 2, 11)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (901, 19, 15, 2, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (902, 388, 15, 2, 4)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (903, 9, 15, 2, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (904, 412, 15, 2, 16)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (905, 413, 15, 2, 17)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (906, 411, 15, 2, 18)
-- The plant analytes the plant test models (2, 5-15) rate, on the Nutrient graph of the RALTEVIA enterprise, so the
-- Full report's analysis, graphical and status sections print them with their statuses (nitrate N has its row).
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (640, 1, 401, 7, 'Nitrogen', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (641, 1, 19, 8, 'Phosphorus', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (642, 1, 388, 9, 'Potassium', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (643, 1, 9, 10, 'Sulfur', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (644, 1, 384, 11, 'Calcium', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (645, 1, 386, 12, 'Magnesium', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (646, 1, 412, 13, 'Copper', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (647, 1, 413, 14, 'Zinc', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (648, 1, 411, 15, 'Manganese', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (649, 1, 410, 16, 'Iron', 1)
INSERT INTO [EnterpriseAnalyte] ([EnterpriseAnalyteID], [EnterpriseID], [AnalyteID], [Sequence], [Description], [GraphTypeID]) VALUES (650, 1, 46, 17, 'Boron', 1)
GO

-- Three straight fertilisers (nutrient content by ingredient) from one local supplier.
INSERT INTO [FPD_Status] ([FPDStatusId], [StatusName]) VALUES ('A', 'Active')
GO

SET IDENTITY_INSERT [FPD_Supplier] ON
INSERT INTO [FPD_Supplier] ([FPDSupplierID], [SupplierName], [EnterpriseID], [IsActive]) VALUES (1, 'Local supplier', 11, 1)
SET IDENTITY_INSERT [FPD_Supplier] OFF
GO

INSERT INTO [FPD_Ingredient] ([FPDIngredientID], [IngredientName]) VALUES (1, 'Urea')
INSERT INTO [FPD_Ingredient] ([FPDIngredientID], [IngredientName]) VALUES (2, 'Monoammonium phosphate')
INSERT INTO [FPD_Ingredient] ([FPDIngredientID], [IngredientName]) VALUES (3, 'Muriate of potash')
GO

INSERT INTO [FPD_IngredientComponent] ([FPDIngredientComponentID], [FPDIngredientID], [NutrientID], [ComponentPercent]) VALUES (1, 1, 4, 46)
INSERT INTO [FPD_IngredientComponent] ([FPDIngredientComponentID], [FPDIngredientID], [NutrientID], [ComponentPercent]) VALUES (2, 2, 4, 10)
INSERT INTO [FPD_IngredientComponent] ([FPDIngredientComponentID], [FPDIngredientID], [NutrientID], [ComponentPercent]) VALUES (3, 2, 6, 22)
INSERT INTO [FPD_IngredientComponent] ([FPDIngredientComponentID], [FPDIngredientID], [NutrientID], [ComponentPercent]) VALUES (4, 3, 7, 50)
GO

INSERT INTO [FPD_Blend] ([FPDBlendID], [FPDSupplierID], [EnterpriseID], [IsActive], [BlendName], [BlendCode], [FPDStatusID], [Cost], [CostUnit]) VALUES (1, 1, 11, 1, 'Urea', 'UREA', 'A', NULL, 't')
INSERT INTO [FPD_Blend] ([FPDBlendID], [FPDSupplierID], [EnterpriseID], [IsActive], [BlendName], [BlendCode], [FPDStatusID], [Cost], [CostUnit]) VALUES (2, 1, 11, 1, 'MAP', 'MAP', 'A', NULL, 't')
INSERT INTO [FPD_Blend] ([FPDBlendID], [FPDSupplierID], [EnterpriseID], [IsActive], [BlendName], [BlendCode], [FPDStatusID], [Cost], [CostUnit]) VALUES (3, 1, 11, 1, 'Muriate of potash', 'MOP', 'A', NULL, 't')
GO

INSERT INTO [FPD_BlendIngredient] ([FPDBlendIngredientID], [FPDBlendID], [FPDIngredientID], [IngredientPercent]) VALUES (1, 1, 1, 100)
INSERT INTO [FPD_BlendIngredient] ([FPDBlendIngredientID], [FPDBlendID], [FPDIngredientID], [IngredientPercent]) VALUES (2, 2, 2, 100)
INSERT INTO [FPD_BlendIngredient] ([FPDBlendIngredientID], [FPDBlendID], [FPDIngredientID], [IngredientPercent]) VALUES (3, 3, 3, 100)
GO

INSERT INTO [FPD_BlendApplicationType] ([FPDBlendID], [FPDApplicationTypeID], [FPDBlendApplicationTypeID]) VALUES (1, 1, 1)
INSERT INTO [FPD_BlendApplicationType] ([FPDBlendID], [FPDApplicationTypeID], [FPDBlendApplicationTypeID]) VALUES (2, 1, 2)
INSERT INTO [FPD_BlendApplicationType] ([FPDBlendID], [FPDApplicationTypeID], [FPDBlendApplicationTypeID]) VALUES (3, 1, 3)
GO

INSERT INTO [FPD_BlendRegion] ([FPDBlendID], [RegionID], [FPDBlendRegionID]) VALUES (1, 1, 1)
INSERT INTO [FPD_BlendRegion] ([FPDBlendID], [RegionID], [FPDBlendRegionID]) VALUES (2, 1, 2)
INSERT INTO [FPD_BlendRegion] ([FPDBlendID], [RegionID], [FPDBlendRegionID]) VALUES (3, 1, 3)
GO

-- A soil evaluation that runs the soil amendments model (19) on the SoilMate wizard's soil texture:
-- pH (CaCl2) and organic carbon are its lab inputs (analyte 6 is organic carbon, as the RALTEVIA lime
-- model's OC_1 names it) and its lime rate is written on the pH (CaCl2) analyte. Target pH, NV and costs
-- are the model's own defaults. It is open to the enterprises of the Soil - Wheat evaluation.
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) SELECT 6, 'Organic carbon', 'Organic carbon', 3, '%', 16, 62, 1, 2 WHERE NOT EXISTS (SELECT 1 FROM [Ref_Analyte] WHERE [AnalyteID] = 6)
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (101, 'Soil - Amendments', 'SA1', 1, 1, 1, 0, 0, '2.5', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) SELECT 100 + [EvaluationEnterpriseID], 101, [EnterpriseID] FROM [EvaluationEnterprise] WHERE [EvaluationID] = 1
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (101, 101, 19)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (101, 4, 19, 1, 7)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (102, 6, 19, 1, 5)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (103, 4, 19, 3, 31)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (4, 6, 17, 1, 5)
GO

-- A cotton petiole evaluation (sample type 3) that runs the cotton petiole model (22): petiole nitrate,
-- phosphorus and potassium are read and rated (IO) against the model's day-after-sowing ranges.
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (200, 'Petiole - Cotton', 'PC1', 7, 3, 1, 0, 0, '10', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) SELECT 200 + [EvaluationEnterpriseID], 200, [EnterpriseID] FROM [EvaluationEnterprise] WHERE [EvaluationID] = 1
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (200, 200, 22)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (200, 215, 22, 2, 1)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (201, 239, 22, 2, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (202, 426, 22, 2, 4)
GO

-- A cotton soil evaluation that runs the cotton N model (18). Nitrate, ammonium and organic carbon are read
-- through the grain N model's rows (17) and the N rate is written on its nitrate output row; Colwell P and PBI,
-- exchangeable K and ECEC, and sulfur are the cotton model's own inputs, with the P, K and S rates written on
-- Colwell P, exchangeable K and sulfur. One row per factor table for one soil, climate region, structure and
-- previous crop (irrigated); the month factor is read for the sample's month; the location soil gives the
-- C:N ratio that turns organic carbon into the mineralisation credit.
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) SELECT 440, 'PBI', 'PBI', 2, '', NULL, 63, 1, 0 WHERE NOT EXISTS (SELECT 1 FROM [Ref_Analyte] WHERE [AnalyteID] = 440)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) SELECT 600, 'ECEC', 'ECEC', 3, 'meq/100g', 15, 600, 1, 2 WHERE NOT EXISTS (SELECT 1 FROM [Ref_Analyte] WHERE [AnalyteID] = 600)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) SELECT 210, 'Exchangeable potassium', 'Exchangeable K', 3, 'meq/100g', 7, 65, 1, 2 WHERE NOT EXISTS (SELECT 1 FROM [Ref_Analyte] WHERE [AnalyteID] = 210)
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (210, 'Soil - Cotton', 'SC1', 7, 1, 1, 0, 0, '10', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) SELECT 220 + [EvaluationEnterpriseID], 210, [EnterpriseID] FROM [EvaluationEnterprise] WHERE [EvaluationID] = 1
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (210, 210, 18)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (210, 13, 18, 1, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (211, 440, 18, 1, 41)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (212, 210, 18, 1, 43)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (213, 600, 18, 1, 23)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (214, 9, 18, 1, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (215, 13, 18, 3, 21)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (216, 210, 18, 3, 22)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (217, 9, 18, 3, 32)
INSERT INTO [Ref_Cotton_SoilType_Factor] ([Cotton_SoilType_FactorID], [Description], [Factor], [MineralisationPct]) VALUES (210, 'Vertosol', 1, 0.02)
INSERT INTO [Ref_Climate] ([ClimateID], [Description], [Factor]) VALUES (1, 'Region 1', 1)
INSERT INTO [Ref_Cotton_SoilStructure_Factor] ([Cotton_SoilStructure_FactorID], [Description], [Factor]) VALUES (210, 'Good', 1)
INSERT INTO [Ref_Cotton_PreviousCrop_Factor] ([Cotton_PreviousCrop_FactorID], [Description], [avalue], [bvalue], [Cotton_ProductionTypeID], [Factor]) VALUES (210, 'Cotton', 0.5, 0.1, 1, 0)
INSERT INTO [Ref_Cotton_Month_Factor] ([Cotton_Month_FactorID], [Factor]) VALUES (1, 1)
INSERT INTO [Ref_Cotton_Month_Factor] ([Cotton_Month_FactorID], [Factor]) VALUES (2, 1)
INSERT INTO [Ref_Cotton_Month_Factor] ([Cotton_Month_FactorID], [Factor]) VALUES (3, 1)
INSERT INTO [Ref_Cotton_Month_Factor] ([Cotton_Month_FactorID], [Factor]) VALUES (4, 1)
INSERT INTO [Ref_Cotton_Month_Factor] ([Cotton_Month_FactorID], [Factor]) VALUES (5, 1)
INSERT INTO [Ref_Cotton_Month_Factor] ([Cotton_Month_FactorID], [Factor]) VALUES (6, 1)
INSERT INTO [Ref_Cotton_Month_Factor] ([Cotton_Month_FactorID], [Factor]) VALUES (7, 1)
INSERT INTO [Ref_Cotton_Month_Factor] ([Cotton_Month_FactorID], [Factor]) VALUES (8, 1)
INSERT INTO [Ref_Cotton_Month_Factor] ([Cotton_Month_FactorID], [Factor]) VALUES (9, 1)
INSERT INTO [Ref_Cotton_Month_Factor] ([Cotton_Month_FactorID], [Factor]) VALUES (10, 1)
INSERT INTO [Ref_Cotton_Month_Factor] ([Cotton_Month_FactorID], [Factor]) VALUES (11, 1)
INSERT INTO [Ref_Cotton_Month_Factor] ([Cotton_Month_FactorID], [Factor]) VALUES (12, 1)
INSERT INTO [LocationSoil] ([LocationSoilID], [LocationID], [SoilName], [SoilCNRatio], [AnnualNMineralisation], [StartingOrganicC], [StartingOrganicN]) VALUES (210, 1, 'Vertosol', 12, 0, 1, 0)
GO

-- A sugarcane soil evaluation that runs the sugarcane model (20): nitrate, ammonium and organic carbon
-- give the N rate, BSES P and PBI the P rate, sulfur and organic carbon the S rate (written on those
-- analytes), and the wizard's non-tested nitric K with its soil texture the K rate (written on
-- potassium). One district, one N mineralisation index band, one P sorption class with its rate band,
-- one K band for a loam and one sulfate band. The model window's mill by-products (SugarMillProductType)
-- with, for filter cake at any of its application rates (up to 300), the N and K credits per crop cycle.
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) SELECT 440, 'PBI', 'PBI', 2, '', NULL, 63, 1, 0 WHERE NOT EXISTS (SELECT 1 FROM [Ref_Analyte] WHERE [AnalyteID] = 440)
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (300, 'Soil - Sugarcane', 'SSC1', 8, 1, 1, 0, 0, '120', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) SELECT 300 + [EvaluationEnterpriseID], 300, [EnterpriseID] FROM [EvaluationEnterprise] WHERE [EvaluationID] = 1
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (300, 300, 20)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (300, 7, 20, 1, 1)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (301, 423, 20, 1, 2)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (302, 6, 20, 1, 5)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (303, 12, 20, 1, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (304, 440, 20, 1, 41)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (305, 9, 20, 1, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (306, 7, 20, 3, 20)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (307, 12, 20, 3, 21)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (308, 388, 20, 3, 22)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (309, 9, 20, 3, 32)
INSERT INTO [Ref_SugarDistrict] ([SugarDistrictID], [DistrictName], [Baseline_N_AppRate], [YieldPotential], [GrassCropCredit]) VALUES (300, 'Herbert', 160, 120, 30)
INSERT INTO [Ref_Sugar_NMineralisationIndex] ([Sugar_NMineralisationIndexID], [IndexCode], [OC_From], [OC_To]) VALUES (300, 'M', 0, 5)
INSERT INTO [Ref_Sugar_Phosphorus_SorptionClass] ([P_Sorption_Class], [PBI_From], [PBI_To]) VALUES ('Low', 0, 280)
INSERT INTO [Ref_Sugar_Phosphorus_AppRate] ([Sugar_Phosphorus_AppRateID], [BSES_From], [BSES_To], [P_Sorption_Class], [Plant_App_Rate], [Ratoon_App_Rate]) VALUES (300, 0, 20, 'Low', 30, 20)
INSERT INTO [Ref_Sugar_Potassium_AppRate] ([Sugar_Potassium_AppRateID], [SoilTextureID], [NitricK_From], [NitricK_To], [ExchK_From], [ExchK_To], [Plant_App_Rate], [Ratoon_App_Rate]) VALUES (300, 3, 0, 1, 0, 0.2, 100, 120)
INSERT INTO [Ref_Sugar_Sulphur_AppRate] ([Sugar_Sulphur_AppRateID], [Sugar_NMineralisationIndexID], [Sulphate_From], [Sulphate_To], [Base_Rate]) VALUES (300, 300, 0, 10, 25)
INSERT INTO [Ref_Sugar_MillByProduct] ([Sugar_MillByProductID], [Description]) VALUES (1, 'Filter Cake')
INSERT INTO [Ref_Sugar_MillByProduct] ([Sugar_MillByProductID], [Description]) VALUES (2, 'Molasses')
INSERT INTO [Ref_Sugar_MillByProduct] ([Sugar_MillByProductID], [Description]) VALUES (3, 'Waste Ash')
INSERT INTO [Ref_Sugar_MillByProduct_Credit] ([Sugar_MillByProduct_CreditID], [AppRate_From], [AppRate_To], [Credit_Rate], [NutrientID], [Sugar_CropCycleID], [Sugar_MillByProductID]) VALUES (300, 0, 300, 80, 4, 1, 1)
INSERT INTO [Ref_Sugar_MillByProduct_Credit] ([Sugar_MillByProduct_CreditID], [AppRate_From], [AppRate_To], [Credit_Rate], [NutrientID], [Sugar_CropCycleID], [Sugar_MillByProductID]) VALUES (301, 0, 300, 40, 4, 2, 1)
INSERT INTO [Ref_Sugar_MillByProduct_Credit] ([Sugar_MillByProduct_CreditID], [AppRate_From], [AppRate_To], [Credit_Rate], [NutrientID], [Sugar_CropCycleID], [Sugar_MillByProductID]) VALUES (302, 0, 300, 20, 4, 3, 1)
INSERT INTO [Ref_Sugar_MillByProduct_Credit] ([Sugar_MillByProduct_CreditID], [AppRate_From], [AppRate_To], [Credit_Rate], [NutrientID], [Sugar_CropCycleID], [Sugar_MillByProductID]) VALUES (303, 0, 300, 0, 4, 4, 1)
INSERT INTO [Ref_Sugar_MillByProduct_Credit] ([Sugar_MillByProduct_CreditID], [AppRate_From], [AppRate_To], [Credit_Rate], [NutrientID], [Sugar_CropCycleID], [Sugar_MillByProductID]) VALUES (304, 0, 300, 0, 4, 5, 1)
INSERT INTO [Ref_Sugar_MillByProduct_Credit] ([Sugar_MillByProduct_CreditID], [AppRate_From], [AppRate_To], [Credit_Rate], [NutrientID], [Sugar_CropCycleID], [Sugar_MillByProductID]) VALUES (305, 0, 300, 60, 7, 1, 1)
INSERT INTO [Ref_Sugar_MillByProduct_Credit] ([Sugar_MillByProduct_CreditID], [AppRate_From], [AppRate_To], [Credit_Rate], [NutrientID], [Sugar_CropCycleID], [Sugar_MillByProductID]) VALUES (306, 0, 300, 30, 7, 2, 1)
INSERT INTO [Ref_Sugar_MillByProduct_Credit] ([Sugar_MillByProduct_CreditID], [AppRate_From], [AppRate_To], [Credit_Rate], [NutrientID], [Sugar_CropCycleID], [Sugar_MillByProductID]) VALUES (307, 0, 300, 0, 7, 3, 1)
INSERT INTO [Ref_Sugar_MillByProduct_Credit] ([Sugar_MillByProduct_CreditID], [AppRate_From], [AppRate_To], [Credit_Rate], [NutrientID], [Sugar_CropCycleID], [Sugar_MillByProductID]) VALUES (308, 0, 300, 0, 7, 4, 1)
INSERT INTO [Ref_Sugar_MillByProduct_Credit] ([Sugar_MillByProduct_CreditID], [AppRate_From], [AppRate_To], [Credit_Rate], [NutrientID], [Sugar_CropCycleID], [Sugar_MillByProductID]) VALUES (309, 0, 300, 0, 7, 5, 1)
GO

-- A pasture soil evaluation that runs the generic lookup model (21) for a licence of enterprise 16:
-- its desired Olsen and Bray 2 P, boron range and potassium factor for pasture. The model and its
-- spreadsheet read the lab's exchange capacity, P desired/found/recovery, Ca/Mg/K desired and found,
-- exchangeable H and the Ca/Mg/K/Na saturations from the lab test; the SoilMate LDF import keeps only
-- nutrient and descriptive analytes, so these are typed descriptive in the analyte list above (stored with
-- their number).
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (350, 'Soil - Pasture (lookup)', 'SPL1', 4, 1, 1, 0, 0, '10', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) SELECT 350 + [EvaluationEnterpriseID], 350, [EnterpriseID] FROM [EvaluationEnterprise] WHERE [EvaluationID] = 1
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (350, 350, 21)
INSERT INTO [Ref_Generic_Lookup] ([Generic_LookupID], [EnterpriseID], [CropID], [AnalyteID], [Desired], [Low], [High]) VALUES (350, 16, 4, 14, 25, NULL, NULL)
INSERT INTO [Ref_Generic_Lookup] ([Generic_LookupID], [EnterpriseID], [CropID], [AnalyteID], [Desired], [Low], [High]) VALUES (351, 16, 4, 406, 66.6, NULL, NULL)
INSERT INTO [Ref_Generic_Lookup] ([Generic_LookupID], [EnterpriseID], [CropID], [AnalyteID], [Desired], [Low], [High]) VALUES (352, 16, 4, 46, 1, 0.5, 2)
INSERT INTO [Ref_Generic_Lookup] ([Generic_LookupID], [EnterpriseID], [CropID], [AnalyteID], [Desired], [Low], [High]) VALUES (353, 16, 4, 388, 1, NULL, NULL)
GO

-- A WA barley evaluation that runs the WA broadacre grain model (23): Colwell P, potassium (Colwell K),
-- sulfur, PBI and gravel are its lab inputs and its P, K and S rates are written on the P, K and S
-- analytes. One coefficient row and one grain price for barley, the crop the wizard offers for it. It
-- runs the grain N model (17) as well: the WA pages take their target yields from its grain page, so
-- barley has its crop location (defaults and one N efficiency row, as wheat's).
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) SELECT 440, 'PBI', 'PBI', 2, '', NULL, 63, 1, 0 WHERE NOT EXISTS (SELECT 1 FROM [Ref_Analyte] WHERE [AnalyteID] = 440)
INSERT INTO [Ref_Analyte] ([AnalyteID], [Description], [AbbrName], [AnalyteTypeID], [Unit], [NutrientID], [AnalyteOrder], [Active], [ReportDecimalPlaces]) SELECT 441, 'Gravel', 'Gravel', 2, '%', NULL, 64, 1, 0 WHERE NOT EXISTS (SELECT 1 FROM [Ref_Analyte] WHERE [AnalyteID] = 441)
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (400, 'Soil - WA Barley', 'WAB1', 2, 1, 1, 0, 0, '2.5', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) SELECT 400 + [EvaluationEnterpriseID], 400, [EnterpriseID] FROM [EvaluationEnterprise] WHERE [EvaluationID] = 1
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (400, 400, 23)
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (401, 400, 17)
INSERT INTO [CropLocation] ([CropLocationID], [CropID], [LocationID], [EnterpriseID], [ProteinToNConversion], [DefaultProtein], [DefaultYield]) VALUES (400, 2, NULL, NULL, 6.25, 11, 2.5)
INSERT INTO [CropLocationNEfficency] ([CropLocationNEfficencyID], [CropLocationID], [GrainProtein], [NHarvestIndex], [NFertUseEfficency]) VALUES (400, 400, 13, 0.75, 0.6)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (400, 13, 23, 1, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (401, 388, 23, 1, 4)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (402, 9, 23, 1, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (403, 440, 23, 1, 41)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (404, 441, 23, 1, 48)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (405, 13, 23, 3, 21)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (406, 388, 23, 3, 22)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (407, 9, 23, 3, 32)
INSERT INTO [Ref_WA_BAcre_PKS] ([WA_BAcre_PKSID], [RALTEVIABacreCropID], [CFertP], [CstP], [PMaint], [CFertK], [CstK], [KMaint], [Int], [SoilCritS], [SpecSUpt], [SMaint]) VALUES (400, 2, 0.05, 0.05, 3, 0.02, 0.02, 5, 1, 8, 2, 2)
INSERT INTO [Ref_WA_Crop_Price] ([WA_Crop_PriceID], [RALTEVIABacreCropID], [Price]) VALUES (400, 2, 300)
GO

-- A WA pasture evaluation that runs the WA broadacre pasture model (24): PBI, Colwell P, potassium
-- (Colwell K) and sulfur are its lab inputs and its P, K and S rates are written on the P, K and S
-- analytes. One pasture composition, one rainfall zone, the K factors of loam, the critical Colwell P
-- and capital rate constants a to d the model reads, and one PBI status band.
INSERT INTO [Evaluation] ([EvaluationID], [EvaluationName], [EvaluationRef], [CropID], [SampleTypeID], [Active], [IsDevelopment], [IsTemplate], [TypicalYield], [IsDeleted]) VALUES (420, 'Soil - WA Pasture', 'WAP1', 4, 1, 1, 0, 0, '', 0)
INSERT INTO [EvaluationEnterprise] ([EvaluationEnterpriseID], [EvaluationID], [EnterpriseID]) SELECT 420 + [EvaluationEnterpriseID], 420, [EnterpriseID] FROM [EvaluationEnterprise] WHERE [EvaluationID] = 1
INSERT INTO [EvaluationEvalModel] ([EvaluationEvalModelID], [EvaluationID], [evalmodelid]) VALUES (420, 420, 24)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (420, 13, 24, 1, 3)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (421, 388, 24, 1, 4)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (422, 9, 24, 1, 9)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (423, 440, 24, 1, 41)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (424, 13, 24, 3, 21)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (425, 388, 24, 3, 22)
INSERT INTO [Ref_EvalModelAnalyte] ([EvalModelAnalyteID], [AnalyteID], [EvalModelID], [EvalModelIOModeID], [EvalModelParameterID]) VALUES (426, 9, 24, 3, 32)
INSERT INTO [Ref_WA_PastureComposition] ([WA_PastureCompositionID], [Description], [FactorCriticalK], [MaintenanceP], [TargetS]) VALUES (420, 'Annual pasture', 1.2, 0.5, 8)
INSERT INTO [Ref_WA_RainfallZone] ([WA_RainfallZoneID], [Description], [a], [b], [Maint_S]) VALUES (420, 'Medium rainfall', 10, 1, 0.5)
INSERT INTO [Ref_WA_TextureKFactor] ([WA_TextureKFactorID], [SoilTextureID], [Crit_K], [Capital_K], [Maint_K]) VALUES (420, 3, 50, 2, 0.5)
INSERT INTO [Ref_WA_PastureConstant] ([WA_PastureConstantID], [Constant], [Crit_ColwellPBI], [Colwell_CapitalRate]) VALUES (420, 'a', 10, 2)
INSERT INTO [Ref_WA_PastureConstant] ([WA_PastureConstantID], [Constant], [Crit_ColwellPBI], [Colwell_CapitalRate]) VALUES (421, 'b', 2, 100)
INSERT INTO [Ref_WA_PastureConstant] ([WA_PastureConstantID], [Constant], [Crit_ColwellPBI], [Colwell_CapitalRate]) VALUES (422, 'c', 0.5, 6)
INSERT INTO [Ref_WA_PastureConstant] ([WA_PastureConstantID], [Constant], [Crit_ColwellPBI], [Colwell_CapitalRate]) VALUES (423, 'd', 0, 1)
INSERT INTO [Ref_WA_PBIStatus] ([WA_PBIStatusID], [PBI], [Status]) VALUES (420, 1000, 'Moderate')
GO

-- The nutrient balance window's commodity: what a tonne of wheat grain removes, N to Mg, Na and Cl in
-- %, the trace elements in mg/kg (the window divides by 100 and by 1,000,000).
INSERT INTO [Link_NutrientBalance] ([Link_NutrientBalanceID], [Active], [Species], [N], [P], [K], [S], [Ca], [Mg], [Na], [Cu], [Zn], [Mn], [Fe], [B], [Cl], [Mo]) VALUES (500, 1, 'Wheat', 2, 0.3, 0.4, 0.15, 0.04, 0.12, 0.01, 4, 25, 40, 40, 1, 0.1, 0.5)
GO
