-- SoilMate database: stored procedures.
-- Procedures called through DataUtil.executeSP take @ErrorMsg varchar(255) OUTPUT and return 0 on
-- success; on failure they set @ErrorMsg and return 1. _Update procedures refuse a row whose UpdateVer
-- no longer matches. _Delete procedures refuse a row with related details unless @ForceDelete = 1,
-- and then delete what hangs off it. Procedures read through GetDataSP return one result set.

-- Add / Update

CREATE PROCEDURE [dbo].[sp_Adviser_Add]
    @AdviserID int = NULL OUTPUT,
    @LoginName varchar(20) = NULL,
    @Password varbinary(max) = NULL,
    @ContactID int = NULL,
    @UniqueRefGlobal uniqueidentifier = NULL,
    @Licence image = NULL,
    @Active bit = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [Adviser] ([LoginName], [Password], [ContactID], [UniqueRefGlobal], [Licence], [Active], [UniqueRefLocal])
    VALUES (@LoginName, @Password, @ContactID, @UniqueRefGlobal, @Licence, ISNULL(@Active, 0), ISNULL(@UniqueRefLocal, NEWID()))
    SET @AdviserID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Adviser_Add_CP]
    @AdviserID int = NULL,
    @LoginName varchar(20) = NULL,
    @Password varbinary(max) = NULL,
    @ContactID int = NULL,
    @UniqueRefGlobal uniqueidentifier = NULL,
    @Licence image = NULL,
    @Active bit = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    SET IDENTITY_INSERT [Adviser] ON
    INSERT INTO [Adviser] ([AdviserID], [LoginName], [Password], [ContactID], [UniqueRefGlobal], [Licence], [Active], [UniqueRefLocal])
    VALUES (@AdviserID, @LoginName, @Password, @ContactID, @UniqueRefGlobal, @Licence, ISNULL(@Active, 0), ISNULL(@UniqueRefLocal, NEWID()))
    SET IDENTITY_INSERT [Adviser] OFF
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Adviser_Update]
    @AdviserID int = NULL,
    @LoginName varchar(20) = NULL,
    @Password varbinary(max) = NULL,
    @ContactID int = NULL,
    @UniqueRefGlobal uniqueidentifier = NULL,
    @Licence image = NULL,
    @Active bit = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [Adviser] WHERE [AdviserID] = @AdviserID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The Adviser record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [Adviser] SET
        [LoginName] = @LoginName,
        [Password] = @Password,
        [ContactID] = @ContactID,
        [UniqueRefGlobal] = @UniqueRefGlobal,
        [Licence] = @Licence,
        [Active] = ISNULL(@Active, 0),
        [DateModified] = getdate()
    WHERE [AdviserID] = @AdviserID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserApplicationComment_Add]
    @AdviserApplicationCommentID int = NULL OUTPUT,
    @ApplicationCommentID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [AdviserApplicationComment] ([ApplicationCommentID])
    VALUES (ISNULL(@ApplicationCommentID, 0))
    SET @AdviserApplicationCommentID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserApplicationComment_Update]
    @AdviserApplicationCommentID int = NULL,
    @ApplicationCommentID int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [AdviserApplicationComment] WHERE [AdviserApplicationCommentID] = @AdviserApplicationCommentID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The AdviserApplicationComment record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [AdviserApplicationComment] SET
        [ApplicationCommentID] = ISNULL(@ApplicationCommentID, 0),
        [DateModified] = getdate()
    WHERE [AdviserApplicationCommentID] = @AdviserApplicationCommentID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserComment_Add]
    @AdviserCommentID int = NULL OUTPUT,
    @AdviserID int = NULL,
    @AdviserCommentName varchar(max) = NULL,
    @Category varchar(255) = NULL,
    @Comment varchar(max) = NULL,
    @Favourite bit = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [AdviserComment] ([AdviserID], [AdviserCommentName], [Category], [Comment], [Favourite], [UniqueRefLocal])
    VALUES (@AdviserID, @AdviserCommentName, @Category, @Comment, @Favourite, ISNULL(@UniqueRefLocal, NEWID()))
    SET @AdviserCommentID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserComment_Update]
    @AdviserCommentID int = NULL,
    @AdviserID int = NULL,
    @AdviserCommentName varchar(max) = NULL,
    @Category varchar(255) = NULL,
    @Comment varchar(max) = NULL,
    @Favourite bit = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [AdviserComment] WHERE [AdviserCommentID] = @AdviserCommentID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The AdviserComment record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [AdviserComment] SET
        [AdviserID] = @AdviserID,
        [AdviserCommentName] = @AdviserCommentName,
        [Category] = @Category,
        [Comment] = @Comment,
        [Favourite] = @Favourite,
        [DateModified] = getdate()
    WHERE [AdviserCommentID] = @AdviserCommentID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserEvaluation_Add]
    @AdviserEvaluationID int = NULL OUTPUT,
    @AdviserID int = NULL,
    @EvaluationID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [AdviserEvaluation] ([AdviserID], [EvaluationID])
    VALUES (ISNULL(@AdviserID, 0), ISNULL(@EvaluationID, 0))
    SET @AdviserEvaluationID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserEvaluation_Update]
    @AdviserEvaluationID int = NULL,
    @AdviserID int = NULL,
    @EvaluationID int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [AdviserEvaluation] WHERE [AdviserEvaluationID] = @AdviserEvaluationID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The AdviserEvaluation record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [AdviserEvaluation] SET
        [AdviserID] = ISNULL(@AdviserID, 0),
        [EvaluationID] = ISNULL(@EvaluationID, 0)
    WHERE [AdviserEvaluationID] = @AdviserEvaluationID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserEvaluationModelParameter_Add]
    @AdviserEvaluationModelParameterID int = NULL OUTPUT,
    @AdviserID int = NULL,
    @EvaluationModelParameterID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [AdviserEvaluationModelParameter] ([AdviserID], [EvaluationModelParameterID])
    VALUES (ISNULL(@AdviserID, 0), ISNULL(@EvaluationModelParameterID, 0))
    SET @AdviserEvaluationModelParameterID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserEvaluationModelParameter_Update]
    @AdviserEvaluationModelParameterID int = NULL,
    @AdviserID int = NULL,
    @EvaluationModelParameterID int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [AdviserEvaluationModelParameter] WHERE [AdviserEvaluationModelParameterID] = @AdviserEvaluationModelParameterID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The AdviserEvaluationModelParameter record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [AdviserEvaluationModelParameter] SET
        [AdviserID] = ISNULL(@AdviserID, 0),
        [EvaluationModelParameterID] = ISNULL(@EvaluationModelParameterID, 0),
        [DateModified] = getdate()
    WHERE [AdviserEvaluationModelParameterID] = @AdviserEvaluationModelParameterID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserFPD_Blend_Add]
    @AdviserFPD_BlendID int = NULL OUTPUT,
    @AdviserID int = NULL,
    @FPD_BlendID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [AdviserFPD_Blend] ([AdviserID], [FPD_BlendID])
    VALUES (ISNULL(@AdviserID, 0), @FPD_BlendID)
    SET @AdviserFPD_BlendID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserFPD_Blend_Update]
    @AdviserFPD_BlendID int = NULL,
    @AdviserID int = NULL,
    @FPD_BlendID int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [AdviserFPD_Blend] WHERE [AdviserFPD_BlendID] = @AdviserFPD_BlendID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The AdviserFPD_Blend record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [AdviserFPD_Blend] SET
        [AdviserID] = ISNULL(@AdviserID, 0),
        [FPD_BlendID] = @FPD_BlendID,
        [DateModified] = getdate()
    WHERE [AdviserFPD_BlendID] = @AdviserFPD_BlendID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserRecommendation_Add]
    @AdviserRecommendationID int = NULL OUTPUT,
    @AdviserID int = NULL,
    @RecommendationID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [AdviserRecommendation] ([AdviserID], [RecommendationID])
    VALUES (ISNULL(@AdviserID, 0), ISNULL(@RecommendationID, 0))
    SET @AdviserRecommendationID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserRecommendation_Update]
    @AdviserRecommendationID int = NULL,
    @AdviserID int = NULL,
    @RecommendationID int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [AdviserRecommendation] WHERE [AdviserRecommendationID] = @AdviserRecommendationID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The AdviserRecommendation record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [AdviserRecommendation] SET
        [AdviserID] = ISNULL(@AdviserID, 0),
        [RecommendationID] = ISNULL(@RecommendationID, 0),
        [DateModified] = getdate()
    WHERE [AdviserRecommendationID] = @AdviserRecommendationID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserTimingComment_Add]
    @AdviserTimingCommentID int = NULL OUTPUT,
    @TimingCommentID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [AdviserTimingComment] ([TimingCommentID])
    VALUES (ISNULL(@TimingCommentID, 0))
    SET @AdviserTimingCommentID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserTimingComment_Update]
    @AdviserTimingCommentID int = NULL,
    @TimingCommentID int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [AdviserTimingComment] WHERE [AdviserTimingCommentID] = @AdviserTimingCommentID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The AdviserTimingComment record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [AdviserTimingComment] SET
        [TimingCommentID] = ISNULL(@TimingCommentID, 0),
        [DateModified] = getdate()
    WHERE [AdviserTimingCommentID] = @AdviserTimingCommentID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_ApplicationComment_Add]
    @ApplicationCommentID int = NULL OUTPUT,
    @AdviserID int = NULL,
    @ApplicationCommentName varchar(max) = NULL,
    @Abbreviation varchar(255) = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [ApplicationComment] ([AdviserID], [ApplicationCommentName], [Abbreviation], [UniqueRefLocal])
    VALUES (@AdviserID, @ApplicationCommentName, @Abbreviation, ISNULL(@UniqueRefLocal, NEWID()))
    SET @ApplicationCommentID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_ApplicationComment_Update]
    @ApplicationCommentID int = NULL,
    @AdviserID int = NULL,
    @ApplicationCommentName varchar(max) = NULL,
    @Abbreviation varchar(255) = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [ApplicationComment] WHERE [ApplicationCommentID] = @ApplicationCommentID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The ApplicationComment record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [ApplicationComment] SET
        [AdviserID] = @AdviserID,
        [ApplicationCommentName] = @ApplicationCommentName,
        [Abbreviation] = @Abbreviation,
        [DateModified] = getdate()
    WHERE [ApplicationCommentID] = @ApplicationCommentID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Contact_Add]
    @ContactID int = NULL OUTPUT,
    @Surname varchar(max) = NULL,
    @FirstName varchar(max) = NULL,
    @Company varchar(max) = NULL,
    @Address varchar(max) = NULL,
    @Branch varchar(255) = NULL,
    @City varchar(max) = NULL,
    @State varchar(max) = NULL,
    @Postcode varchar(max) = NULL,
    @Country varchar(max) = NULL,
    @PhoneWork varchar(max) = NULL,
    @PhoneHome varchar(max) = NULL,
    @PhoneMobile varchar(max) = NULL,
    @Fax varchar(max) = NULL,
    @Email varchar(max) = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [Contact] ([Surname], [FirstName], [Company], [Address], [Branch], [City], [State], [Postcode], [Country], [PhoneWork], [PhoneHome], [PhoneMobile], [Fax], [Email], [UniqueRefLocal])
    VALUES (@Surname, @FirstName, @Company, @Address, @Branch, @City, @State, @Postcode, @Country, @PhoneWork, @PhoneHome, @PhoneMobile, @Fax, @Email, ISNULL(@UniqueRefLocal, NEWID()))
    SET @ContactID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Contact_Add_CP]
    @ContactID int = NULL,
    @Surname varchar(max) = NULL,
    @FirstName varchar(max) = NULL,
    @Company varchar(max) = NULL,
    @Address varchar(max) = NULL,
    @Branch varchar(255) = NULL,
    @City varchar(max) = NULL,
    @State varchar(max) = NULL,
    @Postcode varchar(max) = NULL,
    @Country varchar(max) = NULL,
    @PhoneWork varchar(max) = NULL,
    @PhoneHome varchar(max) = NULL,
    @PhoneMobile varchar(max) = NULL,
    @Fax varchar(max) = NULL,
    @Email varchar(max) = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    SET IDENTITY_INSERT [Contact] ON
    INSERT INTO [Contact] ([ContactID], [Surname], [FirstName], [Company], [Address], [Branch], [City], [State], [Postcode], [Country], [PhoneWork], [PhoneHome], [PhoneMobile], [Fax], [Email], [UniqueRefLocal])
    VALUES (@ContactID, @Surname, @FirstName, @Company, @Address, @Branch, @City, @State, @Postcode, @Country, @PhoneWork, @PhoneHome, @PhoneMobile, @Fax, @Email, ISNULL(@UniqueRefLocal, NEWID()))
    SET IDENTITY_INSERT [Contact] OFF
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Contact_Update]
    @ContactID int = NULL,
    @Surname varchar(max) = NULL,
    @FirstName varchar(max) = NULL,
    @Company varchar(max) = NULL,
    @Address varchar(max) = NULL,
    @Branch varchar(255) = NULL,
    @City varchar(max) = NULL,
    @State varchar(max) = NULL,
    @Postcode varchar(max) = NULL,
    @Country varchar(max) = NULL,
    @PhoneWork varchar(max) = NULL,
    @PhoneHome varchar(max) = NULL,
    @PhoneMobile varchar(max) = NULL,
    @Fax varchar(max) = NULL,
    @Email varchar(max) = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [Contact] WHERE [ContactID] = @ContactID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The Contact record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [Contact] SET
        [Surname] = @Surname,
        [FirstName] = @FirstName,
        [Company] = @Company,
        [Address] = @Address,
        [Branch] = @Branch,
        [City] = @City,
        [State] = @State,
        [Postcode] = @Postcode,
        [Country] = @Country,
        [PhoneWork] = @PhoneWork,
        [PhoneHome] = @PhoneHome,
        [PhoneMobile] = @PhoneMobile,
        [Fax] = @Fax,
        [Email] = @Email,
        [DateModified] = getdate()
    WHERE [ContactID] = @ContactID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_DBVersion_Update]
    @DBVersionID int = NULL,
    @Version int = NULL,
    @LastUpdateScript datetime = NULL,
    @LastUpdateReferenceData datetime = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [DBVersion] WHERE [DBVersionID] = @DBVersionID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The DBVersion record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [DBVersion] SET
        [Version] = ISNULL(@Version, 0),
        [LastUpdateScript] = @LastUpdateScript,
        [LastUpdateReferenceData] = @LastUpdateReferenceData,
        [DateModified] = getdate()
    WHERE [DBVersionID] = @DBVersionID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_EvaluationModelParameter_Add]
    @EvaluationModelParameterID int = NULL OUTPUT,
    @EvaluationModelParameterName varchar(50) = NULL,
    @NkgCost float = NULL,
    @PkgCost float = NULL,
    @KkgCost float = NULL,
    @Price float = NULL,
    @InterestRate float = NULL,
    @LoanMonths float = NULL,
    @OverheadCosts float = NULL,
    @SummerRain bit = NULL,
    @GrainGradeID int = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [EvaluationModelParameter] ([EvaluationModelParameterName], [NkgCost], [PkgCost], [KkgCost], [Price], [InterestRate], [LoanMonths], [OverheadCosts], [SummerRain], [GrainGradeID], [UniqueRefLocal])
    VALUES (@EvaluationModelParameterName, @NkgCost, @PkgCost, @KkgCost, @Price, @InterestRate, @LoanMonths, @OverheadCosts, @SummerRain, @GrainGradeID, ISNULL(@UniqueRefLocal, NEWID()))
    SET @EvaluationModelParameterID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_EvaluationModelParameter_Update]
    @EvaluationModelParameterID int = NULL,
    @EvaluationModelParameterName varchar(50) = NULL,
    @NkgCost float = NULL,
    @PkgCost float = NULL,
    @KkgCost float = NULL,
    @Price float = NULL,
    @InterestRate float = NULL,
    @LoanMonths float = NULL,
    @OverheadCosts float = NULL,
    @SummerRain bit = NULL,
    @GrainGradeID int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [EvaluationModelParameter] WHERE [EvaluationModelParameterID] = @EvaluationModelParameterID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The EvaluationModelParameter record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [EvaluationModelParameter] SET
        [EvaluationModelParameterName] = @EvaluationModelParameterName,
        [NkgCost] = @NkgCost,
        [PkgCost] = @PkgCost,
        [KkgCost] = @KkgCost,
        [Price] = @Price,
        [InterestRate] = @InterestRate,
        [LoanMonths] = @LoanMonths,
        [OverheadCosts] = @OverheadCosts,
        [SummerRain] = @SummerRain,
        [GrainGradeID] = @GrainGradeID,
        [DateModified] = getdate()
    WHERE [EvaluationModelParameterID] = @EvaluationModelParameterID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Farm_Add]
    @FarmID int = NULL OUTPUT,
    @OrganisationID int = NULL,
    @ContactID int = NULL,
    @FarmName varchar(100) = NULL,
    @GeneralNotes varchar(max) = NULL,
    @FertilizerNotes varchar(max) = NULL,
    @UniqueRefOther varchar(15) = NULL,
    @UniqueRefGlobal uniqueidentifier = NULL,
    @GPSDatumID int = NULL,
    @GPSGridID int = NULL,
    @GPSFormatID int = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [Farm] ([OrganisationID], [ContactID], [FarmName], [GeneralNotes], [FertilizerNotes], [UniqueRefOther], [UniqueRefGlobal], [GPSDatumID], [GPSGridID], [GPSFormatID], [UniqueRefLocal])
    VALUES (ISNULL(@OrganisationID, 0), @ContactID, @FarmName, @GeneralNotes, @FertilizerNotes, @UniqueRefOther, @UniqueRefGlobal, @GPSDatumID, @GPSGridID, @GPSFormatID, ISNULL(@UniqueRefLocal, NEWID()))
    SET @FarmID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Farm_Update]
    @FarmID int = NULL,
    @OrganisationID int = NULL,
    @ContactID int = NULL,
    @FarmName varchar(100) = NULL,
    @GeneralNotes varchar(max) = NULL,
    @FertilizerNotes varchar(max) = NULL,
    @UniqueRefOther varchar(15) = NULL,
    @UniqueRefGlobal uniqueidentifier = NULL,
    @GPSDatumID int = NULL,
    @GPSGridID int = NULL,
    @GPSFormatID int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [Farm] WHERE [FarmID] = @FarmID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The Farm record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [Farm] SET
        [OrganisationID] = ISNULL(@OrganisationID, 0),
        [ContactID] = @ContactID,
        [FarmName] = @FarmName,
        [GeneralNotes] = @GeneralNotes,
        [FertilizerNotes] = @FertilizerNotes,
        [UniqueRefOther] = @UniqueRefOther,
        [UniqueRefGlobal] = @UniqueRefGlobal,
        [GPSDatumID] = @GPSDatumID,
        [GPSGridID] = @GPSGridID,
        [GPSFormatID] = @GPSFormatID,
        [DateModified] = getdate()
    WHERE [FarmID] = @FarmID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_GrowingSeasonComment_Add]
    @GrowingSeasonCommentID int = NULL OUTPUT,
    @FarmID int = NULL,
    @SeasonYearID int = NULL,
    @Comments varchar(max) = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [GrowingSeasonComment] ([FarmID], [SeasonYearID], [Comments])
    VALUES (@FarmID, @SeasonYearID, @Comments)
    SET @GrowingSeasonCommentID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_GrowingSeasonComment_Update]
    @GrowingSeasonCommentID int = NULL,
    @FarmID int = NULL,
    @SeasonYearID int = NULL,
    @Comments varchar(max) = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [GrowingSeasonComment] WHERE [GrowingSeasonCommentID] = @GrowingSeasonCommentID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The GrowingSeasonComment record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [GrowingSeasonComment] SET
        [FarmID] = @FarmID,
        [SeasonYearID] = @SeasonYearID,
        [Comments] = @Comments,
        [DateModified] = getdate()
    WHERE [GrowingSeasonCommentID] = @GrowingSeasonCommentID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTest_Add]
    @LabTestID int = NULL OUTPUT,
    @LabTestGroupID int = NULL,
    @PaddockSectionID int = NULL,
    @Sequence int = NULL,
    @TestTypeID int = NULL,
    @ReportRef varchar(20) = NULL,
    @SampleBagRef varchar(20) = NULL,
    @SampleDate datetime = NULL,
    @PlantingDate datetime = NULL,
    @CropID int = NULL,
    @CropOther varchar(50) = NULL,
    @CropVariety varchar(50) = NULL,
    @GrowthStageID int = NULL,
    @GrowthStageOther varchar(50) = NULL,
    @ResultSourceID int = NULL,
    @Barcode varchar(20) = NULL,
    @AnalysisDate datetime = NULL,
    @ReceivedDate datetime = NULL,
    @Lab_LatitudeGPS varchar(20) = NULL,
    @Lab_LongitudeGPS varchar(20) = NULL,
    @Lab_Altitude varchar(20) = NULL,
    @Lab_GridReference varchar(20) = NULL,
    @LatitudeGPS float = NULL,
    @LongitudeGPS float = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [LabTest] ([LabTestGroupID], [PaddockSectionID], [Sequence], [TestTypeID], [ReportRef], [SampleBagRef], [SampleDate], [PlantingDate], [CropID], [CropOther], [CropVariety], [GrowthStageID], [GrowthStageOther], [ResultSourceID], [Barcode], [AnalysisDate], [ReceivedDate], [Lab_LatitudeGPS], [Lab_LongitudeGPS], [Lab_Altitude], [Lab_GridReference], [LatitudeGPS], [LongitudeGPS], [UniqueRefLocal])
    VALUES (ISNULL(@LabTestGroupID, 0), ISNULL(@PaddockSectionID, 0), ISNULL(@Sequence, 0), ISNULL(@TestTypeID, 0), @ReportRef, @SampleBagRef, @SampleDate, @PlantingDate, ISNULL(@CropID, 0), @CropOther, @CropVariety, ISNULL(@GrowthStageID, 0), @GrowthStageOther, @ResultSourceID, @Barcode, @AnalysisDate, @ReceivedDate, @Lab_LatitudeGPS, @Lab_LongitudeGPS, @Lab_Altitude, @Lab_GridReference, @LatitudeGPS, @LongitudeGPS, ISNULL(@UniqueRefLocal, NEWID()))
    SET @LabTestID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTest_Update]
    @LabTestID int = NULL,
    @LabTestGroupID int = NULL,
    @PaddockSectionID int = NULL,
    @Sequence int = NULL,
    @TestTypeID int = NULL,
    @ReportRef varchar(20) = NULL,
    @SampleBagRef varchar(20) = NULL,
    @SampleDate datetime = NULL,
    @PlantingDate datetime = NULL,
    @CropID int = NULL,
    @CropOther varchar(50) = NULL,
    @CropVariety varchar(50) = NULL,
    @GrowthStageID int = NULL,
    @GrowthStageOther varchar(50) = NULL,
    @ResultSourceID int = NULL,
    @Barcode varchar(20) = NULL,
    @AnalysisDate datetime = NULL,
    @ReceivedDate datetime = NULL,
    @Lab_LatitudeGPS varchar(20) = NULL,
    @Lab_LongitudeGPS varchar(20) = NULL,
    @Lab_Altitude varchar(20) = NULL,
    @Lab_GridReference varchar(20) = NULL,
    @LatitudeGPS float = NULL,
    @LongitudeGPS float = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [LabTest] WHERE [LabTestID] = @LabTestID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The LabTest record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [LabTest] SET
        [LabTestGroupID] = ISNULL(@LabTestGroupID, 0),
        [PaddockSectionID] = ISNULL(@PaddockSectionID, 0),
        [Sequence] = ISNULL(@Sequence, 0),
        [TestTypeID] = ISNULL(@TestTypeID, 0),
        [ReportRef] = @ReportRef,
        [SampleBagRef] = @SampleBagRef,
        [SampleDate] = @SampleDate,
        [PlantingDate] = @PlantingDate,
        [CropID] = ISNULL(@CropID, 0),
        [CropOther] = @CropOther,
        [CropVariety] = @CropVariety,
        [GrowthStageID] = ISNULL(@GrowthStageID, 0),
        [GrowthStageOther] = @GrowthStageOther,
        [ResultSourceID] = @ResultSourceID,
        [Barcode] = @Barcode,
        [AnalysisDate] = @AnalysisDate,
        [ReceivedDate] = @ReceivedDate,
        [Lab_LatitudeGPS] = @Lab_LatitudeGPS,
        [Lab_LongitudeGPS] = @Lab_LongitudeGPS,
        [Lab_Altitude] = @Lab_Altitude,
        [Lab_GridReference] = @Lab_GridReference,
        [LatitudeGPS] = @LatitudeGPS,
        [LongitudeGPS] = @LongitudeGPS,
        [DateModified] = getdate()
    WHERE [LabTestID] = @LabTestID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTestAnalyte_Add]
    @LabTestAnalyteID int = NULL OUTPUT,
    @LabTestID int = NULL,
    @AnalyteID int = NULL,
    @ResultText varchar(max) = NULL,
    @ResultValue float = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [LabTestAnalyte] ([LabTestID], [AnalyteID], [ResultText], [ResultValue])
    VALUES (ISNULL(@LabTestID, 0), ISNULL(@AnalyteID, 0), @ResultText, @ResultValue)
    SET @LabTestAnalyteID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTestAnalyte_Update]
    @LabTestAnalyteID int = NULL,
    @LabTestID int = NULL,
    @AnalyteID int = NULL,
    @ResultText varchar(max) = NULL,
    @ResultValue float = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [LabTestAnalyte] WHERE [LabTestAnalyteID] = @LabTestAnalyteID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The LabTestAnalyte record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [LabTestAnalyte] SET
        [LabTestID] = ISNULL(@LabTestID, 0),
        [AnalyteID] = ISNULL(@AnalyteID, 0),
        [ResultText] = @ResultText,
        [ResultValue] = @ResultValue,
        [DateModified] = getdate()
    WHERE [LabTestAnalyteID] = @LabTestAnalyteID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTestGroup_Add]
    @LabTestGroupID int = NULL OUTPUT,
    @ReportRef varchar(40) = NULL,
    @SampleMonth int = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [LabTestGroup] ([ReportRef], [SampleMonth], [UniqueRefLocal])
    VALUES (@ReportRef, ISNULL(@SampleMonth, 0), ISNULL(@UniqueRefLocal, NEWID()))
    SET @LabTestGroupID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTestGroup_Update]
    @LabTestGroupID int = NULL,
    @ReportRef varchar(40) = NULL,
    @SampleMonth int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [LabTestGroup] WHERE [LabTestGroupID] = @LabTestGroupID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The LabTestGroup record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [LabTestGroup] SET
        [ReportRef] = @ReportRef,
        [SampleMonth] = ISNULL(@SampleMonth, 0),
        [DateModified] = getdate()
    WHERE [LabTestGroupID] = @LabTestGroupID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTestGroupRALTEVIA_Add]
    @LabTestGroupID int = NULL,
    @GrowerAccount varchar(255) = NULL,
    @VRTCompound bit = NULL,
    @PatchOutTDFertilizers bit = NULL,
    @patchOutTDAmendments bit = NULL,
    @VRTTDFertilizers bit = NULL,
    @VRTTDAmendments bit = NULL,
    @PastFertilizerUse varchar(max) = NULL,
    @OriginalVegetation varchar(max) = NULL,
    @IrrigationUsed bit = NULL,
    @FoliarSpray3Month bit = NULL,
    @FertilizerAmendment3Month bit = NULL,
    @GrowthProblemsObserved bit = NULL,
    @AddFert bit = NULL,
    @AddFertVRT bit = NULL,
    @Foliar bit = NULL,
    @FoliarPatchOut bit = NULL,
    @FertAmendThisSeason varchar(max) = NULL,
    @FertHerbInLastMonth varchar(max) = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [LabTestGroupRALTEVIA] ([LabTestGroupID], [GrowerAccount], [VRTCompound], [PatchOutTDFertilizers], [PatchOutTDAmendments], [VRTTDFertilizers], [VRTTDAmendments], [PastFertilizerUse], [OriginalVegetation], [IrrigationUsed], [FoliarSpray3Month], [FertilizerAmendment3Month], [GrowthProblemsObserved], [AddFert], [AddFertVRT], [Foliar], [FoliarPatchOut], [FertAmendThisSeason], [FertHerbInLastMonth], [UniqueRefLocal])
    VALUES (@LabTestGroupID, @GrowerAccount, ISNULL(@VRTCompound, 0), ISNULL(@PatchOutTDFertilizers, 0), ISNULL(@patchOutTDAmendments, 0), ISNULL(@VRTTDFertilizers, 0), ISNULL(@VRTTDAmendments, 0), @PastFertilizerUse, @OriginalVegetation, ISNULL(@IrrigationUsed, 0), ISNULL(@FoliarSpray3Month, 0), ISNULL(@FertilizerAmendment3Month, 0), ISNULL(@GrowthProblemsObserved, 0), ISNULL(@AddFert, 0), ISNULL(@AddFertVRT, 0), ISNULL(@Foliar, 0), ISNULL(@FoliarPatchOut, 0), @FertAmendThisSeason, @FertHerbInLastMonth, ISNULL(@UniqueRefLocal, NEWID()))
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTestGroupRALTEVIA_Update]
    @LabTestGroupID int = NULL,
    @GrowerAccount varchar(255) = NULL,
    @VRTCompound bit = NULL,
    @PatchOutTDFertilizers bit = NULL,
    @patchOutTDAmendments bit = NULL,
    @VRTTDFertilizers bit = NULL,
    @VRTTDAmendments bit = NULL,
    @PastFertilizerUse varchar(max) = NULL,
    @OriginalVegetation varchar(max) = NULL,
    @IrrigationUsed bit = NULL,
    @FoliarSpray3Month bit = NULL,
    @FertilizerAmendment3Month bit = NULL,
    @GrowthProblemsObserved bit = NULL,
    @AddFert bit = NULL,
    @AddFertVRT bit = NULL,
    @Foliar bit = NULL,
    @FoliarPatchOut bit = NULL,
    @FertAmendThisSeason varchar(max) = NULL,
    @FertHerbInLastMonth varchar(max) = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [LabTestGroupRALTEVIA] WHERE [LabTestGroupID] = @LabTestGroupID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The LabTestGroupRALTEVIA record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [LabTestGroupRALTEVIA] SET
        [GrowerAccount] = @GrowerAccount,
        [VRTCompound] = ISNULL(@VRTCompound, 0),
        [PatchOutTDFertilizers] = ISNULL(@PatchOutTDFertilizers, 0),
        [PatchOutTDAmendments] = ISNULL(@patchOutTDAmendments, 0),
        [VRTTDFertilizers] = ISNULL(@VRTTDFertilizers, 0),
        [VRTTDAmendments] = ISNULL(@VRTTDAmendments, 0),
        [PastFertilizerUse] = @PastFertilizerUse,
        [OriginalVegetation] = @OriginalVegetation,
        [IrrigationUsed] = ISNULL(@IrrigationUsed, 0),
        [FoliarSpray3Month] = ISNULL(@FoliarSpray3Month, 0),
        [FertilizerAmendment3Month] = ISNULL(@FertilizerAmendment3Month, 0),
        [GrowthProblemsObserved] = ISNULL(@GrowthProblemsObserved, 0),
        [AddFert] = ISNULL(@AddFert, 0),
        [AddFertVRT] = ISNULL(@AddFertVRT, 0),
        [Foliar] = ISNULL(@Foliar, 0),
        [FoliarPatchOut] = ISNULL(@FoliarPatchOut, 0),
        [FertAmendThisSeason] = @FertAmendThisSeason,
        [FertHerbInLastMonth] = @FertHerbInLastMonth,
        [DateModified] = getdate()
    WHERE [LabTestGroupID] = @LabTestGroupID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTestPrelogged_Add]
    @LabTestPreloggedID int = NULL OUTPUT,
    @ParentLabTestPreloggedID int = NULL,
    @Sequence int = NULL,
    @Description varchar(100) = NULL,
    @Barcode varchar(20) = NULL,
    @LabTestID int = NULL,
    @LabID int = NULL,
    @TestTypeID int = NULL,
    @PurchaseOrderNo varchar(20) = NULL,
    @PaddockSectionID int = NULL,
    @EvaluationID int = NULL,
    @LocationID int = NULL,
    @LocationSoilID int = NULL,
    @SampleDate datetime = NULL,
    @PlantingDate datetime = NULL,
    @HarvestDate datetime = NULL,
    @SampleDepthFrom decimal(18,2) = NULL,
    @SampleDepthTo decimal(18,2) = NULL,
    @BulkDensity decimal(18,2) = NULL,
    @TargetYield decimal(18,2) = NULL,
    @TargetProtein decimal(18,2) = NULL,
    @PUm1PastPaddockCropID int = NULL,
    @PUm2PastPaddockCropID int = NULL,
    @PUm3PastPaddockCropID int = NULL,
    @PUm1ManureTypeID int = NULL,
    @PUm1ManureApplicationID int = NULL,
    @PUm1ManureRate decimal(18,2) = NULL,
    @PUm2ManureTypeID int = NULL,
    @PUm2ManureApplicationID int = NULL,
    @PUm2ManureRate decimal(18,2) = NULL,
    @PUm3ManureTypeID int = NULL,
    @PUm3ManureApplicationID int = NULL,
    @PUm3ManureRate decimal(18,2) = NULL,
    @PUm4ManureTypeID int = NULL,
    @PUm4ManureApplicationID int = NULL,
    @PUm4ManureRate decimal(18,2) = NULL,
    @CottonCropTypeID int = NULL,
    @CottonCompactionFactorID int = NULL,
    @CottonNAppliedPreplant int = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @DateModified datetime = NULL,
    @DistrictID int = NULL,
    @DistrictYieldPotential decimal(18,2) = NULL,
    @AvgBlockYield decimal(18,2) = NULL,
    @AdjustedYieldPotential decimal(18,2) = NULL,
    @NonTestedNitricK decimal(18,2) = NULL,
    @Sugar_CropClassID int = NULL,
    @Sugar_PlantTypeID int = NULL,
    @Sugar_LegumeCropID int = NULL,
    @LegumeCropHarvested bit = NULL,
    @Sugar_DryMass_RateID int = NULL,
    @Irrigation bit = NULL,
    @IrrigationVolume decimal(18,2) = NULL,
    @N_Concentration decimal(18,2) = NULL,
    @N_Estimate decimal(18,2) = NULL,
    @S_Concentration decimal(18,2) = NULL,
    @S_Estimate decimal(18,2) = NULL,
    @K_Concentration decimal(18,2) = NULL,
    @K_Estimate decimal(18,2) = NULL,
    @Sugar_MillByProductID int = NULL,
    @Sugar_MillByProduct_AppRate decimal(18,2) = NULL,
    @LatitudeGPS float = NULL,
    @LongitudeGPS float = NULL,
    @TargetYieldLow decimal(18,2) = NULL,
    @TargetYieldHigh decimal(18,2) = NULL,
    @TargetProteinLow decimal(18,2) = NULL,
    @TargetProteinHigh decimal(18,2) = NULL,
    @HarvestIndexAvg decimal(18,2) = NULL,
    @OverrideNTransferEfficiency decimal(18,2) = NULL,
    @InCropN bit = NULL,
    @ZaddocksDays int = NULL,
    @CropInfo varchar(500) = NULL,
    @Cotton_PreviousCrop_FactorID int = NULL,
    @Cotton_ProductionTypeID int = NULL,
    @Cotton_SoilStructure_FactorID int = NULL,
    @Cotton_SoilType_FactorID int = NULL,
    @Cotton_GreenManure_FactorID int = NULL,
    @Cotton_BuildUp_Period_P decimal(18,2) = NULL,
    @Cotton_BuildUp_Period_K decimal(18,2) = NULL,
    @ClimateID int = NULL,
    @SodiumBaseSatPct decimal(18,2) = NULL,
    @ExchHPct decimal(18,2) = NULL,
    @TargetOilLow decimal(18,2) = NULL,
    @TargetOil decimal(18,2) = NULL,
    @TargetOilHigh decimal(18,2) = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [LabTestPrelogged] ([ParentLabTestPreloggedID], [Sequence], [Description], [Barcode], [LabTestID], [LabID], [TestTypeID], [PurchaseOrderNo], [PaddockSectionID], [EvaluationID], [LocationID], [LocationSoilID], [SampleDate], [PlantingDate], [HarvestDate], [SampleDepthFrom], [SampleDepthTo], [BulkDensity], [TargetYield], [TargetProtein], [PUm1PastPaddockCropID], [PUm2PastPaddockCropID], [PUm3PastPaddockCropID], [PUm1ManureTypeID], [PUm1ManureApplicationID], [PUm1ManureRate], [PUm2ManureTypeID], [PUm2ManureApplicationID], [PUm2ManureRate], [PUm3ManureTypeID], [PUm3ManureApplicationID], [PUm3ManureRate], [PUm4ManureTypeID], [PUm4ManureApplicationID], [PUm4ManureRate], [CottonCropTypeID], [CottonCompactionFactorID], [CottonNAppliedPreplant], [UniqueRefLocal], [DateModified], [DistrictID], [DistrictYieldPotential], [AvgBlockYield], [AdjustedYieldPotential], [NonTestedNitricK], [Sugar_CropClassID], [Sugar_PlantTypeID], [Sugar_LegumeCropID], [LegumeCropHarvested], [Sugar_DryMass_RateID], [Irrigation], [IrrigationVolume], [N_Concentration], [N_Estimate], [S_Concentration], [S_Estimate], [K_Concentration], [K_Estimate], [Sugar_MillByProductID], [Sugar_MillByProduct_AppRate], [LatitudeGPS], [LongitudeGPS], [TargetYieldLow], [TargetYieldHigh], [TargetProteinLow], [TargetProteinHigh], [HarvestIndexAvg], [OverrideNTransferEfficiency], [InCropN], [ZaddocksDays], [CropInfo], [Cotton_PreviousCrop_FactorID], [Cotton_ProductionTypeID], [Cotton_SoilStructure_FactorID], [Cotton_SoilType_FactorID], [Cotton_GreenManure_FactorID], [Cotton_BuildUp_Period_P], [Cotton_BuildUp_Period_K], [ClimateID], [SodiumBaseSatPct], [ExchHPct], [TargetOilLow], [TargetOil], [TargetOilHigh])
    VALUES (@ParentLabTestPreloggedID, ISNULL(@Sequence, 0), @Description, @Barcode, @LabTestID, @LabID, @TestTypeID, @PurchaseOrderNo, @PaddockSectionID, @EvaluationID, @LocationID, @LocationSoilID, @SampleDate, @PlantingDate, @HarvestDate, @SampleDepthFrom, @SampleDepthTo, @BulkDensity, @TargetYield, @TargetProtein, @PUm1PastPaddockCropID, @PUm2PastPaddockCropID, @PUm3PastPaddockCropID, @PUm1ManureTypeID, @PUm1ManureApplicationID, @PUm1ManureRate, @PUm2ManureTypeID, @PUm2ManureApplicationID, @PUm2ManureRate, @PUm3ManureTypeID, @PUm3ManureApplicationID, @PUm3ManureRate, @PUm4ManureTypeID, @PUm4ManureApplicationID, @PUm4ManureRate, @CottonCropTypeID, @CottonCompactionFactorID, @CottonNAppliedPreplant, ISNULL(@UniqueRefLocal, NEWID()), ISNULL(@DateModified, getdate()), @DistrictID, @DistrictYieldPotential, @AvgBlockYield, @AdjustedYieldPotential, @NonTestedNitricK, @Sugar_CropClassID, @Sugar_PlantTypeID, @Sugar_LegumeCropID, @LegumeCropHarvested, @Sugar_DryMass_RateID, @Irrigation, @IrrigationVolume, @N_Concentration, @N_Estimate, @S_Concentration, @S_Estimate, @K_Concentration, @K_Estimate, @Sugar_MillByProductID, @Sugar_MillByProduct_AppRate, @LatitudeGPS, @LongitudeGPS, ISNULL(@TargetYieldLow, 0), ISNULL(@TargetYieldHigh, 0), ISNULL(@TargetProteinLow, 0), ISNULL(@TargetProteinHigh, 0), ISNULL(@HarvestIndexAvg, 0), ISNULL(@OverrideNTransferEfficiency, 0), ISNULL(@InCropN, 0), ISNULL(@ZaddocksDays, 0), @CropInfo, ISNULL(@Cotton_PreviousCrop_FactorID, 0), ISNULL(@Cotton_ProductionTypeID, 0), ISNULL(@Cotton_SoilStructure_FactorID, 0), ISNULL(@Cotton_SoilType_FactorID, 0), ISNULL(@Cotton_GreenManure_FactorID, 0), ISNULL(@Cotton_BuildUp_Period_P, 0), ISNULL(@Cotton_BuildUp_Period_K, 0), ISNULL(@ClimateID, 0), ISNULL(@SodiumBaseSatPct, 0), ISNULL(@ExchHPct, 0), @TargetOilLow, @TargetOil, @TargetOilHigh)
    SET @LabTestPreloggedID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTestPrelogged_Update]
    @LabTestPreloggedID int = NULL,
    @ParentLabTestPreloggedID int = NULL,
    @Sequence int = NULL,
    @Description varchar(100) = NULL,
    @Barcode varchar(20) = NULL,
    @LabTestID int = NULL,
    @LabID int = NULL,
    @TestTypeID int = NULL,
    @PurchaseOrderNo varchar(20) = NULL,
    @PaddockSectionID int = NULL,
    @EvaluationID int = NULL,
    @LocationID int = NULL,
    @LocationSoilID int = NULL,
    @SampleDate datetime = NULL,
    @PlantingDate datetime = NULL,
    @HarvestDate datetime = NULL,
    @SampleDepthFrom decimal(18,2) = NULL,
    @SampleDepthTo decimal(18,2) = NULL,
    @BulkDensity decimal(18,2) = NULL,
    @TargetYield decimal(18,2) = NULL,
    @TargetProtein decimal(18,2) = NULL,
    @PUm1PastPaddockCropID int = NULL,
    @PUm2PastPaddockCropID int = NULL,
    @PUm3PastPaddockCropID int = NULL,
    @PUm1ManureTypeID int = NULL,
    @PUm1ManureApplicationID int = NULL,
    @PUm1ManureRate decimal(18,2) = NULL,
    @PUm2ManureTypeID int = NULL,
    @PUm2ManureApplicationID int = NULL,
    @PUm2ManureRate decimal(18,2) = NULL,
    @PUm3ManureTypeID int = NULL,
    @PUm3ManureApplicationID int = NULL,
    @PUm3ManureRate decimal(18,2) = NULL,
    @PUm4ManureTypeID int = NULL,
    @PUm4ManureApplicationID int = NULL,
    @PUm4ManureRate decimal(18,2) = NULL,
    @CottonCropTypeID int = NULL,
    @CottonCompactionFactorID int = NULL,
    @CottonNAppliedPreplant int = NULL,
    @DateModified datetime = NULL,
    @DistrictID int = NULL,
    @DistrictYieldPotential decimal(18,2) = NULL,
    @AvgBlockYield decimal(18,2) = NULL,
    @AdjustedYieldPotential decimal(18,2) = NULL,
    @NonTestedNitricK decimal(18,2) = NULL,
    @Sugar_CropClassID int = NULL,
    @Sugar_PlantTypeID int = NULL,
    @Sugar_LegumeCropID int = NULL,
    @LegumeCropHarvested bit = NULL,
    @Sugar_DryMass_RateID int = NULL,
    @Irrigation bit = NULL,
    @IrrigationVolume decimal(18,2) = NULL,
    @N_Concentration decimal(18,2) = NULL,
    @N_Estimate decimal(18,2) = NULL,
    @S_Concentration decimal(18,2) = NULL,
    @S_Estimate decimal(18,2) = NULL,
    @K_Concentration decimal(18,2) = NULL,
    @K_Estimate decimal(18,2) = NULL,
    @Sugar_MillByProductID int = NULL,
    @Sugar_MillByProduct_AppRate decimal(18,2) = NULL,
    @LatitudeGPS float = NULL,
    @LongitudeGPS float = NULL,
    @TargetYieldLow decimal(18,2) = NULL,
    @TargetYieldHigh decimal(18,2) = NULL,
    @TargetProteinLow decimal(18,2) = NULL,
    @TargetProteinHigh decimal(18,2) = NULL,
    @HarvestIndexAvg decimal(18,2) = NULL,
    @OverrideNTransferEfficiency decimal(18,2) = NULL,
    @InCropN bit = NULL,
    @ZaddocksDays int = NULL,
    @CropInfo varchar(500) = NULL,
    @Cotton_PreviousCrop_FactorID int = NULL,
    @Cotton_ProductionTypeID int = NULL,
    @Cotton_SoilStructure_FactorID int = NULL,
    @Cotton_SoilType_FactorID int = NULL,
    @Cotton_GreenManure_FactorID int = NULL,
    @Cotton_BuildUp_Period_P decimal(18,2) = NULL,
    @Cotton_BuildUp_Period_K decimal(18,2) = NULL,
    @ClimateID int = NULL,
    @SodiumBaseSatPct decimal(18,2) = NULL,
    @ExchHPct decimal(18,2) = NULL,
    @UpdateVer timestamp = NULL,
    @TargetOilLow decimal(18,2) = NULL,
    @TargetOil decimal(18,2) = NULL,
    @TargetOilHigh decimal(18,2) = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [LabTestPrelogged] WHERE [LabTestPreloggedID] = @LabTestPreloggedID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The LabTestPrelogged record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [LabTestPrelogged] SET
        [ParentLabTestPreloggedID] = @ParentLabTestPreloggedID,
        [Sequence] = ISNULL(@Sequence, 0),
        [Description] = @Description,
        [Barcode] = @Barcode,
        [LabTestID] = @LabTestID,
        [LabID] = @LabID,
        [TestTypeID] = @TestTypeID,
        [PurchaseOrderNo] = @PurchaseOrderNo,
        [PaddockSectionID] = @PaddockSectionID,
        [EvaluationID] = @EvaluationID,
        [LocationID] = @LocationID,
        [LocationSoilID] = @LocationSoilID,
        [SampleDate] = @SampleDate,
        [PlantingDate] = @PlantingDate,
        [HarvestDate] = @HarvestDate,
        [SampleDepthFrom] = @SampleDepthFrom,
        [SampleDepthTo] = @SampleDepthTo,
        [BulkDensity] = @BulkDensity,
        [TargetYield] = @TargetYield,
        [TargetProtein] = @TargetProtein,
        [PUm1PastPaddockCropID] = @PUm1PastPaddockCropID,
        [PUm2PastPaddockCropID] = @PUm2PastPaddockCropID,
        [PUm3PastPaddockCropID] = @PUm3PastPaddockCropID,
        [PUm1ManureTypeID] = @PUm1ManureTypeID,
        [PUm1ManureApplicationID] = @PUm1ManureApplicationID,
        [PUm1ManureRate] = @PUm1ManureRate,
        [PUm2ManureTypeID] = @PUm2ManureTypeID,
        [PUm2ManureApplicationID] = @PUm2ManureApplicationID,
        [PUm2ManureRate] = @PUm2ManureRate,
        [PUm3ManureTypeID] = @PUm3ManureTypeID,
        [PUm3ManureApplicationID] = @PUm3ManureApplicationID,
        [PUm3ManureRate] = @PUm3ManureRate,
        [PUm4ManureTypeID] = @PUm4ManureTypeID,
        [PUm4ManureApplicationID] = @PUm4ManureApplicationID,
        [PUm4ManureRate] = @PUm4ManureRate,
        [CottonCropTypeID] = @CottonCropTypeID,
        [CottonCompactionFactorID] = @CottonCompactionFactorID,
        [CottonNAppliedPreplant] = @CottonNAppliedPreplant,
        [DateModified] = ISNULL(@DateModified, getdate()),
        [DistrictID] = @DistrictID,
        [DistrictYieldPotential] = @DistrictYieldPotential,
        [AvgBlockYield] = @AvgBlockYield,
        [AdjustedYieldPotential] = @AdjustedYieldPotential,
        [NonTestedNitricK] = @NonTestedNitricK,
        [Sugar_CropClassID] = @Sugar_CropClassID,
        [Sugar_PlantTypeID] = @Sugar_PlantTypeID,
        [Sugar_LegumeCropID] = @Sugar_LegumeCropID,
        [LegumeCropHarvested] = @LegumeCropHarvested,
        [Sugar_DryMass_RateID] = @Sugar_DryMass_RateID,
        [Irrigation] = @Irrigation,
        [IrrigationVolume] = @IrrigationVolume,
        [N_Concentration] = @N_Concentration,
        [N_Estimate] = @N_Estimate,
        [S_Concentration] = @S_Concentration,
        [S_Estimate] = @S_Estimate,
        [K_Concentration] = @K_Concentration,
        [K_Estimate] = @K_Estimate,
        [Sugar_MillByProductID] = @Sugar_MillByProductID,
        [Sugar_MillByProduct_AppRate] = @Sugar_MillByProduct_AppRate,
        [LatitudeGPS] = @LatitudeGPS,
        [LongitudeGPS] = @LongitudeGPS,
        [TargetYieldLow] = ISNULL(@TargetYieldLow, 0),
        [TargetYieldHigh] = ISNULL(@TargetYieldHigh, 0),
        [TargetProteinLow] = ISNULL(@TargetProteinLow, 0),
        [TargetProteinHigh] = ISNULL(@TargetProteinHigh, 0),
        [HarvestIndexAvg] = ISNULL(@HarvestIndexAvg, 0),
        [OverrideNTransferEfficiency] = ISNULL(@OverrideNTransferEfficiency, 0),
        [InCropN] = ISNULL(@InCropN, 0),
        [ZaddocksDays] = ISNULL(@ZaddocksDays, 0),
        [CropInfo] = @CropInfo,
        [Cotton_PreviousCrop_FactorID] = ISNULL(@Cotton_PreviousCrop_FactorID, 0),
        [Cotton_ProductionTypeID] = ISNULL(@Cotton_ProductionTypeID, 0),
        [Cotton_SoilStructure_FactorID] = ISNULL(@Cotton_SoilStructure_FactorID, 0),
        [Cotton_SoilType_FactorID] = ISNULL(@Cotton_SoilType_FactorID, 0),
        [Cotton_GreenManure_FactorID] = ISNULL(@Cotton_GreenManure_FactorID, 0),
        [Cotton_BuildUp_Period_P] = ISNULL(@Cotton_BuildUp_Period_P, 0),
        [Cotton_BuildUp_Period_K] = ISNULL(@Cotton_BuildUp_Period_K, 0),
        [ClimateID] = ISNULL(@ClimateID, 0),
        [SodiumBaseSatPct] = ISNULL(@SodiumBaseSatPct, 0),
        [ExchHPct] = ISNULL(@ExchHPct, 0),
        [TargetOilLow] = @TargetOilLow,
        [TargetOil] = @TargetOil,
        [TargetOilHigh] = @TargetOilHigh
    WHERE [LabTestPreloggedID] = @LabTestPreloggedID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTestRALTEVIA_Add]
    @LabTestID int = NULL,
    @AnalysisDate datetime = NULL,
    @ReceivedDate datetime = NULL,
    @RALTEVIASampleTypeID int = NULL,
    @SampleTypeOther varchar(255) = NULL,
    @RALTEVIABacreHortiTypeID int = NULL,
    @BacreHortiTypeOther varchar(255) = NULL,
    @RALTEVIAZoneID int = NULL,
    @PU0BacreCropID int = NULL,
    @PU0BacreCropOther varchar(255) = NULL,
    @PU0HortiCropID int = NULL,
    @PU0HortiCropOther varchar(255) = NULL,
    @PU1BacreCropID int = NULL,
    @PU1BacreCropOther varchar(255) = NULL,
    @PU1HortiCropID int = NULL,
    @PU1HortiCropOther varchar(255) = NULL,
    @PU0CropVariety varchar(255) = NULL,
    @PU0CropTargetYield float = NULL,
    @PU0CropTargetQuality varchar(255) = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [LabTestRALTEVIA] ([LabTestID], [AnalysisDate], [ReceivedDate], [RALTEVIASampleTypeID], [SampleTypeOther], [RALTEVIABacreHortiTypeID], [BacreHortiTypeOther], [RALTEVIAZoneID], [PU0BacreCropID], [PU0BacreCropOther], [PU0HortiCropID], [PU0HortiCropOther], [PU1BacreCropID], [PU1BacreCropOther], [PU1HortiCropID], [PU1HortiCropOther], [PU0CropVariety], [PU0CropTargetYield], [PU0CropTargetQuality])
    VALUES (@LabTestID, @AnalysisDate, @ReceivedDate, @RALTEVIASampleTypeID, @SampleTypeOther, @RALTEVIABacreHortiTypeID, @BacreHortiTypeOther, @RALTEVIAZoneID, @PU0BacreCropID, @PU0BacreCropOther, @PU0HortiCropID, @PU0HortiCropOther, @PU1BacreCropID, @PU1BacreCropOther, @PU1HortiCropID, @PU1HortiCropOther, @PU0CropVariety, @PU0CropTargetYield, @PU0CropTargetQuality)
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTestRALTEVIA_Update]
    @LabTestID int = NULL,
    @AnalysisDate datetime = NULL,
    @ReceivedDate datetime = NULL,
    @RALTEVIASampleTypeID int = NULL,
    @SampleTypeOther varchar(255) = NULL,
    @RALTEVIABacreHortiTypeID int = NULL,
    @BacreHortiTypeOther varchar(255) = NULL,
    @RALTEVIAZoneID int = NULL,
    @PU0BacreCropID int = NULL,
    @PU0BacreCropOther varchar(255) = NULL,
    @PU0HortiCropID int = NULL,
    @PU0HortiCropOther varchar(255) = NULL,
    @PU1BacreCropID int = NULL,
    @PU1BacreCropOther varchar(255) = NULL,
    @PU1HortiCropID int = NULL,
    @PU1HortiCropOther varchar(255) = NULL,
    @PU0CropVariety varchar(255) = NULL,
    @PU0CropTargetYield float = NULL,
    @PU0CropTargetQuality varchar(255) = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [LabTestRALTEVIA] WHERE [LabTestID] = @LabTestID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The LabTestRALTEVIA record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [LabTestRALTEVIA] SET
        [AnalysisDate] = @AnalysisDate,
        [ReceivedDate] = @ReceivedDate,
        [RALTEVIASampleTypeID] = @RALTEVIASampleTypeID,
        [SampleTypeOther] = @SampleTypeOther,
        [RALTEVIABacreHortiTypeID] = @RALTEVIABacreHortiTypeID,
        [BacreHortiTypeOther] = @BacreHortiTypeOther,
        [RALTEVIAZoneID] = @RALTEVIAZoneID,
        [PU0BacreCropID] = @PU0BacreCropID,
        [PU0BacreCropOther] = @PU0BacreCropOther,
        [PU0HortiCropID] = @PU0HortiCropID,
        [PU0HortiCropOther] = @PU0HortiCropOther,
        [PU1BacreCropID] = @PU1BacreCropID,
        [PU1BacreCropOther] = @PU1BacreCropOther,
        [PU1HortiCropID] = @PU1HortiCropID,
        [PU1HortiCropOther] = @PU1HortiCropOther,
        [PU0CropVariety] = @PU0CropVariety,
        [PU0CropTargetYield] = @PU0CropTargetYield,
        [PU0CropTargetQuality] = @PU0CropTargetQuality,
        [DateModified] = getdate()
    WHERE [LabTestID] = @LabTestID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTestRALTEVIAPlant_Add]
    @LabTestID int = NULL,
    @PlantWeight float = NULL,
    @PlantCount int = NULL,
    @PlantingDate datetime = NULL,
    @EmergenceDate datetime = NULL,
    @RALTEVIABacrePlantPartID int = NULL,
    @BacrePlantPartOther varchar(255) = NULL,
    @RALTEVIAHortiPlantPartID int = NULL,
    @HortiPlantPartOther varchar(255) = NULL,
    @RALTEVIAPlantGrowthStageID int = NULL,
    @GrowthStageOther varchar(255) = NULL,
    @RALTEVIAPlantGrowthComparativeID int = NULL,
    @RALTEVIAPlantSoilTypeID int = NULL,
    @GravelPresent bit = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [LabTestRALTEVIAPlant] ([LabTestID], [PlantWeight], [PlantCount], [PlantingDate], [EmergenceDate], [RALTEVIABacrePlantPartID], [BacrePlantPartOther], [RALTEVIAHortiPlantPartID], [HortiPlantPartOther], [RALTEVIAPlantGrowthStageID], [GrowthStageOther], [RALTEVIAPlantGrowthComparativeID], [RALTEVIAPlantSoilTypeID], [GravelPresent])
    VALUES (@LabTestID, @PlantWeight, @PlantCount, @PlantingDate, @EmergenceDate, @RALTEVIABacrePlantPartID, @BacrePlantPartOther, @RALTEVIAHortiPlantPartID, @HortiPlantPartOther, @RALTEVIAPlantGrowthStageID, @GrowthStageOther, @RALTEVIAPlantGrowthComparativeID, @RALTEVIAPlantSoilTypeID, ISNULL(@GravelPresent, 0))
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTestRALTEVIAPlant_Update]
    @LabTestID int = NULL,
    @PlantWeight float = NULL,
    @PlantCount int = NULL,
    @PlantingDate datetime = NULL,
    @EmergenceDate datetime = NULL,
    @RALTEVIABacrePlantPartID int = NULL,
    @BacrePlantPartOther varchar(255) = NULL,
    @RALTEVIAHortiPlantPartID int = NULL,
    @HortiPlantPartOther varchar(255) = NULL,
    @RALTEVIAPlantGrowthStageID int = NULL,
    @GrowthStageOther varchar(255) = NULL,
    @RALTEVIAPlantGrowthComparativeID int = NULL,
    @RALTEVIAPlantSoilTypeID int = NULL,
    @GravelPresent bit = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [LabTestRALTEVIAPlant] WHERE [LabTestID] = @LabTestID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The LabTestRALTEVIAPlant record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [LabTestRALTEVIAPlant] SET
        [PlantWeight] = @PlantWeight,
        [PlantCount] = @PlantCount,
        [PlantingDate] = @PlantingDate,
        [EmergenceDate] = @EmergenceDate,
        [RALTEVIABacrePlantPartID] = @RALTEVIABacrePlantPartID,
        [BacrePlantPartOther] = @BacrePlantPartOther,
        [RALTEVIAHortiPlantPartID] = @RALTEVIAHortiPlantPartID,
        [HortiPlantPartOther] = @HortiPlantPartOther,
        [RALTEVIAPlantGrowthStageID] = @RALTEVIAPlantGrowthStageID,
        [GrowthStageOther] = @GrowthStageOther,
        [RALTEVIAPlantGrowthComparativeID] = @RALTEVIAPlantGrowthComparativeID,
        [RALTEVIAPlantSoilTypeID] = @RALTEVIAPlantSoilTypeID,
        [GravelPresent] = ISNULL(@GravelPresent, 0),
        [DateModified] = getdate()
    WHERE [LabTestID] = @LabTestID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTestRALTEVIASoil_Add]
    @LabTestID int = NULL,
    @SampleDepthFrom float = NULL,
    @SampleDepthTo float = NULL,
    @PU0PastureGrazingUseID int = NULL,
    @PU0PastureGrazingUseOther varchar(255) = NULL,
    @PU0PastureTargetYield float = NULL,
    @PU0PastureTargetDSE float = NULL,
    @PU0PastureLegumePercent float = NULL,
    @PUm1BacreCropID int = NULL,
    @PUm1LupinYield float = NULL,
    @PUm1LupinHIID int = NULL,
    @PUm1PastureProduction float = NULL,
    @PUm1PastureDSE float = NULL,
    @PUm1PastureLegumePercent float = NULL,
    @PUm2BacreCropID int = NULL,
    @PUm2LupinYield float = NULL,
    @PUm2LupinHIID int = NULL,
    @PUm2PastureProduction float = NULL,
    @PUm2PastureDSE float = NULL,
    @PUm2PastureLegumePercent float = NULL,
    @GravelPercent float = NULL,
    @RALTEVIASoilTextureID int = NULL,
    @SoilColour varchar(255) = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [LabTestRALTEVIASoil] ([LabTestID], [SampleDepthFrom], [SampleDepthTo], [PU0PastureGrazingUseID], [PU0PastureGrazingUseOther], [PU0PastureTargetYield], [PU0PastureTargetDSE], [PU0PastureLegumePercent], [PUm1BacreCropID], [PUm1LupinYield], [PUm1LupinHIID], [PUm1PastureProduction], [PUm1PastureDSE], [PUm1PastureLegumePercent], [PUm2BacreCropID], [PUm2LupinYield], [PUm2LupinHIID], [PUm2PastureProduction], [PUm2PastureDSE], [PUm2PastureLegumePercent], [GravelPercent], [RALTEVIASoilTextureID], [SoilColour])
    VALUES (@LabTestID, @SampleDepthFrom, @SampleDepthTo, @PU0PastureGrazingUseID, @PU0PastureGrazingUseOther, @PU0PastureTargetYield, @PU0PastureTargetDSE, @PU0PastureLegumePercent, @PUm1BacreCropID, @PUm1LupinYield, @PUm1LupinHIID, @PUm1PastureProduction, @PUm1PastureDSE, @PUm1PastureLegumePercent, @PUm2BacreCropID, @PUm2LupinYield, @PUm2LupinHIID, @PUm2PastureProduction, @PUm2PastureDSE, @PUm2PastureLegumePercent, @GravelPercent, @RALTEVIASoilTextureID, @SoilColour)
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTestRALTEVIASoil_Update]
    @LabTestID int = NULL,
    @SampleDepthFrom float = NULL,
    @SampleDepthTo float = NULL,
    @PU0PastureGrazingUseID int = NULL,
    @PU0PastureGrazingUseOther varchar(255) = NULL,
    @PU0PastureTargetYield float = NULL,
    @PU0PastureTargetDSE float = NULL,
    @PU0PastureLegumePercent float = NULL,
    @PUm1BacreCropID int = NULL,
    @PUm1LupinYield float = NULL,
    @PUm1LupinHIID int = NULL,
    @PUm1PastureProduction float = NULL,
    @PUm1PastureDSE float = NULL,
    @PUm1PastureLegumePercent float = NULL,
    @PUm2BacreCropID int = NULL,
    @PUm2LupinYield float = NULL,
    @PUm2LupinHIID int = NULL,
    @PUm2PastureProduction float = NULL,
    @PUm2PastureDSE float = NULL,
    @PUm2PastureLegumePercent float = NULL,
    @GravelPercent float = NULL,
    @RALTEVIASoilTextureID int = NULL,
    @SoilColour varchar(255) = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [LabTestRALTEVIASoil] WHERE [LabTestID] = @LabTestID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The LabTestRALTEVIASoil record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [LabTestRALTEVIASoil] SET
        [SampleDepthFrom] = @SampleDepthFrom,
        [SampleDepthTo] = @SampleDepthTo,
        [PU0PastureGrazingUseID] = @PU0PastureGrazingUseID,
        [PU0PastureGrazingUseOther] = @PU0PastureGrazingUseOther,
        [PU0PastureTargetYield] = @PU0PastureTargetYield,
        [PU0PastureTargetDSE] = @PU0PastureTargetDSE,
        [PU0PastureLegumePercent] = @PU0PastureLegumePercent,
        [PUm1BacreCropID] = @PUm1BacreCropID,
        [PUm1LupinYield] = @PUm1LupinYield,
        [PUm1LupinHIID] = @PUm1LupinHIID,
        [PUm1PastureProduction] = @PUm1PastureProduction,
        [PUm1PastureDSE] = @PUm1PastureDSE,
        [PUm1PastureLegumePercent] = @PUm1PastureLegumePercent,
        [PUm2BacreCropID] = @PUm2BacreCropID,
        [PUm2LupinYield] = @PUm2LupinYield,
        [PUm2LupinHIID] = @PUm2LupinHIID,
        [PUm2PastureProduction] = @PUm2PastureProduction,
        [PUm2PastureDSE] = @PUm2PastureDSE,
        [PUm2PastureLegumePercent] = @PUm2PastureLegumePercent,
        [GravelPercent] = @GravelPercent,
        [RALTEVIASoilTextureID] = @RALTEVIASoilTextureID,
        [SoilColour] = @SoilColour,
        [DateModified] = getdate()
    WHERE [LabTestID] = @LabTestID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_ManagementZone_Add]
    @ManagementZoneID int = NULL OUTPUT,
    @PaddockID int = NULL,
    @SeasonYearID int = NULL,
    @ManagementZoneName varchar(max) = NULL,
    @GeneralNotes varchar(max) = NULL,
    @FertilizerNotes varchar(max) = NULL,
    @Area float = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [ManagementZone] ([PaddockID], [SeasonYearID], [ManagementZoneName], [GeneralNotes], [FertilizerNotes], [Area], [UniqueRefLocal])
    VALUES (ISNULL(@PaddockID, 0), ISNULL(@SeasonYearID, 0), @ManagementZoneName, @GeneralNotes, @FertilizerNotes, @Area, ISNULL(@UniqueRefLocal, NEWID()))
    SET @ManagementZoneID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_ManagementZone_Update]
    @ManagementZoneID int = NULL,
    @PaddockID int = NULL,
    @SeasonYearID int = NULL,
    @ManagementZoneName varchar(max) = NULL,
    @GeneralNotes varchar(max) = NULL,
    @FertilizerNotes varchar(max) = NULL,
    @Area float = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [ManagementZone] WHERE [ManagementZoneID] = @ManagementZoneID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The ManagementZone record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [ManagementZone] SET
        [PaddockID] = ISNULL(@PaddockID, 0),
        [SeasonYearID] = ISNULL(@SeasonYearID, 0),
        [ManagementZoneName] = @ManagementZoneName,
        [GeneralNotes] = @GeneralNotes,
        [FertilizerNotes] = @FertilizerNotes,
        [Area] = @Area,
        [DateModified] = getdate()
    WHERE [ManagementZoneID] = @ManagementZoneID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Organisation_Add]
    @OrganisationID int = NULL OUTPUT,
    @OrganisationName varchar(max) = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [Organisation] ([OrganisationName], [UniqueRefLocal])
    VALUES (@OrganisationName, ISNULL(@UniqueRefLocal, NEWID()))
    SET @OrganisationID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Organisation_Update]
    @OrganisationID int = NULL,
    @OrganisationName varchar(max) = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [Organisation] WHERE [OrganisationID] = @OrganisationID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The Organisation record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [Organisation] SET
        [OrganisationName] = @OrganisationName,
        [DateModified] = getdate()
    WHERE [OrganisationID] = @OrganisationID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_OrganisationReference_Add]
    @OrganisationReferenceID int = NULL OUTPUT,
    @OrganisationID int = NULL,
    @Reference varchar(255) = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [OrganisationReference] ([OrganisationID], [Reference])
    VALUES (@OrganisationID, @Reference)
    SET @OrganisationReferenceID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_OrganisationReference_Update]
    @OrganisationReferenceID int = NULL,
    @OrganisationID int = NULL,
    @Reference varchar(255) = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [OrganisationReference] WHERE [OrganisationReferenceID] = @OrganisationReferenceID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The OrganisationReference record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [OrganisationReference] SET
        [OrganisationID] = @OrganisationID,
        [Reference] = @Reference,
        [DateModified] = getdate()
    WHERE [OrganisationReferenceID] = @OrganisationReferenceID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_OtherBlend_Add]
    @OtherBlendID int = NULL OUTPUT,
    @OtherBlendName varchar(50) = NULL,
    @FinenessPercent float = NULL,
    @NeutralisingValue float = NULL,
    @FPDApplicationTypeID int = NULL,
    @IsTestType bit = NULL,
    @FPDSupplierID int = NULL,
    @Cost decimal(18,2) = NULL,
    @Unit varchar(20) = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [OtherBlend] ([OtherBlendName], [FinenessPercent], [NeutralisingValue], [FPDApplicationTypeID], [IsTestType], [FPDSupplierID], [Cost], [Unit], [UniqueRefLocal])
    VALUES (@OtherBlendName, @FinenessPercent, @NeutralisingValue, ISNULL(@FPDApplicationTypeID, 0), ISNULL(@IsTestType, 0), ISNULL(@FPDSupplierID, 0), ISNULL(@Cost, 0), @Unit, ISNULL(@UniqueRefLocal, NEWID()))
    SET @OtherBlendID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_OtherBlend_Update]
    @OtherBlendID int = NULL,
    @OtherBlendName varchar(50) = NULL,
    @FinenessPercent float = NULL,
    @NeutralisingValue float = NULL,
    @FPDApplicationTypeID int = NULL,
    @IsTestType bit = NULL,
    @FPDSupplierID int = NULL,
    @Cost decimal(18,2) = NULL,
    @Unit varchar(20) = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [OtherBlend] WHERE [OtherBlendID] = @OtherBlendID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The OtherBlend record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [OtherBlend] SET
        [OtherBlendName] = @OtherBlendName,
        [FinenessPercent] = @FinenessPercent,
        [NeutralisingValue] = @NeutralisingValue,
        [FPDApplicationTypeID] = ISNULL(@FPDApplicationTypeID, 0),
        [IsTestType] = ISNULL(@IsTestType, 0),
        [FPDSupplierID] = ISNULL(@FPDSupplierID, 0),
        [Cost] = ISNULL(@Cost, 0),
        [Unit] = @Unit,
        [DateModified] = getdate()
    WHERE [OtherBlendID] = @OtherBlendID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_OtherBlendNutrient_Add]
    @OtherBlendNutrientID int = NULL OUTPUT,
    @NutrientPercent float = NULL,
    @OtherBlendID int = NULL,
    @NutrientID int = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [OtherBlendNutrient] ([NutrientPercent], [OtherBlendID], [NutrientID], [UniqueRefLocal])
    VALUES (ISNULL(@NutrientPercent, 0), @OtherBlendID, @NutrientID, ISNULL(@UniqueRefLocal, NEWID()))
    SET @OtherBlendNutrientID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_OtherBlendNutrient_Update]
    @OtherBlendNutrientID int = NULL,
    @NutrientPercent float = NULL,
    @OtherBlendID int = NULL,
    @NutrientID int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [OtherBlendNutrient] WHERE [OtherBlendNutrientID] = @OtherBlendNutrientID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The OtherBlendNutrient record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [OtherBlendNutrient] SET
        [NutrientPercent] = ISNULL(@NutrientPercent, 0),
        [DateModified] = getdate()
    WHERE [OtherBlendNutrientID] = @OtherBlendNutrientID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Paddock_Add]
    @PaddockID int = NULL OUTPUT,
    @FarmID int = NULL,
    @PaddockName varchar(max) = NULL,
    @GeneralNotes varchar(max) = NULL,
    @FertilizerNotes varchar(max) = NULL,
    @Area float = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @OrderID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [Paddock] ([FarmID], [PaddockName], [GeneralNotes], [FertilizerNotes], [Area], [UniqueRefLocal], [OrderID])
    VALUES (ISNULL(@FarmID, 0), @PaddockName, @GeneralNotes, @FertilizerNotes, @Area, ISNULL(@UniqueRefLocal, NEWID()), ISNULL(@OrderID, 2147483647))
    SET @PaddockID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Paddock_Update]
    @PaddockID int = NULL,
    @FarmID int = NULL,
    @PaddockName varchar(max) = NULL,
    @GeneralNotes varchar(max) = NULL,
    @FertilizerNotes varchar(max) = NULL,
    @Area float = NULL,
    @UpdateVer timestamp = NULL,
    @OrderID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [Paddock] WHERE [PaddockID] = @PaddockID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The Paddock record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [Paddock] SET
        [FarmID] = ISNULL(@FarmID, 0),
        [PaddockName] = @PaddockName,
        [GeneralNotes] = @GeneralNotes,
        [FertilizerNotes] = @FertilizerNotes,
        [Area] = @Area,
        [OrderID] = @OrderID,
        [DateModified] = getdate()
    WHERE [PaddockID] = @PaddockID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_PaddockPlan_Add]
    @PaddockPlanID int = NULL OUTPUT,
    @PaddockID int = NULL,
    @SeasonYearID int = NULL,
    @comment varchar(max) = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [PaddockPlan] ([PaddockID], [SeasonYearID], [Comment], [UniqueRefLocal])
    VALUES (ISNULL(@PaddockID, 0), ISNULL(@SeasonYearID, 0), @comment, ISNULL(@UniqueRefLocal, NEWID()))
    SET @PaddockPlanID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_PaddockPlan_Update]
    @PaddockPlanID int = NULL,
    @PaddockID int = NULL,
    @SeasonYearID int = NULL,
    @comment varchar(max) = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [PaddockPlan] WHERE [PaddockPlanID] = @PaddockPlanID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The PaddockPlan record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [PaddockPlan] SET
        [PaddockID] = ISNULL(@PaddockID, 0),
        [SeasonYearID] = ISNULL(@SeasonYearID, 0),
        [Comment] = @comment,
        [DateModified] = getdate()
    WHERE [PaddockPlanID] = @PaddockPlanID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_PaddockSection_Add]
    @PaddockSectionID int = NULL OUTPUT,
    @ManagementZoneID int = NULL,
    @PaddockSectionName varchar(100) = NULL,
    @CropID int = NULL,
    @CropOther varchar(50) = NULL,
    @CropVariety varchar(50) = NULL,
    @LatitudeGPS varchar(20) = NULL,
    @LongitudeGPS varchar(20) = NULL,
    @Altitude varchar(20) = NULL,
    @GridReference varchar(20) = NULL,
    @Area float = NULL,
    @AreaPercent float = NULL,
    @SoilTextureID int = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [PaddockSection] ([ManagementZoneID], [PaddockSectionName], [CropID], [CropOther], [CropVariety], [LatitudeGPS], [LongitudeGPS], [Altitude], [GridReference], [Area], [AreaPercent], [SoilTextureID], [UniqueRefLocal])
    VALUES (ISNULL(@ManagementZoneID, 0), @PaddockSectionName, ISNULL(@CropID, 0), @CropOther, @CropVariety, @LatitudeGPS, @LongitudeGPS, @Altitude, @GridReference, @Area, @AreaPercent, @SoilTextureID, ISNULL(@UniqueRefLocal, NEWID()))
    SET @PaddockSectionID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_PaddockSection_Update]
    @PaddockSectionID int = NULL,
    @ManagementZoneID int = NULL,
    @PaddockSectionName varchar(100) = NULL,
    @CropID int = NULL,
    @CropOther varchar(50) = NULL,
    @CropVariety varchar(50) = NULL,
    @LatitudeGPS varchar(20) = NULL,
    @LongitudeGPS varchar(20) = NULL,
    @Altitude varchar(20) = NULL,
    @GridReference varchar(20) = NULL,
    @Area float = NULL,
    @AreaPercent float = NULL,
    @SoilTextureID int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [PaddockSection] WHERE [PaddockSectionID] = @PaddockSectionID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The PaddockSection record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [PaddockSection] SET
        [ManagementZoneID] = ISNULL(@ManagementZoneID, 0),
        [PaddockSectionName] = @PaddockSectionName,
        [CropID] = ISNULL(@CropID, 0),
        [CropOther] = @CropOther,
        [CropVariety] = @CropVariety,
        [LatitudeGPS] = @LatitudeGPS,
        [LongitudeGPS] = @LongitudeGPS,
        [Altitude] = @Altitude,
        [GridReference] = @GridReference,
        [Area] = @Area,
        [AreaPercent] = @AreaPercent,
        [SoilTextureID] = @SoilTextureID,
        [DateModified] = getdate()
    WHERE [PaddockSectionID] = @PaddockSectionID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Recommendation_Add]
    @RecommendationID int = NULL OUTPUT,
    @RecommendationGroupID int = NULL,
    @AdviserID int = NULL,
    @RecommendationStatusID int = NULL,
    @BaseRecommendationID int = NULL,
    @RecommendationName varchar(100) = NULL,
    @EvaluationComments varchar(max) = NULL,
    @RecommendationComments varchar(max) = NULL,
    @ImplementationComments varchar(max) = NULL,
    @EvaluationComments2 varchar(max) = NULL,
    @RecommendationComments2 varchar(max) = NULL,
    @ImplementationComments2 varchar(max) = NULL,
    @EvaluationComments3 varchar(max) = NULL,
    @RecommendationComments3 varchar(max) = NULL,
    @ImplementationComments3 varchar(max) = NULL,
    @EvaluationComments4 varchar(max) = NULL,
    @RecommendationComments4 varchar(max) = NULL,
    @ImplementationComments4 varchar(max) = NULL,
    @RecommendationVersion int = NULL,
    @UpdatedRecommendationID int = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [Recommendation] ([RecommendationGroupID], [AdviserID], [RecommendationStatusID], [BaseRecommendationID], [RecommendationName], [EvaluationComments], [RecommendationComments], [ImplementationComments], [EvaluationComments2], [RecommendationComments2], [ImplementationComments2], [EvaluationComments3], [RecommendationComments3], [ImplementationComments3], [EvaluationComments4], [RecommendationComments4], [ImplementationComments4], [RecommendationVersion], [UpdatedRecommendationID], [UniqueRefLocal])
    VALUES (@RecommendationGroupID, ISNULL(@AdviserID, 0), ISNULL(@RecommendationStatusID, 0), @BaseRecommendationID, @RecommendationName, @EvaluationComments, @RecommendationComments, @ImplementationComments, @EvaluationComments2, @RecommendationComments2, @ImplementationComments2, @EvaluationComments3, @RecommendationComments3, @ImplementationComments3, @EvaluationComments4, @RecommendationComments4, @ImplementationComments4, ISNULL(@RecommendationVersion, 0), @UpdatedRecommendationID, ISNULL(@UniqueRefLocal, NEWID()))
    SET @RecommendationID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Recommendation_Update]
    @RecommendationID int = NULL,
    @RecommendationGroupID int = NULL,
    @AdviserID int = NULL,
    @RecommendationStatusID int = NULL,
    @BaseRecommendationID int = NULL,
    @RecommendationName varchar(100) = NULL,
    @EvaluationComments varchar(max) = NULL,
    @RecommendationComments varchar(max) = NULL,
    @ImplementationComments varchar(max) = NULL,
    @EvaluationComments2 varchar(max) = NULL,
    @RecommendationComments2 varchar(max) = NULL,
    @ImplementationComments2 varchar(max) = NULL,
    @EvaluationComments3 varchar(max) = NULL,
    @RecommendationComments3 varchar(max) = NULL,
    @ImplementationComments3 varchar(max) = NULL,
    @EvaluationComments4 varchar(max) = NULL,
    @RecommendationComments4 varchar(max) = NULL,
    @ImplementationComments4 varchar(max) = NULL,
    @RecommendationVersion int = NULL,
    @UpdatedRecommendationID int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [Recommendation] WHERE [RecommendationID] = @RecommendationID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The Recommendation record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [Recommendation] SET
        [RecommendationGroupID] = @RecommendationGroupID,
        [AdviserID] = ISNULL(@AdviserID, 0),
        [RecommendationStatusID] = ISNULL(@RecommendationStatusID, 0),
        [BaseRecommendationID] = @BaseRecommendationID,
        [RecommendationName] = @RecommendationName,
        [EvaluationComments] = @EvaluationComments,
        [RecommendationComments] = @RecommendationComments,
        [ImplementationComments] = @ImplementationComments,
        [EvaluationComments2] = @EvaluationComments2,
        [RecommendationComments2] = @RecommendationComments2,
        [ImplementationComments2] = @ImplementationComments2,
        [EvaluationComments3] = @EvaluationComments3,
        [RecommendationComments3] = @RecommendationComments3,
        [ImplementationComments3] = @ImplementationComments3,
        [EvaluationComments4] = @EvaluationComments4,
        [RecommendationComments4] = @RecommendationComments4,
        [ImplementationComments4] = @ImplementationComments4,
        [RecommendationVersion] = ISNULL(@RecommendationVersion, 0),
        [UpdatedRecommendationID] = @UpdatedRecommendationID,
        [DateModified] = getdate()
    WHERE [RecommendationID] = @RecommendationID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationBlend_Add]
    @RecommendationBlendID int = NULL OUTPUT,
    @RecommendationID int = NULL,
    @FPDBlendID int = NULL,
    @OtherBlendID int = NULL,
    @ApplicationCommentID int = NULL,
    @TimingCommentID int = NULL,
    @FPDApplicationTypeID int = NULL,
    @Sequence int = NULL,
    @Sugar_CropCycleID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [RecommendationBlend] ([RecommendationID], [FPDBlendID], [OtherBlendID], [ApplicationCommentID], [TimingCommentID], [FPDApplicationTypeID], [Sequence], [Sugar_CropCycleID])
    VALUES (ISNULL(@RecommendationID, 0), @FPDBlendID, @OtherBlendID, ISNULL(@ApplicationCommentID, 0), ISNULL(@TimingCommentID, 0), ISNULL(@FPDApplicationTypeID, 0), ISNULL(@Sequence, 0), @Sugar_CropCycleID)
    SET @RecommendationBlendID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationBlend_Update]
    @RecommendationBlendID int = NULL,
    @RecommendationID int = NULL,
    @FPDBlendID int = NULL,
    @OtherBlendID int = NULL,
    @ApplicationCommentID int = NULL,
    @TimingCommentID int = NULL,
    @FPDApplicationTypeID int = NULL,
    @Sequence int = NULL,
    @Sugar_CropCycleID int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [RecommendationBlend] WHERE [RecommendationBlendID] = @RecommendationBlendID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The RecommendationBlend record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [RecommendationBlend] SET
        [RecommendationID] = ISNULL(@RecommendationID, 0),
        [FPDBlendID] = @FPDBlendID,
        [OtherBlendID] = @OtherBlendID,
        [ApplicationCommentID] = ISNULL(@ApplicationCommentID, 0),
        [TimingCommentID] = ISNULL(@TimingCommentID, 0),
        [FPDApplicationTypeID] = ISNULL(@FPDApplicationTypeID, 0),
        [Sequence] = ISNULL(@Sequence, 0),
        [Sugar_CropCycleID] = @Sugar_CropCycleID
    WHERE [RecommendationBlendID] = @RecommendationBlendID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationBlendActual_Add]
    @RecommendationBlendActualID int = NULL OUTPUT,
    @RecommendationID int = NULL,
    @FPDBlendID int = NULL,
    @OtherBlendID int = NULL,
    @ApplicationCommentID int = NULL,
    @TimingCommentID int = NULL,
    @FPDApplicationTypeID int = NULL,
    @Sequence int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [RecommendationBlendActual] ([RecommendationID], [FPDBlendID], [OtherBlendID], [ApplicationCommentID], [TimingCommentID], [FPDApplicationTypeID], [Sequence])
    VALUES (ISNULL(@RecommendationID, 0), @FPDBlendID, @OtherBlendID, ISNULL(@ApplicationCommentID, 0), ISNULL(@TimingCommentID, 0), ISNULL(@FPDApplicationTypeID, 0), @Sequence)
    SET @RecommendationBlendActualID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationBlendActual_Update]
    @RecommendationBlendActualID int = NULL,
    @RecommendationID int = NULL,
    @FPDBlendID int = NULL,
    @OtherBlendID int = NULL,
    @ApplicationCommentID int = NULL,
    @TimingCommentID int = NULL,
    @FPDApplicationTypeID int = NULL,
    @Sequence int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [RecommendationBlendActual] WHERE [RecommendationBlendActualID] = @RecommendationBlendActualID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The RecommendationBlendActual record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [RecommendationBlendActual] SET
        [RecommendationID] = ISNULL(@RecommendationID, 0),
        [FPDBlendID] = @FPDBlendID,
        [OtherBlendID] = @OtherBlendID,
        [ApplicationCommentID] = ISNULL(@ApplicationCommentID, 0),
        [TimingCommentID] = ISNULL(@TimingCommentID, 0),
        [FPDApplicationTypeID] = ISNULL(@FPDApplicationTypeID, 0),
        [Sequence] = @Sequence
    WHERE [RecommendationBlendActualID] = @RecommendationBlendActualID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationBlendActualRate_Add]
    @RecommendationBlendActualRateID int = NULL OUTPUT,
    @RecommendationBlendActualID int = NULL,
    @RecommendationEvaluationID int = NULL,
    @Rate float = NULL,
    @Selected bit = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [RecommendationBlendActualRate] ([RecommendationBlendActualID], [RecommendationEvaluationID], [Rate], [Selected])
    VALUES (ISNULL(@RecommendationBlendActualID, 0), ISNULL(@RecommendationEvaluationID, 0), @Rate, ISNULL(@Selected, 0))
    SET @RecommendationBlendActualRateID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationBlendActualRate_Update]
    @RecommendationBlendActualRateID int = NULL,
    @RecommendationBlendActualID int = NULL,
    @RecommendationEvaluationID int = NULL,
    @Rate float = NULL,
    @Selected bit = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [RecommendationBlendActualRate] WHERE [RecommendationBlendActualRateID] = @RecommendationBlendActualRateID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The RecommendationBlendActualRate record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [RecommendationBlendActualRate] SET
        [RecommendationBlendActualID] = ISNULL(@RecommendationBlendActualID, 0),
        [RecommendationEvaluationID] = ISNULL(@RecommendationEvaluationID, 0),
        [Rate] = @Rate,
        [Selected] = ISNULL(@Selected, 0)
    WHERE [RecommendationBlendActualRateID] = @RecommendationBlendActualRateID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationBlendRate_Add]
    @RecommendationBlendRateID int = NULL OUTPUT,
    @RecommendationBlendID int = NULL,
    @RecommendationEvaluationID int = NULL,
    @Rate float = NULL,
    @Selected bit = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [RecommendationBlendRate] ([RecommendationBlendID], [RecommendationEvaluationID], [Rate], [Selected])
    VALUES (ISNULL(@RecommendationBlendID, 0), ISNULL(@RecommendationEvaluationID, 0), ISNULL(@Rate, 0), ISNULL(@Selected, 0))
    SET @RecommendationBlendRateID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationBlendRate_Update]
    @RecommendationBlendRateID int = NULL,
    @RecommendationBlendID int = NULL,
    @RecommendationEvaluationID int = NULL,
    @Rate float = NULL,
    @Selected bit = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [RecommendationBlendRate] WHERE [RecommendationBlendRateID] = @RecommendationBlendRateID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The RecommendationBlendRate record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [RecommendationBlendRate] SET
        [RecommendationBlendID] = ISNULL(@RecommendationBlendID, 0),
        [RecommendationEvaluationID] = ISNULL(@RecommendationEvaluationID, 0),
        [Rate] = ISNULL(@Rate, 0),
        [Selected] = ISNULL(@Selected, 0)
    WHERE [RecommendationBlendRateID] = @RecommendationBlendRateID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationEvaluation_Add]
    @RecommendationEvaluationID int = NULL OUTPUT,
    @RecommendationID int = NULL,
    @LabTestID int = NULL,
    @EvaluationID int = NULL,
    @TargetYield float = NULL,
    @CropID int = NULL,
    @CropOther varchar(max) = NULL,
    @CropVariety varchar(max) = NULL,
    @PaddockSectionID int = NULL,
    @Sequence int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [RecommendationEvaluation] ([RecommendationID], [LabTestID], [EvaluationID], [TargetYield], [CropID], [CropOther], [CropVariety], [PaddockSectionID], [Sequence])
    VALUES (ISNULL(@RecommendationID, 0), @LabTestID, @EvaluationID, @TargetYield, ISNULL(@CropID, 0), @CropOther, @CropVariety, @PaddockSectionID, @Sequence)
    SET @RecommendationEvaluationID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationEvaluation_Update]
    @RecommendationEvaluationID int = NULL,
    @RecommendationID int = NULL,
    @LabTestID int = NULL,
    @EvaluationID int = NULL,
    @TargetYield float = NULL,
    @CropID int = NULL,
    @CropOther varchar(max) = NULL,
    @CropVariety varchar(max) = NULL,
    @PaddockSectionID int = NULL,
    @Sequence int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [RecommendationEvaluation] WHERE [RecommendationEvaluationID] = @RecommendationEvaluationID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The RecommendationEvaluation record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [RecommendationEvaluation] SET
        [RecommendationID] = ISNULL(@RecommendationID, 0),
        [LabTestID] = @LabTestID,
        [EvaluationID] = @EvaluationID,
        [TargetYield] = @TargetYield,
        [CropID] = ISNULL(@CropID, 0),
        [CropOther] = @CropOther,
        [CropVariety] = @CropVariety,
        [PaddockSectionID] = @PaddockSectionID,
        [Sequence] = @Sequence
    WHERE [RecommendationEvaluationID] = @RecommendationEvaluationID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationEvaluationAnalyte_Add]
    @RecommendationEvaluationAnalyteID int = NULL OUTPUT,
    @RecommendationEvaluationID int = NULL,
    @AnalyteID int = NULL,
    @AnalyteSourceID int = NULL,
    @EvalModelIOModeID int = NULL,
    @AnalyteResult float = NULL,
    @ActualAnalyteStatus int = NULL,
    @ActualApplyAmount float = NULL,
    @ActualComment varchar(max) = NULL,
    @AdjustedAnalyteStatus int = NULL,
    @AdjustedApplyAmount float = NULL,
    @AdjustedComment varchar(max) = NULL,
    @ActualAnalyteStatus2 int = NULL,
    @ActualAnalyteStatus3 int = NULL,
    @ActualApplyAmount2 float = NULL,
    @ActualApplyAmount3 float = NULL,
    @ActualComment2 varchar(max) = NULL,
    @ActualComment3 varchar(max) = NULL,
    @AdjustedAnalyteStatus2 int = NULL,
    @AdjustedAnalyteStatus3 int = NULL,
    @AdjustedApplyAmount2 float = NULL,
    @AdjustedApplyAmount3 float = NULL,
    @AdjustedComment2 varchar(max) = NULL,
    @AdjustedComment3 varchar(max) = NULL,
    @ActualAnalyteStatus4 int = NULL,
    @ActualAnalyteStatus5 int = NULL,
    @ActualApplyAmount4 float = NULL,
    @ActualApplyAmount5 float = NULL,
    @ActualComment4 varchar(max) = NULL,
    @ActualComment5 varchar(max) = NULL,
    @AdjustedAnalyteStatus4 int = NULL,
    @AdjustedAnalyteStatus5 int = NULL,
    @AdjustedApplyAmount4 float = NULL,
    @AdjustedApplyAmount5 float = NULL,
    @AdjustedComment4 varchar(max) = NULL,
    @AdjustedComment5 varchar(max) = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [RecommendationEvaluationAnalyte] ([RecommendationEvaluationID], [AnalyteID], [AnalyteSourceID], [EvalModelIOModeID], [AnalyteResult], [ActualAnalyteStatus], [ActualApplyAmount], [ActualComment], [AdjustedAnalyteStatus], [AdjustedApplyAmount], [AdjustedComment], [ActualAnalyteStatus2], [ActualAnalyteStatus3], [ActualApplyAmount2], [ActualApplyAmount3], [ActualComment2], [ActualComment3], [AdjustedAnalyteStatus2], [AdjustedAnalyteStatus3], [AdjustedApplyAmount2], [AdjustedApplyAmount3], [AdjustedComment2], [AdjustedComment3], [ActualAnalyteStatus4], [ActualAnalyteStatus5], [ActualApplyAmount4], [ActualApplyAmount5], [ActualComment4], [ActualComment5], [AdjustedAnalyteStatus4], [AdjustedAnalyteStatus5], [AdjustedApplyAmount4], [AdjustedApplyAmount5], [AdjustedComment4], [AdjustedComment5])
    VALUES (ISNULL(@RecommendationEvaluationID, 0), ISNULL(@AnalyteID, 0), ISNULL(@AnalyteSourceID, 0), ISNULL(@EvalModelIOModeID, 0), @AnalyteResult, @ActualAnalyteStatus, @ActualApplyAmount, @ActualComment, @AdjustedAnalyteStatus, @AdjustedApplyAmount, @AdjustedComment, @ActualAnalyteStatus2, @ActualAnalyteStatus3, @ActualApplyAmount2, @ActualApplyAmount3, @ActualComment2, @ActualComment3, @AdjustedAnalyteStatus2, @AdjustedAnalyteStatus3, @AdjustedApplyAmount2, @AdjustedApplyAmount3, @AdjustedComment2, @AdjustedComment3, @ActualAnalyteStatus4, @ActualAnalyteStatus5, @ActualApplyAmount4, @ActualApplyAmount5, @ActualComment4, @ActualComment5, @AdjustedAnalyteStatus4, @AdjustedAnalyteStatus5, @AdjustedApplyAmount4, @AdjustedApplyAmount5, @AdjustedComment4, @AdjustedComment5)
    SET @RecommendationEvaluationAnalyteID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationEvaluationAnalyte_Update]
    @RecommendationEvaluationAnalyteID int = NULL,
    @RecommendationEvaluationID int = NULL,
    @AnalyteID int = NULL,
    @AnalyteSourceID int = NULL,
    @EvalModelIOModeID int = NULL,
    @AnalyteResult float = NULL,
    @ActualAnalyteStatus int = NULL,
    @ActualApplyAmount float = NULL,
    @ActualComment varchar(max) = NULL,
    @AdjustedAnalyteStatus int = NULL,
    @AdjustedApplyAmount float = NULL,
    @AdjustedComment varchar(max) = NULL,
    @ActualAnalyteStatus2 int = NULL,
    @ActualAnalyteStatus3 int = NULL,
    @ActualApplyAmount2 float = NULL,
    @ActualApplyAmount3 float = NULL,
    @ActualComment2 varchar(max) = NULL,
    @ActualComment3 varchar(max) = NULL,
    @AdjustedAnalyteStatus2 int = NULL,
    @AdjustedAnalyteStatus3 int = NULL,
    @AdjustedApplyAmount2 float = NULL,
    @AdjustedApplyAmount3 float = NULL,
    @AdjustedComment2 varchar(max) = NULL,
    @AdjustedComment3 varchar(max) = NULL,
    @ActualAnalyteStatus4 int = NULL,
    @ActualAnalyteStatus5 int = NULL,
    @ActualApplyAmount4 float = NULL,
    @ActualApplyAmount5 float = NULL,
    @ActualComment4 varchar(max) = NULL,
    @ActualComment5 varchar(max) = NULL,
    @AdjustedAnalyteStatus4 int = NULL,
    @AdjustedAnalyteStatus5 int = NULL,
    @AdjustedApplyAmount4 float = NULL,
    @AdjustedApplyAmount5 float = NULL,
    @AdjustedComment4 varchar(max) = NULL,
    @AdjustedComment5 varchar(max) = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [RecommendationEvaluationAnalyte] WHERE [RecommendationEvaluationAnalyteID] = @RecommendationEvaluationAnalyteID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The RecommendationEvaluationAnalyte record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [RecommendationEvaluationAnalyte] SET
        [RecommendationEvaluationID] = ISNULL(@RecommendationEvaluationID, 0),
        [AnalyteID] = ISNULL(@AnalyteID, 0),
        [AnalyteSourceID] = ISNULL(@AnalyteSourceID, 0),
        [EvalModelIOModeID] = ISNULL(@EvalModelIOModeID, 0),
        [AnalyteResult] = @AnalyteResult,
        [ActualAnalyteStatus] = @ActualAnalyteStatus,
        [ActualApplyAmount] = @ActualApplyAmount,
        [ActualComment] = @ActualComment,
        [AdjustedAnalyteStatus] = @AdjustedAnalyteStatus,
        [AdjustedApplyAmount] = @AdjustedApplyAmount,
        [AdjustedComment] = @AdjustedComment,
        [ActualAnalyteStatus2] = @ActualAnalyteStatus2,
        [ActualAnalyteStatus3] = @ActualAnalyteStatus3,
        [ActualApplyAmount2] = @ActualApplyAmount2,
        [ActualApplyAmount3] = @ActualApplyAmount3,
        [ActualComment2] = @ActualComment2,
        [ActualComment3] = @ActualComment3,
        [AdjustedAnalyteStatus2] = @AdjustedAnalyteStatus2,
        [AdjustedAnalyteStatus3] = @AdjustedAnalyteStatus3,
        [AdjustedApplyAmount2] = @AdjustedApplyAmount2,
        [AdjustedApplyAmount3] = @AdjustedApplyAmount3,
        [AdjustedComment2] = @AdjustedComment2,
        [AdjustedComment3] = @AdjustedComment3,
        [ActualAnalyteStatus4] = @ActualAnalyteStatus4,
        [ActualAnalyteStatus5] = @ActualAnalyteStatus5,
        [ActualApplyAmount4] = @ActualApplyAmount4,
        [ActualApplyAmount5] = @ActualApplyAmount5,
        [ActualComment4] = @ActualComment4,
        [ActualComment5] = @ActualComment5,
        [AdjustedAnalyteStatus4] = @AdjustedAnalyteStatus4,
        [AdjustedAnalyteStatus5] = @AdjustedAnalyteStatus5,
        [AdjustedApplyAmount4] = @AdjustedApplyAmount4,
        [AdjustedApplyAmount5] = @AdjustedApplyAmount5,
        [AdjustedComment4] = @AdjustedComment4,
        [AdjustedComment5] = @AdjustedComment5
    WHERE [RecommendationEvaluationAnalyteID] = @RecommendationEvaluationAnalyteID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationEvaluationCSBPBNSSoil_Add]
    @RecommendationEvaluationID int = NULL,
    @advPU0BacreCropID int = NULL,
    @advPUm1BacreCropID int = NULL,
    @advPUm2BacreCropID int = NULL,
    @advPU0PastureGrazingUseID int = NULL,
    @advPUm1PastureProduction float = NULL,
    @advPUm2PastureProduction float = NULL,
    @advPUm1LupinHIID int = NULL,
    @advPUm2LupinHIID int = NULL,
    @advPUm1PastureLegumePercent float = NULL,
    @advPUm2PastureLegumePercent float = NULL,
    @advPU0CropTargetYield float = NULL,
    @advPU0PastureLegumePercent float = NULL,
    @advPUm1LupinYield float = NULL,
    @advPUm2LupinYield float = NULL,
    @advor_pastv float = NULL,
    @EvaluationModelParameterID int = NULL,
    @NkgCost float = NULL,
    @PkgCost float = NULL,
    @KkgCost float = NULL,
    @Price float = NULL,
    @InterestRate float = NULL,
    @LoanMonths float = NULL,
    @OverheadCosts float = NULL,
    @SummerRain bit = NULL,
    @GrainGradeID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [RecommendationEvaluationCSBPBNSSoil] ([RecommendationEvaluationID], [advPU0BacreCropID], [advPUm1BacreCropID], [advPUm2BacreCropID], [advPU0PastureGrazingUseID], [advPUm1PastureProduction], [advPUm2PastureProduction], [advPUm1LupinHIID], [advPUm2LupinHIID], [advPUm1PastureLegumePercent], [advPUm2PastureLegumePercent], [advPU0CropTargetYield], [advPU0PastureLegumePercent], [advPUm1LupinYield], [advPUm2LupinYield], [advor_pastv], [EvaluationModelParameterID], [NkgCost], [PkgCost], [KkgCost], [Price], [InterestRate], [LoanMonths], [OverheadCosts], [SummerRain], [GrainGradeID])
    VALUES (@RecommendationEvaluationID, @advPU0BacreCropID, @advPUm1BacreCropID, @advPUm2BacreCropID, @advPU0PastureGrazingUseID, @advPUm1PastureProduction, @advPUm2PastureProduction, @advPUm1LupinHIID, @advPUm2LupinHIID, @advPUm1PastureLegumePercent, @advPUm2PastureLegumePercent, @advPU0CropTargetYield, @advPU0PastureLegumePercent, @advPUm1LupinYield, @advPUm2LupinYield, @advor_pastv, @EvaluationModelParameterID, @NkgCost, @PkgCost, @KkgCost, @Price, @InterestRate, @LoanMonths, @OverheadCosts, ISNULL(@SummerRain, 0), @GrainGradeID)
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationEvaluationCSBPBNSSoil_Update]
    @RecommendationEvaluationID int = NULL,
    @advPU0BacreCropID int = NULL,
    @advPUm1BacreCropID int = NULL,
    @advPUm2BacreCropID int = NULL,
    @advPU0PastureGrazingUseID int = NULL,
    @advPUm1PastureProduction float = NULL,
    @advPUm2PastureProduction float = NULL,
    @advPUm1LupinHIID int = NULL,
    @advPUm2LupinHIID int = NULL,
    @advPUm1PastureLegumePercent float = NULL,
    @advPUm2PastureLegumePercent float = NULL,
    @advPU0CropTargetYield float = NULL,
    @advPU0PastureLegumePercent float = NULL,
    @advPUm1LupinYield float = NULL,
    @advPUm2LupinYield float = NULL,
    @advor_pastv float = NULL,
    @EvaluationModelParameterID int = NULL,
    @NkgCost float = NULL,
    @PkgCost float = NULL,
    @KkgCost float = NULL,
    @Price float = NULL,
    @InterestRate float = NULL,
    @LoanMonths float = NULL,
    @OverheadCosts float = NULL,
    @SummerRain bit = NULL,
    @GrainGradeID int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [RecommendationEvaluationCSBPBNSSoil] WHERE [RecommendationEvaluationID] = @RecommendationEvaluationID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The RecommendationEvaluationCSBPBNSSoil record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [RecommendationEvaluationCSBPBNSSoil] SET
        [advPU0BacreCropID] = @advPU0BacreCropID,
        [advPUm1BacreCropID] = @advPUm1BacreCropID,
        [advPUm2BacreCropID] = @advPUm2BacreCropID,
        [advPU0PastureGrazingUseID] = @advPU0PastureGrazingUseID,
        [advPUm1PastureProduction] = @advPUm1PastureProduction,
        [advPUm2PastureProduction] = @advPUm2PastureProduction,
        [advPUm1LupinHIID] = @advPUm1LupinHIID,
        [advPUm2LupinHIID] = @advPUm2LupinHIID,
        [advPUm1PastureLegumePercent] = @advPUm1PastureLegumePercent,
        [advPUm2PastureLegumePercent] = @advPUm2PastureLegumePercent,
        [advPU0CropTargetYield] = @advPU0CropTargetYield,
        [advPU0PastureLegumePercent] = @advPU0PastureLegumePercent,
        [advPUm1LupinYield] = @advPUm1LupinYield,
        [advPUm2LupinYield] = @advPUm2LupinYield,
        [advor_pastv] = @advor_pastv,
        [EvaluationModelParameterID] = @EvaluationModelParameterID,
        [NkgCost] = @NkgCost,
        [PkgCost] = @PkgCost,
        [KkgCost] = @KkgCost,
        [Price] = @Price,
        [InterestRate] = @InterestRate,
        [LoanMonths] = @LoanMonths,
        [OverheadCosts] = @OverheadCosts,
        [SummerRain] = ISNULL(@SummerRain, 0),
        [GrainGradeID] = @GrainGradeID
    WHERE [RecommendationEvaluationID] = @RecommendationEvaluationID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationEvaluationRALTEVIALime_Add]
    @RecommendationEvaluationID int = NULL,
    @pHDesired float = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [RecommendationEvaluationRALTEVIALime] ([RecommendationEvaluationID], [pHDesired])
    VALUES (@RecommendationEvaluationID, @pHDesired)
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationEvaluationRALTEVIALime_Update]
    @RecommendationEvaluationID int = NULL,
    @pHDesired float = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [RecommendationEvaluationRALTEVIALime] WHERE [RecommendationEvaluationID] = @RecommendationEvaluationID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The RecommendationEvaluationRALTEVIALime record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [RecommendationEvaluationRALTEVIALime] SET
        [pHDesired] = @pHDesired
    WHERE [RecommendationEvaluationID] = @RecommendationEvaluationID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationEvaluationRyegrassNSLink_Add]
    @RecommendationEvaluationRyegrassNSLinkID int = NULL OUTPUT,
    @RecommendationEvaluationID int = NULL,
    @Month int = NULL,
    @PastureUtilisaton int = NULL,
    @RequiredBiomass int = NULL,
    @GreenFeed int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [RecommendationEvaluationRyegrassNSLink] ([RecommendationEvaluationID], [Month], [PastureUtilisaton], [RequiredBiomass], [GreenFeed])
    VALUES (ISNULL(@RecommendationEvaluationID, 0), ISNULL(@Month, 0), @PastureUtilisaton, @RequiredBiomass, @GreenFeed)
    SET @RecommendationEvaluationRyegrassNSLinkID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationEvaluationRyegrassNSLink_Update]
    @RecommendationEvaluationRyegrassNSLinkID int = NULL,
    @RecommendationEvaluationID int = NULL,
    @Month int = NULL,
    @PastureUtilisaton int = NULL,
    @RequiredBiomass int = NULL,
    @GreenFeed int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [RecommendationEvaluationRyegrassNSLink] WHERE [RecommendationEvaluationRyegrassNSLinkID] = @RecommendationEvaluationRyegrassNSLinkID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The RecommendationEvaluationRyegrassNSLink record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [RecommendationEvaluationRyegrassNSLink] SET
        [RecommendationEvaluationID] = ISNULL(@RecommendationEvaluationID, 0),
        [Month] = ISNULL(@Month, 0),
        [PastureUtilisaton] = @PastureUtilisaton,
        [RequiredBiomass] = @RequiredBiomass,
        [GreenFeed] = @GreenFeed
    WHERE [RecommendationEvaluationRyegrassNSLinkID] = @RecommendationEvaluationRyegrassNSLinkID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationGroup_Add]
    @RecommendationGroupID int = NULL OUTPUT,
    @RecommendationGroupName varchar(255) = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [RecommendationGroup] ([RecommendationGroupName], [UniqueRefLocal])
    VALUES (@RecommendationGroupName, ISNULL(@UniqueRefLocal, NEWID()))
    SET @RecommendationGroupID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationGroup_Update]
    @RecommendationGroupID int = NULL,
    @RecommendationGroupName varchar(255) = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [RecommendationGroup] WHERE [RecommendationGroupID] = @RecommendationGroupID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The RecommendationGroup record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [RecommendationGroup] SET
        [RecommendationGroupName] = @RecommendationGroupName,
        [DateModified] = getdate()
    WHERE [RecommendationGroupID] = @RecommendationGroupID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationRALTEVIA_Add]
    @RecommendationID int = NULL,
    @VRTCompound bit = NULL,
    @PatchOutTDFertilizers bit = NULL,
    @patchOutTDAmendments bit = NULL,
    @VRTTDFertilizers bit = NULL,
    @VRTTDAmendments bit = NULL,
    @PastFertilizerUse varchar(max) = NULL,
    @OriginalVegetation varchar(max) = NULL,
    @IrrigationUsed bit = NULL,
    @FoliarSpray3Month bit = NULL,
    @FertilizerAmendment3Month bit = NULL,
    @GrowthProblemsObserved bit = NULL,
    @AddFert bit = NULL,
    @AddFertVRT bit = NULL,
    @Foliar bit = NULL,
    @FoliarPatchOut bit = NULL,
    @FertAmendThisSeason varchar(max) = NULL,
    @FertHerbInLastMonth varchar(max) = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [RecommendationRALTEVIA] ([RecommendationID], [VRTCompound], [PatchOutTDFertilizers], [PatchOutTDAmendments], [VRTTDFertilizers], [VRTTDAmendments], [PastFertilizerUse], [OriginalVegetation], [IrrigationUsed], [FoliarSpray3Month], [FertilizerAmendment3Month], [GrowthProblemsObserved], [AddFert], [AddFertVRT], [Foliar], [FoliarPatchOut], [FertAmendThisSeason], [FertHerbInLastMonth])
    VALUES (@RecommendationID, ISNULL(@VRTCompound, 0), ISNULL(@PatchOutTDFertilizers, 0), ISNULL(@patchOutTDAmendments, 0), ISNULL(@VRTTDFertilizers, 0), ISNULL(@VRTTDAmendments, 0), @PastFertilizerUse, @OriginalVegetation, ISNULL(@IrrigationUsed, 0), ISNULL(@FoliarSpray3Month, 0), ISNULL(@FertilizerAmendment3Month, 0), ISNULL(@GrowthProblemsObserved, 0), ISNULL(@AddFert, 0), ISNULL(@AddFertVRT, 0), ISNULL(@Foliar, 0), ISNULL(@FoliarPatchOut, 0), @FertAmendThisSeason, @FertHerbInLastMonth)
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationRALTEVIA_Update]
    @RecommendationID int = NULL,
    @VRTCompound bit = NULL,
    @PatchOutTDFertilizers bit = NULL,
    @patchOutTDAmendments bit = NULL,
    @VRTTDFertilizers bit = NULL,
    @VRTTDAmendments bit = NULL,
    @PastFertilizerUse varchar(max) = NULL,
    @OriginalVegetation varchar(max) = NULL,
    @IrrigationUsed bit = NULL,
    @FoliarSpray3Month bit = NULL,
    @FertilizerAmendment3Month bit = NULL,
    @GrowthProblemsObserved bit = NULL,
    @AddFert bit = NULL,
    @AddFertVRT bit = NULL,
    @Foliar bit = NULL,
    @FoliarPatchOut bit = NULL,
    @FertAmendThisSeason varchar(max) = NULL,
    @FertHerbInLastMonth varchar(max) = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [RecommendationRALTEVIA] WHERE [RecommendationID] = @RecommendationID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The RecommendationRALTEVIA record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [RecommendationRALTEVIA] SET
        [VRTCompound] = ISNULL(@VRTCompound, 0),
        [PatchOutTDFertilizers] = ISNULL(@PatchOutTDFertilizers, 0),
        [PatchOutTDAmendments] = ISNULL(@patchOutTDAmendments, 0),
        [VRTTDFertilizers] = ISNULL(@VRTTDFertilizers, 0),
        [VRTTDAmendments] = ISNULL(@VRTTDAmendments, 0),
        [PastFertilizerUse] = @PastFertilizerUse,
        [OriginalVegetation] = @OriginalVegetation,
        [IrrigationUsed] = ISNULL(@IrrigationUsed, 0),
        [FoliarSpray3Month] = ISNULL(@FoliarSpray3Month, 0),
        [FertilizerAmendment3Month] = ISNULL(@FertilizerAmendment3Month, 0),
        [GrowthProblemsObserved] = ISNULL(@GrowthProblemsObserved, 0),
        [AddFert] = ISNULL(@AddFert, 0),
        [AddFertVRT] = ISNULL(@AddFertVRT, 0),
        [Foliar] = ISNULL(@Foliar, 0),
        [FoliarPatchOut] = ISNULL(@FoliarPatchOut, 0),
        [FertAmendThisSeason] = @FertAmendThisSeason,
        [FertHerbInLastMonth] = @FertHerbInLastMonth,
        [DateModified] = getdate()
    WHERE [RecommendationID] = @RecommendationID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationSoilMate_Add]
    @RecommendationSoilMateID int = NULL OUTPUT,
    @RecommendationID int = NULL,
    @Sequence int = NULL,
    @LabTestPreloggedID int = NULL,
    @LocationID int = NULL,
    @LocationSoilID int = NULL,
    @SampleDate datetime = NULL,
    @PlantingDate datetime = NULL,
    @HarvestDate datetime = NULL,
    @SampleDepthFrom decimal(18,2) = NULL,
    @SampleDepthTo decimal(18,2) = NULL,
    @BulkDensity decimal(18,2) = NULL,
    @TargetYield decimal(18,2) = NULL,
    @TargetProtein decimal(18,2) = NULL,
    @PUm1PastPaddockCropID int = NULL,
    @PUm2PastPaddockCropID int = NULL,
    @PUm3PastPaddockCropID int = NULL,
    @PUm1ManureTypeID int = NULL,
    @PUm1ManureApplicationID int = NULL,
    @PUm1ManureRate decimal(18,2) = NULL,
    @PUm2ManureTypeID int = NULL,
    @PUm2ManureApplicationID int = NULL,
    @PUm2ManureRate decimal(18,2) = NULL,
    @PUm3ManureTypeID int = NULL,
    @PUm3ManureApplicationID int = NULL,
    @PUm3ManureRate decimal(18,2) = NULL,
    @PUm4ManureTypeID int = NULL,
    @PUm4ManureApplicationID int = NULL,
    @PUm4ManureRate decimal(18,2) = NULL,
    @NonTestedOrganicC decimal(18,2) = NULL,
    @OverrideNTransferEfficiency decimal(18,2) = NULL,
    @CottonCropTypeID int = NULL,
    @CottonCompactionFactorID int = NULL,
    @CottonNAppliedPreplant int = NULL,
    @Comments varchar(max) = NULL,
    @SoilTextureID int = NULL,
    @OverwriteSoilTexture bit = NULL,
    @TargetpH decimal(18,2) = NULL,
    @pH_CaCl2_H2O_Diff decimal(18,2) = NULL,
    @UsepHCaCl2 bit = NULL,
    @ForceCalcLimeMate bit = NULL,
    @LimeEffectiveNeutralisingValue decimal(18,2) = NULL,
    @SodiCalcProductID int = NULL,
    @BaseESP decimal(18,2) = NULL,
    @BaseEMP decimal(18,2) = NULL,
    @GypsumPurity decimal(18,2) = NULL,
    @GypsumProductCost decimal(18,2) = NULL,
    @GypsumDeliveryCost decimal(18,2) = NULL,
    @GypsumSpreadCost decimal(18,2) = NULL,
    @GypsumBlendCost decimal(18,2) = NULL,
    @SoilAdjustmentComments varchar(max) = NULL,
    @Lime_ProductName varchar(100) = NULL,
    @Lime_Range1Pcnt decimal(18,2) = NULL,
    @Lime_Range2Pcnt decimal(18,2) = NULL,
    @Lime_Range3Pcnt decimal(18,2) = NULL,
    @Lime_Range4Pcnt decimal(18,2) = NULL,
    @Lime_Range5Pcnt decimal(18,2) = NULL,
    @Lime_Range1NV decimal(18,2) = NULL,
    @Lime_Range2NV decimal(18,2) = NULL,
    @Lime_Range3NV decimal(18,2) = NULL,
    @Lime_Range4NV decimal(18,2) = NULL,
    @Lime_Range5NV decimal(18,2) = NULL,
    @LimeProductCost decimal(18,2) = NULL,
    @LimeDeliveryCost decimal(18,2) = NULL,
    @LimeSpreadCost decimal(18,2) = NULL,
    @Lime_ProductName2 varchar(100) = NULL,
    @Lime_Range1Pcnt2 decimal(18,2) = NULL,
    @Lime_Range2Pcnt2 decimal(18,2) = NULL,
    @Lime_Range3Pcnt2 decimal(18,2) = NULL,
    @Lime_Range4Pcnt2 decimal(18,2) = NULL,
    @Lime_Range5Pcnt2 decimal(18,2) = NULL,
    @Lime_Range1NV2 decimal(18,2) = NULL,
    @Lime_Range2NV2 decimal(18,2) = NULL,
    @Lime_Range3NV2 decimal(18,2) = NULL,
    @Lime_Range4NV2 decimal(18,2) = NULL,
    @Lime_Range5NV2 decimal(18,2) = NULL,
    @LimeProductCost2 decimal(18,2) = NULL,
    @LimeDeliveryCost2 decimal(18,2) = NULL,
    @LimeSpreadCost2 decimal(18,2) = NULL,
    @DistrictID int = NULL,
    @DistrictYieldPotential decimal(18,2) = NULL,
    @AvgBlockYield decimal(18,2) = NULL,
    @AdjustedYieldPotential decimal(18,2) = NULL,
    @NonTestedNitricK decimal(18,2) = NULL,
    @Sugar_CropClassID int = NULL,
    @Sugar_PlantTypeID int = NULL,
    @Sugar_LegumeCropID int = NULL,
    @LegumeCropHarvested bit = NULL,
    @Sugar_DryMass_RateID int = NULL,
    @Irrigation bit = NULL,
    @IrrigationVolume decimal(18,2) = NULL,
    @N_Concentration decimal(18,2) = NULL,
    @N_Estimate decimal(18,2) = NULL,
    @S_Concentration decimal(18,2) = NULL,
    @S_Estimate decimal(18,2) = NULL,
    @K_Concentration decimal(18,2) = NULL,
    @K_Estimate decimal(18,2) = NULL,
    @Sugar_MillByProductID int = NULL,
    @Sugar_MillByProduct_AppRate decimal(18,2) = NULL,
    @TargetYieldLow decimal(18,2) = NULL,
    @TargetYieldHigh decimal(18,2) = NULL,
    @TargetProteinLow decimal(18,2) = NULL,
    @TargetProteinHigh decimal(18,2) = NULL,
    @OverrideNTransferEfficiencyLow decimal(18,2) = NULL,
    @OverrideNTransferEfficiencyHigh decimal(18,2) = NULL,
    @HarvestIndexAvg decimal(18,2) = NULL,
    @InCropN bit = NULL,
    @ZaddocksDays int = NULL,
    @DepthWeighting decimal(18,2) = NULL,
    @Cotton_PreviousCrop_FactorID int = NULL,
    @Cotton_ProductionTypeID int = NULL,
    @Cotton_SoilStructure_FactorID int = NULL,
    @Cotton_SoilType_FactorID int = NULL,
    @Cotton_GreenManure_FactorID int = NULL,
    @Cotton_BuildUp_Period_P decimal(18,2) = NULL,
    @Cotton_BuildUp_Period_K decimal(18,2) = NULL,
    @ClimateID int = NULL,
    @SodiumBaseSatPct decimal(18,2) = NULL,
    @ExchHPct decimal(18,2) = NULL,
    @GenericParamD01 decimal(18,2) = NULL,
    @GenericParamD02 decimal(18,2) = NULL,
    @GenericParamD03 decimal(18,2) = NULL,
    @GenericParamD04 decimal(18,2) = NULL,
    @GenericParamD05 decimal(18,2) = NULL,
    @GenericParamI01 int = NULL,
    @GenericParamI02 int = NULL,
    @GenericParamI03 int = NULL,
    @RunNModel bit = NULL,
    @AboveGroundDM decimal(18,2) = NULL,
    @AboveGroundDMLow decimal(18,2) = NULL,
    @AboveGroundDMHigh decimal(18,2) = NULL,
    @TargetOilLow decimal(18,2) = NULL,
    @TargetOil decimal(18,2) = NULL,
    @TargetOilHigh decimal(18,2) = NULL,
    @NonTestedECEC decimal(18,2) = NULL,
    @ClayType int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [RecommendationSoilMate] ([RecommendationID], [Sequence], [LabTestPreloggedID], [LocationID], [LocationSoilID], [SampleDate], [PlantingDate], [HarvestDate], [SampleDepthFrom], [SampleDepthTo], [BulkDensity], [TargetYield], [TargetProtein], [PUm1PastPaddockCropID], [PUm2PastPaddockCropID], [PUm3PastPaddockCropID], [PUm1ManureTypeID], [PUm1ManureApplicationID], [PUm1ManureRate], [PUm2ManureTypeID], [PUm2ManureApplicationID], [PUm2ManureRate], [PUm3ManureTypeID], [PUm3ManureApplicationID], [PUm3ManureRate], [PUm4ManureTypeID], [PUm4ManureApplicationID], [PUm4ManureRate], [NonTestedOrganicC], [OverrideNTransferEfficiency], [CottonCropTypeID], [CottonCompactionFactorID], [CottonNAppliedPreplant], [Comments], [SoilTextureID], [OverwriteSoilTexture], [TargetpH], [pH_CaCl2_H2O_Diff], [UsepHCaCl2], [ForceCalcLimeMate], [LimeEffectiveNeutralisingValue], [SodiCalcProductID], [BaseESP], [BaseEMP], [GypsumPurity], [GypsumProductCost], [GypsumDeliveryCost], [GypsumSpreadCost], [GypsumBlendCost], [SoilAdjustmentComments], [Lime_ProductName], [Lime_Range1Pcnt], [Lime_Range2Pcnt], [Lime_Range3Pcnt], [Lime_Range4Pcnt], [Lime_Range5Pcnt], [Lime_Range1NV], [Lime_Range2NV], [Lime_Range3NV], [Lime_Range4NV], [Lime_Range5NV], [LimeProductCost], [LimeDeliveryCost], [LimeSpreadCost], [Lime_ProductName2], [Lime_Range1Pcnt2], [Lime_Range2Pcnt2], [Lime_Range3Pcnt2], [Lime_Range4Pcnt2], [Lime_Range5Pcnt2], [Lime_Range1NV2], [Lime_Range2NV2], [Lime_Range3NV2], [Lime_Range4NV2], [Lime_Range5NV2], [LimeProductCost2], [LimeDeliveryCost2], [LimeSpreadCost2], [DistrictID], [DistrictYieldPotential], [AvgBlockYield], [AdjustedYieldPotential], [NonTestedNitricK], [Sugar_CropClassID], [Sugar_PlantTypeID], [Sugar_LegumeCropID], [LegumeCropHarvested], [Sugar_DryMass_RateID], [Irrigation], [IrrigationVolume], [N_Concentration], [N_Estimate], [S_Concentration], [S_Estimate], [K_Concentration], [K_Estimate], [Sugar_MillByProductID], [Sugar_MillByProduct_AppRate], [TargetYieldLow], [TargetYieldHigh], [TargetProteinLow], [TargetProteinHigh], [OverrideNTransferEfficiencyLow], [OverrideNTransferEfficiencyHigh], [HarvestIndexAvg], [InCropN], [ZaddocksDays], [DepthWeighting], [Cotton_PreviousCrop_FactorID], [Cotton_ProductionTypeID], [Cotton_SoilStructure_FactorID], [Cotton_SoilType_FactorID], [Cotton_GreenManure_FactorID], [Cotton_BuildUp_Period_P], [Cotton_BuildUp_Period_K], [ClimateID], [SodiumBaseSatPct], [ExchHPct], [GenericParamD01], [GenericParamD02], [GenericParamD03], [GenericParamD04], [GenericParamD05], [GenericParamI01], [GenericParamI02], [GenericParamI03], [RunNModel], [AboveGroundDM], [AboveGroundDMLow], [AboveGroundDMHigh], [TargetOilLow], [TargetOil], [TargetOilHigh], [NonTestedECEC], [ClayType])
    VALUES (ISNULL(@RecommendationID, 0), ISNULL(@Sequence, 0), ISNULL(@LabTestPreloggedID, 0), @LocationID, @LocationSoilID, @SampleDate, @PlantingDate, @HarvestDate, @SampleDepthFrom, @SampleDepthTo, @BulkDensity, @TargetYield, @TargetProtein, @PUm1PastPaddockCropID, @PUm2PastPaddockCropID, @PUm3PastPaddockCropID, @PUm1ManureTypeID, @PUm1ManureApplicationID, @PUm1ManureRate, @PUm2ManureTypeID, @PUm2ManureApplicationID, @PUm2ManureRate, @PUm3ManureTypeID, @PUm3ManureApplicationID, @PUm3ManureRate, @PUm4ManureTypeID, @PUm4ManureApplicationID, @PUm4ManureRate, @NonTestedOrganicC, @OverrideNTransferEfficiency, @CottonCropTypeID, @CottonCompactionFactorID, @CottonNAppliedPreplant, @Comments, @SoilTextureID, ISNULL(@OverwriteSoilTexture, 0), @TargetpH, @pH_CaCl2_H2O_Diff, @UsepHCaCl2, @ForceCalcLimeMate, @LimeEffectiveNeutralisingValue, @SodiCalcProductID, @BaseESP, @BaseEMP, @GypsumPurity, @GypsumProductCost, @GypsumDeliveryCost, @GypsumSpreadCost, @GypsumBlendCost, @SoilAdjustmentComments, @Lime_ProductName, @Lime_Range1Pcnt, @Lime_Range2Pcnt, @Lime_Range3Pcnt, @Lime_Range4Pcnt, @Lime_Range5Pcnt, @Lime_Range1NV, @Lime_Range2NV, @Lime_Range3NV, @Lime_Range4NV, @Lime_Range5NV, @LimeProductCost, @LimeDeliveryCost, @LimeSpreadCost, @Lime_ProductName2, @Lime_Range1Pcnt2, @Lime_Range2Pcnt2, @Lime_Range3Pcnt2, @Lime_Range4Pcnt2, @Lime_Range5Pcnt2, @Lime_Range1NV2, @Lime_Range2NV2, @Lime_Range3NV2, @Lime_Range4NV2, @Lime_Range5NV2, @LimeProductCost2, @LimeDeliveryCost2, @LimeSpreadCost2, @DistrictID, @DistrictYieldPotential, @AvgBlockYield, @AdjustedYieldPotential, @NonTestedNitricK, @Sugar_CropClassID, @Sugar_PlantTypeID, @Sugar_LegumeCropID, @LegumeCropHarvested, @Sugar_DryMass_RateID, @Irrigation, @IrrigationVolume, @N_Concentration, @N_Estimate, @S_Concentration, @S_Estimate, @K_Concentration, @K_Estimate, @Sugar_MillByProductID, @Sugar_MillByProduct_AppRate, ISNULL(@TargetYieldLow, 0), ISNULL(@TargetYieldHigh, 0), ISNULL(@TargetProteinLow, 0), ISNULL(@TargetProteinHigh, 0), ISNULL(@OverrideNTransferEfficiencyLow, 0), ISNULL(@OverrideNTransferEfficiencyHigh, 0), ISNULL(@HarvestIndexAvg, 0), ISNULL(@InCropN, 0), ISNULL(@ZaddocksDays, 0), ISNULL(@DepthWeighting, 0), ISNULL(@Cotton_PreviousCrop_FactorID, 0), ISNULL(@Cotton_ProductionTypeID, 0), ISNULL(@Cotton_SoilStructure_FactorID, 0), ISNULL(@Cotton_SoilType_FactorID, 0), ISNULL(@Cotton_GreenManure_FactorID, 0), ISNULL(@Cotton_BuildUp_Period_P, 0), ISNULL(@Cotton_BuildUp_Period_K, 0), ISNULL(@ClimateID, 0), ISNULL(@SodiumBaseSatPct, 0), ISNULL(@ExchHPct, 0), ISNULL(@GenericParamD01, 0), ISNULL(@GenericParamD02, 0), ISNULL(@GenericParamD03, 0), ISNULL(@GenericParamD04, 0), ISNULL(@GenericParamD05, 0), ISNULL(@GenericParamI01, 0), ISNULL(@GenericParamI02, 0), ISNULL(@GenericParamI03, 0), ISNULL(@RunNModel, 0), ISNULL(@AboveGroundDM, 0), ISNULL(@AboveGroundDMLow, 0), ISNULL(@AboveGroundDMHigh, 0), ISNULL(@TargetOilLow, 0), ISNULL(@TargetOil, 0), ISNULL(@TargetOilHigh, 0), @NonTestedECEC, @ClayType)
    SET @RecommendationSoilMateID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationSoilMate_Update]
    @RecommendationSoilMateID int = NULL,
    @RecommendationID int = NULL,
    @Sequence int = NULL,
    @LabTestPreloggedID int = NULL,
    @LocationID int = NULL,
    @LocationSoilID int = NULL,
    @SampleDate datetime = NULL,
    @PlantingDate datetime = NULL,
    @HarvestDate datetime = NULL,
    @SampleDepthFrom decimal(18,2) = NULL,
    @SampleDepthTo decimal(18,2) = NULL,
    @BulkDensity decimal(18,2) = NULL,
    @TargetYield decimal(18,2) = NULL,
    @TargetProtein decimal(18,2) = NULL,
    @PUm1PastPaddockCropID int = NULL,
    @PUm2PastPaddockCropID int = NULL,
    @PUm3PastPaddockCropID int = NULL,
    @PUm1ManureTypeID int = NULL,
    @PUm1ManureApplicationID int = NULL,
    @PUm1ManureRate decimal(18,2) = NULL,
    @PUm2ManureTypeID int = NULL,
    @PUm2ManureApplicationID int = NULL,
    @PUm2ManureRate decimal(18,2) = NULL,
    @PUm3ManureTypeID int = NULL,
    @PUm3ManureApplicationID int = NULL,
    @PUm3ManureRate decimal(18,2) = NULL,
    @PUm4ManureTypeID int = NULL,
    @PUm4ManureApplicationID int = NULL,
    @PUm4ManureRate decimal(18,2) = NULL,
    @NonTestedOrganicC decimal(18,2) = NULL,
    @OverrideNTransferEfficiency decimal(18,2) = NULL,
    @CottonCropTypeID int = NULL,
    @CottonCompactionFactorID int = NULL,
    @CottonNAppliedPreplant int = NULL,
    @Comments varchar(max) = NULL,
    @SoilTextureID int = NULL,
    @OverwriteSoilTexture bit = NULL,
    @TargetpH decimal(18,2) = NULL,
    @pH_CaCl2_H2O_Diff decimal(18,2) = NULL,
    @UsepHCaCl2 bit = NULL,
    @ForceCalcLimeMate bit = NULL,
    @LimeEffectiveNeutralisingValue decimal(18,2) = NULL,
    @SodiCalcProductID int = NULL,
    @BaseESP decimal(18,2) = NULL,
    @BaseEMP decimal(18,2) = NULL,
    @GypsumPurity decimal(18,2) = NULL,
    @GypsumProductCost decimal(18,2) = NULL,
    @GypsumDeliveryCost decimal(18,2) = NULL,
    @GypsumSpreadCost decimal(18,2) = NULL,
    @GypsumBlendCost decimal(18,2) = NULL,
    @SoilAdjustmentComments varchar(max) = NULL,
    @Lime_ProductName varchar(100) = NULL,
    @Lime_Range1Pcnt decimal(18,2) = NULL,
    @Lime_Range2Pcnt decimal(18,2) = NULL,
    @Lime_Range3Pcnt decimal(18,2) = NULL,
    @Lime_Range4Pcnt decimal(18,2) = NULL,
    @Lime_Range5Pcnt decimal(18,2) = NULL,
    @Lime_Range1NV decimal(18,2) = NULL,
    @Lime_Range2NV decimal(18,2) = NULL,
    @Lime_Range3NV decimal(18,2) = NULL,
    @Lime_Range4NV decimal(18,2) = NULL,
    @Lime_Range5NV decimal(18,2) = NULL,
    @LimeProductCost decimal(18,2) = NULL,
    @LimeDeliveryCost decimal(18,2) = NULL,
    @LimeSpreadCost decimal(18,2) = NULL,
    @Lime_ProductName2 varchar(100) = NULL,
    @Lime_Range1Pcnt2 decimal(18,2) = NULL,
    @Lime_Range2Pcnt2 decimal(18,2) = NULL,
    @Lime_Range3Pcnt2 decimal(18,2) = NULL,
    @Lime_Range4Pcnt2 decimal(18,2) = NULL,
    @Lime_Range5Pcnt2 decimal(18,2) = NULL,
    @Lime_Range1NV2 decimal(18,2) = NULL,
    @Lime_Range2NV2 decimal(18,2) = NULL,
    @Lime_Range3NV2 decimal(18,2) = NULL,
    @Lime_Range4NV2 decimal(18,2) = NULL,
    @Lime_Range5NV2 decimal(18,2) = NULL,
    @LimeProductCost2 decimal(18,2) = NULL,
    @LimeDeliveryCost2 decimal(18,2) = NULL,
    @LimeSpreadCost2 decimal(18,2) = NULL,
    @DistrictID int = NULL,
    @DistrictYieldPotential decimal(18,2) = NULL,
    @AvgBlockYield decimal(18,2) = NULL,
    @AdjustedYieldPotential decimal(18,2) = NULL,
    @NonTestedNitricK decimal(18,2) = NULL,
    @Sugar_CropClassID int = NULL,
    @Sugar_PlantTypeID int = NULL,
    @Sugar_LegumeCropID int = NULL,
    @LegumeCropHarvested bit = NULL,
    @Sugar_DryMass_RateID int = NULL,
    @Irrigation bit = NULL,
    @IrrigationVolume decimal(18,2) = NULL,
    @N_Concentration decimal(18,2) = NULL,
    @N_Estimate decimal(18,2) = NULL,
    @S_Concentration decimal(18,2) = NULL,
    @S_Estimate decimal(18,2) = NULL,
    @K_Concentration decimal(18,2) = NULL,
    @K_Estimate decimal(18,2) = NULL,
    @Sugar_MillByProductID int = NULL,
    @Sugar_MillByProduct_AppRate decimal(18,2) = NULL,
    @TargetYieldLow decimal(18,2) = NULL,
    @TargetYieldHigh decimal(18,2) = NULL,
    @TargetProteinLow decimal(18,2) = NULL,
    @TargetProteinHigh decimal(18,2) = NULL,
    @OverrideNTransferEfficiencyLow decimal(18,2) = NULL,
    @OverrideNTransferEfficiencyHigh decimal(18,2) = NULL,
    @HarvestIndexAvg decimal(18,2) = NULL,
    @InCropN bit = NULL,
    @ZaddocksDays int = NULL,
    @DepthWeighting decimal(18,2) = NULL,
    @Cotton_PreviousCrop_FactorID int = NULL,
    @Cotton_ProductionTypeID int = NULL,
    @Cotton_SoilStructure_FactorID int = NULL,
    @Cotton_SoilType_FactorID int = NULL,
    @Cotton_GreenManure_FactorID int = NULL,
    @Cotton_BuildUp_Period_P decimal(18,2) = NULL,
    @Cotton_BuildUp_Period_K decimal(18,2) = NULL,
    @ClimateID int = NULL,
    @SodiumBaseSatPct decimal(18,2) = NULL,
    @ExchHPct decimal(18,2) = NULL,
    @GenericParamD01 decimal(18,2) = NULL,
    @GenericParamD02 decimal(18,2) = NULL,
    @GenericParamD03 decimal(18,2) = NULL,
    @GenericParamD04 decimal(18,2) = NULL,
    @GenericParamD05 decimal(18,2) = NULL,
    @GenericParamI01 int = NULL,
    @GenericParamI02 int = NULL,
    @GenericParamI03 int = NULL,
    @RunNModel bit = NULL,
    @AboveGroundDM decimal(18,2) = NULL,
    @AboveGroundDMLow decimal(18,2) = NULL,
    @AboveGroundDMHigh decimal(18,2) = NULL,
    @TargetOilLow decimal(18,2) = NULL,
    @TargetOil decimal(18,2) = NULL,
    @TargetOilHigh decimal(18,2) = NULL,
    @NonTestedECEC decimal(18,2) = NULL,
    @ClayType int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [RecommendationSoilMate] WHERE [RecommendationSoilMateID] = @RecommendationSoilMateID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The RecommendationSoilMate record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [RecommendationSoilMate] SET
        [RecommendationID] = ISNULL(@RecommendationID, 0),
        [Sequence] = ISNULL(@Sequence, 0),
        [LabTestPreloggedID] = ISNULL(@LabTestPreloggedID, 0),
        [LocationID] = @LocationID,
        [LocationSoilID] = @LocationSoilID,
        [SampleDate] = @SampleDate,
        [PlantingDate] = @PlantingDate,
        [HarvestDate] = @HarvestDate,
        [SampleDepthFrom] = @SampleDepthFrom,
        [SampleDepthTo] = @SampleDepthTo,
        [BulkDensity] = @BulkDensity,
        [TargetYield] = @TargetYield,
        [TargetProtein] = @TargetProtein,
        [PUm1PastPaddockCropID] = @PUm1PastPaddockCropID,
        [PUm2PastPaddockCropID] = @PUm2PastPaddockCropID,
        [PUm3PastPaddockCropID] = @PUm3PastPaddockCropID,
        [PUm1ManureTypeID] = @PUm1ManureTypeID,
        [PUm1ManureApplicationID] = @PUm1ManureApplicationID,
        [PUm1ManureRate] = @PUm1ManureRate,
        [PUm2ManureTypeID] = @PUm2ManureTypeID,
        [PUm2ManureApplicationID] = @PUm2ManureApplicationID,
        [PUm2ManureRate] = @PUm2ManureRate,
        [PUm3ManureTypeID] = @PUm3ManureTypeID,
        [PUm3ManureApplicationID] = @PUm3ManureApplicationID,
        [PUm3ManureRate] = @PUm3ManureRate,
        [PUm4ManureTypeID] = @PUm4ManureTypeID,
        [PUm4ManureApplicationID] = @PUm4ManureApplicationID,
        [PUm4ManureRate] = @PUm4ManureRate,
        [NonTestedOrganicC] = @NonTestedOrganicC,
        [OverrideNTransferEfficiency] = @OverrideNTransferEfficiency,
        [CottonCropTypeID] = @CottonCropTypeID,
        [CottonCompactionFactorID] = @CottonCompactionFactorID,
        [CottonNAppliedPreplant] = @CottonNAppliedPreplant,
        [Comments] = @Comments,
        [SoilTextureID] = @SoilTextureID,
        [OverwriteSoilTexture] = ISNULL(@OverwriteSoilTexture, 0),
        [TargetpH] = @TargetpH,
        [pH_CaCl2_H2O_Diff] = @pH_CaCl2_H2O_Diff,
        [UsepHCaCl2] = @UsepHCaCl2,
        [ForceCalcLimeMate] = @ForceCalcLimeMate,
        [LimeEffectiveNeutralisingValue] = @LimeEffectiveNeutralisingValue,
        [SodiCalcProductID] = @SodiCalcProductID,
        [BaseESP] = @BaseESP,
        [BaseEMP] = @BaseEMP,
        [GypsumPurity] = @GypsumPurity,
        [GypsumProductCost] = @GypsumProductCost,
        [GypsumDeliveryCost] = @GypsumDeliveryCost,
        [GypsumSpreadCost] = @GypsumSpreadCost,
        [GypsumBlendCost] = @GypsumBlendCost,
        [SoilAdjustmentComments] = @SoilAdjustmentComments,
        [Lime_ProductName] = @Lime_ProductName,
        [Lime_Range1Pcnt] = @Lime_Range1Pcnt,
        [Lime_Range2Pcnt] = @Lime_Range2Pcnt,
        [Lime_Range3Pcnt] = @Lime_Range3Pcnt,
        [Lime_Range4Pcnt] = @Lime_Range4Pcnt,
        [Lime_Range5Pcnt] = @Lime_Range5Pcnt,
        [Lime_Range1NV] = @Lime_Range1NV,
        [Lime_Range2NV] = @Lime_Range2NV,
        [Lime_Range3NV] = @Lime_Range3NV,
        [Lime_Range4NV] = @Lime_Range4NV,
        [Lime_Range5NV] = @Lime_Range5NV,
        [LimeProductCost] = @LimeProductCost,
        [LimeDeliveryCost] = @LimeDeliveryCost,
        [LimeSpreadCost] = @LimeSpreadCost,
        [Lime_ProductName2] = @Lime_ProductName2,
        [Lime_Range1Pcnt2] = @Lime_Range1Pcnt2,
        [Lime_Range2Pcnt2] = @Lime_Range2Pcnt2,
        [Lime_Range3Pcnt2] = @Lime_Range3Pcnt2,
        [Lime_Range4Pcnt2] = @Lime_Range4Pcnt2,
        [Lime_Range5Pcnt2] = @Lime_Range5Pcnt2,
        [Lime_Range1NV2] = @Lime_Range1NV2,
        [Lime_Range2NV2] = @Lime_Range2NV2,
        [Lime_Range3NV2] = @Lime_Range3NV2,
        [Lime_Range4NV2] = @Lime_Range4NV2,
        [Lime_Range5NV2] = @Lime_Range5NV2,
        [LimeProductCost2] = @LimeProductCost2,
        [LimeDeliveryCost2] = @LimeDeliveryCost2,
        [LimeSpreadCost2] = @LimeSpreadCost2,
        [DistrictID] = @DistrictID,
        [DistrictYieldPotential] = @DistrictYieldPotential,
        [AvgBlockYield] = @AvgBlockYield,
        [AdjustedYieldPotential] = @AdjustedYieldPotential,
        [NonTestedNitricK] = @NonTestedNitricK,
        [Sugar_CropClassID] = @Sugar_CropClassID,
        [Sugar_PlantTypeID] = @Sugar_PlantTypeID,
        [Sugar_LegumeCropID] = @Sugar_LegumeCropID,
        [LegumeCropHarvested] = @LegumeCropHarvested,
        [Sugar_DryMass_RateID] = @Sugar_DryMass_RateID,
        [Irrigation] = @Irrigation,
        [IrrigationVolume] = @IrrigationVolume,
        [N_Concentration] = @N_Concentration,
        [N_Estimate] = @N_Estimate,
        [S_Concentration] = @S_Concentration,
        [S_Estimate] = @S_Estimate,
        [K_Concentration] = @K_Concentration,
        [K_Estimate] = @K_Estimate,
        [Sugar_MillByProductID] = @Sugar_MillByProductID,
        [Sugar_MillByProduct_AppRate] = @Sugar_MillByProduct_AppRate,
        [TargetYieldLow] = ISNULL(@TargetYieldLow, 0),
        [TargetYieldHigh] = ISNULL(@TargetYieldHigh, 0),
        [TargetProteinLow] = ISNULL(@TargetProteinLow, 0),
        [TargetProteinHigh] = ISNULL(@TargetProteinHigh, 0),
        [OverrideNTransferEfficiencyLow] = ISNULL(@OverrideNTransferEfficiencyLow, 0),
        [OverrideNTransferEfficiencyHigh] = ISNULL(@OverrideNTransferEfficiencyHigh, 0),
        [HarvestIndexAvg] = ISNULL(@HarvestIndexAvg, 0),
        [InCropN] = ISNULL(@InCropN, 0),
        [ZaddocksDays] = ISNULL(@ZaddocksDays, 0),
        [DepthWeighting] = ISNULL(@DepthWeighting, 0),
        [Cotton_PreviousCrop_FactorID] = ISNULL(@Cotton_PreviousCrop_FactorID, 0),
        [Cotton_ProductionTypeID] = ISNULL(@Cotton_ProductionTypeID, 0),
        [Cotton_SoilStructure_FactorID] = ISNULL(@Cotton_SoilStructure_FactorID, 0),
        [Cotton_SoilType_FactorID] = ISNULL(@Cotton_SoilType_FactorID, 0),
        [Cotton_GreenManure_FactorID] = ISNULL(@Cotton_GreenManure_FactorID, 0),
        [Cotton_BuildUp_Period_P] = ISNULL(@Cotton_BuildUp_Period_P, 0),
        [Cotton_BuildUp_Period_K] = ISNULL(@Cotton_BuildUp_Period_K, 0),
        [ClimateID] = ISNULL(@ClimateID, 0),
        [SodiumBaseSatPct] = ISNULL(@SodiumBaseSatPct, 0),
        [ExchHPct] = ISNULL(@ExchHPct, 0),
        [GenericParamD01] = ISNULL(@GenericParamD01, 0),
        [GenericParamD02] = ISNULL(@GenericParamD02, 0),
        [GenericParamD03] = ISNULL(@GenericParamD03, 0),
        [GenericParamD04] = ISNULL(@GenericParamD04, 0),
        [GenericParamD05] = ISNULL(@GenericParamD05, 0),
        [GenericParamI01] = ISNULL(@GenericParamI01, 0),
        [GenericParamI02] = ISNULL(@GenericParamI02, 0),
        [GenericParamI03] = ISNULL(@GenericParamI03, 0),
        [RunNModel] = ISNULL(@RunNModel, 0),
        [AboveGroundDM] = ISNULL(@AboveGroundDM, 0),
        [AboveGroundDMLow] = ISNULL(@AboveGroundDMLow, 0),
        [AboveGroundDMHigh] = ISNULL(@AboveGroundDMHigh, 0),
        [TargetOilLow] = ISNULL(@TargetOilLow, 0),
        [TargetOil] = ISNULL(@TargetOil, 0),
        [TargetOilHigh] = ISNULL(@TargetOilHigh, 0),
        [NonTestedECEC] = @NonTestedECEC,
        [ClayType] = @ClayType
    WHERE [RecommendationSoilMateID] = @RecommendationSoilMateID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_SeasonYear_Add]
    @SeasonYearID int = NULL OUTPUT,
    @GrowingYear int = NULL,
    @SeasonID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [SeasonYear] ([GrowingYear], [SeasonID])
    VALUES (@GrowingYear, @SeasonID)
    SET @SeasonYearID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_TimingComment_Add]
    @TimingCommentID int = NULL OUTPUT,
    @AdviserID int = NULL,
    @TimingCommentName varchar(max) = NULL,
    @Abbreviation varchar(255) = NULL,
    @ReportSequence int = NULL,
    @UniqueRefLocal uniqueidentifier = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    INSERT INTO [TimingComment] ([AdviserID], [TimingCommentName], [Abbreviation], [ReportSequence], [UniqueRefLocal])
    VALUES (@AdviserID, @TimingCommentName, @Abbreviation, @ReportSequence, ISNULL(@UniqueRefLocal, NEWID()))
    SET @TimingCommentID = SCOPE_IDENTITY()
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_TimingComment_Update]
    @TimingCommentID int = NULL,
    @AdviserID int = NULL,
    @TimingCommentName varchar(max) = NULL,
    @Abbreviation varchar(255) = NULL,
    @ReportSequence int = NULL,
    @UpdateVer timestamp = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [TimingComment] WHERE [TimingCommentID] = @TimingCommentID AND [UpdateVer] = @UpdateVer)
    BEGIN
        SET @ErrorMsg = 'The TimingComment record was changed or deleted by another user. Reload it and try again.'
        RETURN 1
    END
    UPDATE [TimingComment] SET
        [AdviserID] = @AdviserID,
        [TimingCommentName] = @TimingCommentName,
        [Abbreviation] = @Abbreviation,
        [ReportSequence] = @ReportSequence,
        [DateModified] = getdate()
    WHERE [TimingCommentID] = @TimingCommentID
    RETURN 0
END
GO

-- Delete

CREATE PROCEDURE [dbo].[sp_AdviserApplicationComment_Delete]
    @AdviserApplicationCommentID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    DELETE FROM [AdviserApplicationComment] WHERE [AdviserApplicationCommentID] = @AdviserApplicationCommentID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserEvaluationModelParameter_Delete]
    @AdviserEvaluationModelParameterID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    DELETE FROM [AdviserEvaluationModelParameter] WHERE [AdviserEvaluationModelParameterID] = @AdviserEvaluationModelParameterID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserTimingComment_Delete]
    @AdviserTimingCommentID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    DELETE FROM [AdviserTimingComment] WHERE [AdviserTimingCommentID] = @AdviserTimingCommentID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_EvaluationModelParameter_Delete]
    @EvaluationModelParameterID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [RecommendationEvaluationCSBPBNSSoil] WHERE [EvaluationModelParameterID] = @EvaluationModelParameterID)
    BEGIN
        SET @ErrorMsg = 'The EvaluationModelParameter is used by a recommendation and cannot be deleted.'
        RETURN 1
    END
    IF ISNULL(@ForceDelete, 0) = 0 AND (EXISTS (SELECT 1 FROM [AdviserEvaluationModelParameter] WHERE [EvaluationModelParameterID] = @EvaluationModelParameterID))
    BEGIN
        SET @ErrorMsg = 'The EvaluationModelParameter has related details; delete them first.'
        RETURN 1
    END
    DELETE FROM [AdviserEvaluationModelParameter] WHERE [EvaluationModelParameterID] = @EvaluationModelParameterID
    DELETE FROM [EvaluationModelParameter] WHERE [EvaluationModelParameterID] = @EvaluationModelParameterID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Farm_Delete]
    @FarmID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF ISNULL(@ForceDelete, 0) = 0 AND (EXISTS (SELECT 1 FROM [Paddock] WHERE [FarmID] = @FarmID)
        OR EXISTS (SELECT 1 FROM [GrowingSeasonComment] WHERE [FarmID] = @FarmID))
    BEGIN
        SET @ErrorMsg = 'The Farm has related details; delete them first.'
        RETURN 1
    END
    DELETE FROM [LabTestAnalyte] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID))))
    DELETE FROM [LabTestRALTEVIA] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID))))
    DELETE FROM [LabTestRALTEVIASoil] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID))))
    DELETE FROM [LabTestRALTEVIAPlant] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID))))
    DELETE FROM [RecommendationEvaluationAnalyte] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID)))))
    DELETE FROM [RecommendationEvaluationCSBPBNSSoil] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID)))))
    DELETE FROM [RecommendationEvaluationRALTEVIALime] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID)))))
    DELETE FROM [RecommendationEvaluationRyegrassNSLink] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID)))))
    DELETE FROM [RecommendationBlendRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID)))))
    DELETE FROM [RecommendationBlendActualRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID)))))
    DELETE FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID))))
    UPDATE [LabTestPrelogged] SET [LabTestID] = NULL WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID))))
    DELETE FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID)))
    DELETE FROM [RecommendationEvaluationAnalyte] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID))))
    DELETE FROM [RecommendationEvaluationCSBPBNSSoil] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID))))
    DELETE FROM [RecommendationEvaluationRALTEVIALime] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID))))
    DELETE FROM [RecommendationEvaluationRyegrassNSLink] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID))))
    DELETE FROM [RecommendationBlendRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID))))
    DELETE FROM [RecommendationBlendActualRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID))))
    DELETE FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID)))
    UPDATE [LabTestPrelogged] SET [PaddockSectionID] = NULL WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID)))
    DELETE FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID))
    DELETE FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID)
    DELETE FROM [PaddockPlan] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID)
    DELETE FROM [LabTestPreloggedPaddock] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID)
    DELETE FROM [RecommendationSoilMatePaddock] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID)
    DELETE FROM [Cot_DayDegree] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] = @FarmID)
    DELETE FROM [Paddock] WHERE [FarmID] = @FarmID
    DELETE FROM [GrowingSeasonComment] WHERE [FarmID] = @FarmID
    DELETE FROM [Farm] WHERE [FarmID] = @FarmID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_GrowingSeasonComment_Delete]
    @GrowingSeasonCommentID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    DELETE FROM [GrowingSeasonComment] WHERE [GrowingSeasonCommentID] = @GrowingSeasonCommentID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTest_Delete]
    @LabTestID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF ISNULL(@ForceDelete, 0) = 0 AND EXISTS (SELECT 1 FROM [RecommendationEvaluation] WHERE [LabTestID] = @LabTestID)
    BEGIN
        SET @ErrorMsg = 'The LabTest has related details; delete them first.'
        RETURN 1
    END
    DELETE FROM [LabTestAnalyte] WHERE [LabTestID] = @LabTestID
    DELETE FROM [LabTestRALTEVIA] WHERE [LabTestID] = @LabTestID
    DELETE FROM [LabTestRALTEVIASoil] WHERE [LabTestID] = @LabTestID
    DELETE FROM [LabTestRALTEVIAPlant] WHERE [LabTestID] = @LabTestID
    DELETE FROM [RecommendationEvaluationAnalyte] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] = @LabTestID)
    DELETE FROM [RecommendationEvaluationCSBPBNSSoil] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] = @LabTestID)
    DELETE FROM [RecommendationEvaluationRALTEVIALime] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] = @LabTestID)
    DELETE FROM [RecommendationEvaluationRyegrassNSLink] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] = @LabTestID)
    DELETE FROM [RecommendationBlendRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] = @LabTestID)
    DELETE FROM [RecommendationBlendActualRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] = @LabTestID)
    DELETE FROM [RecommendationEvaluation] WHERE [LabTestID] = @LabTestID
    UPDATE [LabTestPrelogged] SET [LabTestID] = NULL WHERE [LabTestID] = @LabTestID
    DELETE FROM [LabTest] WHERE [LabTestID] = @LabTestID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTestGroup_Delete]
    @LabTestGroupID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    DELETE FROM [LabTestAnalyte] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [LabTestGroupID] = @LabTestGroupID)
    DELETE FROM [LabTestRALTEVIA] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [LabTestGroupID] = @LabTestGroupID)
    DELETE FROM [LabTestRALTEVIASoil] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [LabTestGroupID] = @LabTestGroupID)
    DELETE FROM [LabTestRALTEVIAPlant] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [LabTestGroupID] = @LabTestGroupID)
    DELETE FROM [RecommendationEvaluationAnalyte] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [LabTestGroupID] = @LabTestGroupID))
    DELETE FROM [RecommendationEvaluationCSBPBNSSoil] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [LabTestGroupID] = @LabTestGroupID))
    DELETE FROM [RecommendationEvaluationRALTEVIALime] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [LabTestGroupID] = @LabTestGroupID))
    DELETE FROM [RecommendationEvaluationRyegrassNSLink] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [LabTestGroupID] = @LabTestGroupID))
    DELETE FROM [RecommendationBlendRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [LabTestGroupID] = @LabTestGroupID))
    DELETE FROM [RecommendationBlendActualRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [LabTestGroupID] = @LabTestGroupID))
    DELETE FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [LabTestGroupID] = @LabTestGroupID)
    UPDATE [LabTestPrelogged] SET [LabTestID] = NULL WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [LabTestGroupID] = @LabTestGroupID)
    DELETE FROM [LabTest] WHERE [LabTestGroupID] = @LabTestGroupID
    DELETE FROM [LabTestGroupRALTEVIA] WHERE [LabTestGroupID] = @LabTestGroupID
    DELETE FROM [LabTestGroup] WHERE [LabTestGroupID] = @LabTestGroupID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_LabTestPrelogged_Delete]
    @LabTestPreloggedID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    -- The sample's own GPS points, associated paddocks and associated (child) samples go with it:
    -- LabTestPrelogged.deleteDetail has told the user so and calls without @ForceDelete.
    IF ISNULL(@ForceDelete, 0) = 0 AND (EXISTS (SELECT 1 FROM [RecommendationSoilMate] WHERE [LabTestPreloggedID] = @LabTestPreloggedID)
        OR EXISTS (SELECT 1 FROM [RecommendationWBAcreGrain] WHERE [LabTestPreloggedID] = @LabTestPreloggedID)
        OR EXISTS (SELECT 1 FROM [RecommendationWBAcrePasture] WHERE [LabTestPreloggedID] = @LabTestPreloggedID))
    BEGIN
        SET @ErrorMsg = 'The LabTestPrelogged has related details; delete them first.'
        RETURN 1
    END
    DELETE FROM [LabTestGP] WHERE [LabTestPreloggedID] = @LabTestPreloggedID
    DELETE FROM [LabTestPreloggedPaddock] WHERE [LabTestPreloggedID] = @LabTestPreloggedID
    DELETE FROM [RecommendationSoilMatePaddock] WHERE [RecommendationSoilMateID] IN (SELECT [RecommendationSoilMateID] FROM [RecommendationSoilMate] WHERE [LabTestPreloggedID] = @LabTestPreloggedID)
    DELETE FROM [RecommendationWBAcreGrain] WHERE [RecommendationSoilMateID] IN (SELECT [RecommendationSoilMateID] FROM [RecommendationSoilMate] WHERE [LabTestPreloggedID] = @LabTestPreloggedID)
    DELETE FROM [RecommendationWBAcrePasture] WHERE [RecommendationSoilMateID] IN (SELECT [RecommendationSoilMateID] FROM [RecommendationSoilMate] WHERE [LabTestPreloggedID] = @LabTestPreloggedID)
    DELETE FROM [RecommendationSoilMate] WHERE [LabTestPreloggedID] = @LabTestPreloggedID
    DELETE FROM [RecommendationWBAcreGrain] WHERE [LabTestPreloggedID] = @LabTestPreloggedID
    DELETE FROM [RecommendationWBAcrePasture] WHERE [LabTestPreloggedID] = @LabTestPreloggedID
    DELETE FROM [LabTestGP] WHERE [LabTestPreloggedID] IN (SELECT [LabTestPreloggedID] FROM [LabTestPrelogged] WHERE [ParentLabTestPreloggedID] = @LabTestPreloggedID)
    DELETE FROM [LabTestPreloggedPaddock] WHERE [LabTestPreloggedID] IN (SELECT [LabTestPreloggedID] FROM [LabTestPrelogged] WHERE [ParentLabTestPreloggedID] = @LabTestPreloggedID)
    DELETE FROM [RecommendationSoilMatePaddock] WHERE [RecommendationSoilMateID] IN (SELECT [RecommendationSoilMateID] FROM [RecommendationSoilMate] WHERE [LabTestPreloggedID] IN (SELECT [LabTestPreloggedID] FROM [LabTestPrelogged] WHERE [ParentLabTestPreloggedID] = @LabTestPreloggedID))
    DELETE FROM [RecommendationWBAcreGrain] WHERE [RecommendationSoilMateID] IN (SELECT [RecommendationSoilMateID] FROM [RecommendationSoilMate] WHERE [LabTestPreloggedID] IN (SELECT [LabTestPreloggedID] FROM [LabTestPrelogged] WHERE [ParentLabTestPreloggedID] = @LabTestPreloggedID))
    DELETE FROM [RecommendationWBAcrePasture] WHERE [RecommendationSoilMateID] IN (SELECT [RecommendationSoilMateID] FROM [RecommendationSoilMate] WHERE [LabTestPreloggedID] IN (SELECT [LabTestPreloggedID] FROM [LabTestPrelogged] WHERE [ParentLabTestPreloggedID] = @LabTestPreloggedID))
    DELETE FROM [RecommendationSoilMate] WHERE [LabTestPreloggedID] IN (SELECT [LabTestPreloggedID] FROM [LabTestPrelogged] WHERE [ParentLabTestPreloggedID] = @LabTestPreloggedID)
    DELETE FROM [RecommendationWBAcreGrain] WHERE [LabTestPreloggedID] IN (SELECT [LabTestPreloggedID] FROM [LabTestPrelogged] WHERE [ParentLabTestPreloggedID] = @LabTestPreloggedID)
    DELETE FROM [RecommendationWBAcrePasture] WHERE [LabTestPreloggedID] IN (SELECT [LabTestPreloggedID] FROM [LabTestPrelogged] WHERE [ParentLabTestPreloggedID] = @LabTestPreloggedID)
    DELETE FROM [LabTestPrelogged] WHERE [ParentLabTestPreloggedID] = @LabTestPreloggedID
    DELETE FROM [LabTestPrelogged] WHERE [LabTestPreloggedID] = @LabTestPreloggedID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_ManagementZone_Delete]
    @ManagementZoneID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF ISNULL(@ForceDelete, 0) = 0 AND (EXISTS (SELECT 1 FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID))
    BEGIN
        SET @ErrorMsg = 'The ManagementZone has related details; delete them first.'
        RETURN 1
    END
    DELETE FROM [LabTestAnalyte] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID))
    DELETE FROM [LabTestRALTEVIA] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID))
    DELETE FROM [LabTestRALTEVIASoil] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID))
    DELETE FROM [LabTestRALTEVIAPlant] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID))
    DELETE FROM [RecommendationEvaluationAnalyte] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID)))
    DELETE FROM [RecommendationEvaluationCSBPBNSSoil] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID)))
    DELETE FROM [RecommendationEvaluationRALTEVIALime] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID)))
    DELETE FROM [RecommendationEvaluationRyegrassNSLink] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID)))
    DELETE FROM [RecommendationBlendRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID)))
    DELETE FROM [RecommendationBlendActualRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID)))
    DELETE FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID))
    UPDATE [LabTestPrelogged] SET [LabTestID] = NULL WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID))
    DELETE FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID)
    DELETE FROM [RecommendationEvaluationAnalyte] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID))
    DELETE FROM [RecommendationEvaluationCSBPBNSSoil] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID))
    DELETE FROM [RecommendationEvaluationRALTEVIALime] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID))
    DELETE FROM [RecommendationEvaluationRyegrassNSLink] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID))
    DELETE FROM [RecommendationBlendRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID))
    DELETE FROM [RecommendationBlendActualRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID))
    DELETE FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID)
    UPDATE [LabTestPrelogged] SET [PaddockSectionID] = NULL WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID)
    DELETE FROM [PaddockSection] WHERE [ManagementZoneID] = @ManagementZoneID
    DELETE FROM [ManagementZone] WHERE [ManagementZoneID] = @ManagementZoneID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Organisation_Delete]
    @OrganisationID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF ISNULL(@ForceDelete, 0) = 0 AND (EXISTS (SELECT 1 FROM [Farm] WHERE [OrganisationID] = @OrganisationID)
        OR EXISTS (SELECT 1 FROM [OrganisationReference] WHERE [OrganisationID] = @OrganisationID))
    BEGIN
        SET @ErrorMsg = 'The Organisation has related details; delete them first.'
        RETURN 1
    END
    DELETE FROM [LabTestAnalyte] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID)))))
    DELETE FROM [LabTestRALTEVIA] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID)))))
    DELETE FROM [LabTestRALTEVIASoil] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID)))))
    DELETE FROM [LabTestRALTEVIAPlant] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID)))))
    DELETE FROM [RecommendationEvaluationAnalyte] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID))))))
    DELETE FROM [RecommendationEvaluationCSBPBNSSoil] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID))))))
    DELETE FROM [RecommendationEvaluationRALTEVIALime] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID))))))
    DELETE FROM [RecommendationEvaluationRyegrassNSLink] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID))))))
    DELETE FROM [RecommendationBlendRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID))))))
    DELETE FROM [RecommendationBlendActualRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID))))))
    DELETE FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID)))))
    UPDATE [LabTestPrelogged] SET [LabTestID] = NULL WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID)))))
    DELETE FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID))))
    DELETE FROM [RecommendationEvaluationAnalyte] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID)))))
    DELETE FROM [RecommendationEvaluationCSBPBNSSoil] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID)))))
    DELETE FROM [RecommendationEvaluationRALTEVIALime] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID)))))
    DELETE FROM [RecommendationEvaluationRyegrassNSLink] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID)))))
    DELETE FROM [RecommendationBlendRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID)))))
    DELETE FROM [RecommendationBlendActualRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID)))))
    DELETE FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID))))
    UPDATE [LabTestPrelogged] SET [PaddockSectionID] = NULL WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID))))
    DELETE FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID)))
    DELETE FROM [ManagementZone] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID))
    DELETE FROM [PaddockPlan] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID))
    DELETE FROM [LabTestPreloggedPaddock] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID))
    DELETE FROM [RecommendationSoilMatePaddock] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID))
    DELETE FROM [Cot_DayDegree] WHERE [PaddockID] IN (SELECT [PaddockID] FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID))
    DELETE FROM [Paddock] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID)
    DELETE FROM [GrowingSeasonComment] WHERE [FarmID] IN (SELECT [FarmID] FROM [Farm] WHERE [OrganisationID] = @OrganisationID)
    DELETE FROM [Farm] WHERE [OrganisationID] = @OrganisationID
    DELETE FROM [OrganisationReference] WHERE [OrganisationID] = @OrganisationID
    DELETE FROM [Organisation] WHERE [OrganisationID] = @OrganisationID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_OrganisationReference_Delete]
    @OrganisationReferenceID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    DELETE FROM [OrganisationReference] WHERE [OrganisationReferenceID] = @OrganisationReferenceID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_OtherBlend_Delete]
    @OtherBlendID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF EXISTS (SELECT 1 FROM [RecommendationBlend] WHERE [OtherBlendID] = @OtherBlendID)
    BEGIN
        SET @ErrorMsg = 'The OtherBlend is used by a recommendation and cannot be deleted.'
        RETURN 1
    END
    IF EXISTS (SELECT 1 FROM [RecommendationBlendActual] WHERE [OtherBlendID] = @OtherBlendID)
    BEGIN
        SET @ErrorMsg = 'The OtherBlend is used by a recommendation and cannot be deleted.'
        RETURN 1
    END
    DELETE FROM [OtherBlendNutrient] WHERE [OtherBlendID] = @OtherBlendID
    DELETE FROM [OtherBlend] WHERE [OtherBlendID] = @OtherBlendID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Paddock_Delete]
    @PaddockID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF ISNULL(@ForceDelete, 0) = 0 AND (EXISTS (SELECT 1 FROM [ManagementZone] WHERE [PaddockID] = @PaddockID)
        OR EXISTS (SELECT 1 FROM [PaddockPlan] WHERE [PaddockID] = @PaddockID)
        OR EXISTS (SELECT 1 FROM [LabTestPreloggedPaddock] WHERE [PaddockID] = @PaddockID)
        OR EXISTS (SELECT 1 FROM [RecommendationSoilMatePaddock] WHERE [PaddockID] = @PaddockID)
        OR EXISTS (SELECT 1 FROM [Cot_DayDegree] WHERE [PaddockID] = @PaddockID))
    BEGIN
        SET @ErrorMsg = 'The Paddock has related details; delete them first.'
        RETURN 1
    END
    DELETE FROM [LabTestAnalyte] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID)))
    DELETE FROM [LabTestRALTEVIA] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID)))
    DELETE FROM [LabTestRALTEVIASoil] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID)))
    DELETE FROM [LabTestRALTEVIAPlant] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID)))
    DELETE FROM [RecommendationEvaluationAnalyte] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID))))
    DELETE FROM [RecommendationEvaluationCSBPBNSSoil] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID))))
    DELETE FROM [RecommendationEvaluationRALTEVIALime] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID))))
    DELETE FROM [RecommendationEvaluationRyegrassNSLink] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID))))
    DELETE FROM [RecommendationBlendRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID))))
    DELETE FROM [RecommendationBlendActualRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID))))
    DELETE FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID)))
    UPDATE [LabTestPrelogged] SET [LabTestID] = NULL WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID)))
    DELETE FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID))
    DELETE FROM [RecommendationEvaluationAnalyte] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID)))
    DELETE FROM [RecommendationEvaluationCSBPBNSSoil] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID)))
    DELETE FROM [RecommendationEvaluationRALTEVIALime] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID)))
    DELETE FROM [RecommendationEvaluationRyegrassNSLink] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID)))
    DELETE FROM [RecommendationBlendRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID)))
    DELETE FROM [RecommendationBlendActualRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID)))
    DELETE FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID))
    UPDATE [LabTestPrelogged] SET [PaddockSectionID] = NULL WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID))
    DELETE FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [PaddockID] = @PaddockID)
    DELETE FROM [ManagementZone] WHERE [PaddockID] = @PaddockID
    DELETE FROM [PaddockPlan] WHERE [PaddockID] = @PaddockID
    DELETE FROM [LabTestPreloggedPaddock] WHERE [PaddockID] = @PaddockID
    DELETE FROM [RecommendationSoilMatePaddock] WHERE [PaddockID] = @PaddockID
    DELETE FROM [Cot_DayDegree] WHERE [PaddockID] = @PaddockID
    DELETE FROM [Paddock] WHERE [PaddockID] = @PaddockID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_PaddockSection_Delete]
    @PaddockSectionID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF ISNULL(@ForceDelete, 0) = 0 AND (EXISTS (SELECT 1 FROM [LabTest] WHERE [PaddockSectionID] = @PaddockSectionID)
        OR EXISTS (SELECT 1 FROM [RecommendationEvaluation] WHERE [PaddockSectionID] = @PaddockSectionID)
        OR EXISTS (SELECT 1 FROM [LabTestPrelogged] WHERE [PaddockSectionID] = @PaddockSectionID))
    BEGIN
        SET @ErrorMsg = 'The PaddockSection has related details; delete them first.'
        RETURN 1
    END
    DELETE FROM [LabTestAnalyte] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] = @PaddockSectionID)
    DELETE FROM [LabTestRALTEVIA] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] = @PaddockSectionID)
    DELETE FROM [LabTestRALTEVIASoil] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] = @PaddockSectionID)
    DELETE FROM [LabTestRALTEVIAPlant] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] = @PaddockSectionID)
    DELETE FROM [RecommendationEvaluationAnalyte] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] = @PaddockSectionID))
    DELETE FROM [RecommendationEvaluationCSBPBNSSoil] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] = @PaddockSectionID))
    DELETE FROM [RecommendationEvaluationRALTEVIALime] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] = @PaddockSectionID))
    DELETE FROM [RecommendationEvaluationRyegrassNSLink] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] = @PaddockSectionID))
    DELETE FROM [RecommendationBlendRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] = @PaddockSectionID))
    DELETE FROM [RecommendationBlendActualRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] = @PaddockSectionID))
    DELETE FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] = @PaddockSectionID)
    UPDATE [LabTestPrelogged] SET [LabTestID] = NULL WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] = @PaddockSectionID)
    DELETE FROM [LabTest] WHERE [PaddockSectionID] = @PaddockSectionID
    DELETE FROM [RecommendationEvaluationAnalyte] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] = @PaddockSectionID)
    DELETE FROM [RecommendationEvaluationCSBPBNSSoil] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] = @PaddockSectionID)
    DELETE FROM [RecommendationEvaluationRALTEVIALime] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] = @PaddockSectionID)
    DELETE FROM [RecommendationEvaluationRyegrassNSLink] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] = @PaddockSectionID)
    DELETE FROM [RecommendationBlendRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] = @PaddockSectionID)
    DELETE FROM [RecommendationBlendActualRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] = @PaddockSectionID)
    DELETE FROM [RecommendationEvaluation] WHERE [PaddockSectionID] = @PaddockSectionID
    UPDATE [LabTestPrelogged] SET [PaddockSectionID] = NULL WHERE [PaddockSectionID] = @PaddockSectionID
    DELETE FROM [PaddockSection] WHERE [PaddockSectionID] = @PaddockSectionID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Recommendation_Delete]
    @RecommendationID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    DELETE FROM [RecommendationEvaluationAnalyte] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [RecommendationID] = @RecommendationID)
    DELETE FROM [RecommendationEvaluationCSBPBNSSoil] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [RecommendationID] = @RecommendationID)
    DELETE FROM [RecommendationEvaluationRALTEVIALime] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [RecommendationID] = @RecommendationID)
    DELETE FROM [RecommendationEvaluationRyegrassNSLink] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [RecommendationID] = @RecommendationID)
    DELETE FROM [RecommendationBlendRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [RecommendationID] = @RecommendationID)
    DELETE FROM [RecommendationBlendActualRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [RecommendationID] = @RecommendationID)
    DELETE FROM [RecommendationEvaluation] WHERE [RecommendationID] = @RecommendationID
    DELETE FROM [RecommendationBlendRate] WHERE [RecommendationBlendID] IN (SELECT [RecommendationBlendID] FROM [RecommendationBlend] WHERE [RecommendationID] = @RecommendationID)
    DELETE FROM [RecommendationBlend] WHERE [RecommendationID] = @RecommendationID
    DELETE FROM [RecommendationBlendActualRate] WHERE [RecommendationBlendActualID] IN (SELECT [RecommendationBlendActualID] FROM [RecommendationBlendActual] WHERE [RecommendationID] = @RecommendationID)
    DELETE FROM [RecommendationBlendActual] WHERE [RecommendationID] = @RecommendationID
    DELETE FROM [RecommendationRALTEVIA] WHERE [RecommendationID] = @RecommendationID
    DELETE FROM [RecommendationSoilMatePaddock] WHERE [RecommendationSoilMateID] IN (SELECT [RecommendationSoilMateID] FROM [RecommendationSoilMate] WHERE [RecommendationID] = @RecommendationID)
    DELETE FROM [RecommendationWBAcreGrain] WHERE [RecommendationSoilMateID] IN (SELECT [RecommendationSoilMateID] FROM [RecommendationSoilMate] WHERE [RecommendationID] = @RecommendationID)
    DELETE FROM [RecommendationWBAcrePasture] WHERE [RecommendationSoilMateID] IN (SELECT [RecommendationSoilMateID] FROM [RecommendationSoilMate] WHERE [RecommendationID] = @RecommendationID)
    DELETE FROM [RecommendationSoilMate] WHERE [RecommendationID] = @RecommendationID
    DELETE FROM [AdviserRecommendation] WHERE [RecommendationID] = @RecommendationID
    DELETE FROM [RecommendationBlendGeneric] WHERE [RecommendationID] = @RecommendationID
    DELETE FROM [Recommendation] WHERE [RecommendationID] = @RecommendationID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationBlend_Delete]
    @RecommendationBlendID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    DELETE FROM [RecommendationBlendRate] WHERE [RecommendationBlendID] = @RecommendationBlendID
    DELETE FROM [RecommendationBlend] WHERE [RecommendationBlendID] = @RecommendationBlendID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationBlendActual_Delete]
    @RecommendationBlendActualID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    DELETE FROM [RecommendationBlendActualRate] WHERE [RecommendationBlendActualID] = @RecommendationBlendActualID
    DELETE FROM [RecommendationBlendActual] WHERE [RecommendationBlendActualID] = @RecommendationBlendActualID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationEvaluationRyegrassNSLink_Delete]
    @RecommendationEvaluationRyegrassNSLinkID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    DELETE FROM [RecommendationEvaluationRyegrassNSLink] WHERE [RecommendationEvaluationRyegrassNSLinkID] = @RecommendationEvaluationRyegrassNSLinkID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationGroup_Delete]
    @RecommendationGroupID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF ISNULL(@ForceDelete, 0) = 0 AND (EXISTS (SELECT 1 FROM [Recommendation] WHERE [RecommendationGroupID] = @RecommendationGroupID))
    BEGIN
        SET @ErrorMsg = 'The RecommendationGroup has related details; delete them first.'
        RETURN 1
    END
    UPDATE [Recommendation] SET [RecommendationGroupID] = NULL WHERE [RecommendationGroupID] = @RecommendationGroupID
    DELETE FROM [RecommendationGroup] WHERE [RecommendationGroupID] = @RecommendationGroupID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationSoilMate_Delete]
    @RecommendationSoilMateID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF ISNULL(@ForceDelete, 0) = 0 AND (EXISTS (SELECT 1 FROM [RecommendationSoilMatePaddock] WHERE [RecommendationSoilMateID] = @RecommendationSoilMateID)
        OR EXISTS (SELECT 1 FROM [RecommendationWBAcreGrain] WHERE [RecommendationSoilMateID] = @RecommendationSoilMateID)
        OR EXISTS (SELECT 1 FROM [RecommendationWBAcrePasture] WHERE [RecommendationSoilMateID] = @RecommendationSoilMateID))
    BEGIN
        SET @ErrorMsg = 'The RecommendationSoilMate has related details; delete them first.'
        RETURN 1
    END
    DELETE FROM [RecommendationSoilMatePaddock] WHERE [RecommendationSoilMateID] = @RecommendationSoilMateID
    DELETE FROM [RecommendationWBAcreGrain] WHERE [RecommendationSoilMateID] = @RecommendationSoilMateID
    DELETE FROM [RecommendationWBAcrePasture] WHERE [RecommendationSoilMateID] = @RecommendationSoilMateID
    DELETE FROM [RecommendationSoilMate] WHERE [RecommendationSoilMateID] = @RecommendationSoilMateID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_SeasonYear_Delete]
    @SeasonYearID int = NULL,
    @ForceDelete bit = 0,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF ISNULL(@ForceDelete, 0) = 0 AND (EXISTS (SELECT 1 FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID)
        OR EXISTS (SELECT 1 FROM [PaddockPlan] WHERE [SeasonYearID] = @SeasonYearID)
        OR EXISTS (SELECT 1 FROM [GrowingSeasonComment] WHERE [SeasonYearID] = @SeasonYearID))
    BEGIN
        SET @ErrorMsg = 'The SeasonYear has related details; delete them first.'
        RETURN 1
    END
    DELETE FROM [LabTestAnalyte] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID)))
    DELETE FROM [LabTestRALTEVIA] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID)))
    DELETE FROM [LabTestRALTEVIASoil] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID)))
    DELETE FROM [LabTestRALTEVIAPlant] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID)))
    DELETE FROM [RecommendationEvaluationAnalyte] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID))))
    DELETE FROM [RecommendationEvaluationCSBPBNSSoil] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID))))
    DELETE FROM [RecommendationEvaluationRALTEVIALime] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID))))
    DELETE FROM [RecommendationEvaluationRyegrassNSLink] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID))))
    DELETE FROM [RecommendationBlendRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID))))
    DELETE FROM [RecommendationBlendActualRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID))))
    DELETE FROM [RecommendationEvaluation] WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID)))
    UPDATE [LabTestPrelogged] SET [LabTestID] = NULL WHERE [LabTestID] IN (SELECT [LabTestID] FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID)))
    DELETE FROM [LabTest] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID))
    DELETE FROM [RecommendationEvaluationAnalyte] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID)))
    DELETE FROM [RecommendationEvaluationCSBPBNSSoil] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID)))
    DELETE FROM [RecommendationEvaluationRALTEVIALime] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID)))
    DELETE FROM [RecommendationEvaluationRyegrassNSLink] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID)))
    DELETE FROM [RecommendationBlendRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID)))
    DELETE FROM [RecommendationBlendActualRate] WHERE [RecommendationEvaluationID] IN (SELECT [RecommendationEvaluationID] FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID)))
    DELETE FROM [RecommendationEvaluation] WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID))
    UPDATE [LabTestPrelogged] SET [PaddockSectionID] = NULL WHERE [PaddockSectionID] IN (SELECT [PaddockSectionID] FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID))
    DELETE FROM [PaddockSection] WHERE [ManagementZoneID] IN (SELECT [ManagementZoneID] FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID)
    DELETE FROM [ManagementZone] WHERE [SeasonYearID] = @SeasonYearID
    DELETE FROM [PaddockPlan] WHERE [SeasonYearID] = @SeasonYearID
    DELETE FROM [GrowingSeasonComment] WHERE [SeasonYearID] = @SeasonYearID
    DELETE FROM [SeasonYear] WHERE [SeasonYearID] = @SeasonYearID
    RETURN 0
END
GO

-- Other procedures

CREATE PROCEDURE [dbo].[sp_Adviser_SetActiveFlag]
    @AdviserID int = NULL,
    @Active bit = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    UPDATE [Adviser] SET [Active] = ISNULL(@Active, 0), [DateModified] = getdate() WHERE [AdviserID] = @AdviserID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserApplicationComment_UpdateFavourite]
    @ApplicationCommentID int = NULL,
    @Flag bit = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF ISNULL(@Flag, 0) = 1
    BEGIN
        IF NOT EXISTS (SELECT 1 FROM [AdviserApplicationComment] WHERE [ApplicationCommentID] = @ApplicationCommentID)
            INSERT INTO [AdviserApplicationComment] ([ApplicationCommentID]) VALUES (@ApplicationCommentID)
    END
    ELSE
    BEGIN
        DELETE FROM [AdviserApplicationComment] WHERE [ApplicationCommentID] = @ApplicationCommentID
    END
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserTimingComment_UpdateFavourite]
    @TimingCommentID int = NULL,
    @Flag bit = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF ISNULL(@Flag, 0) = 1
    BEGIN
        IF NOT EXISTS (SELECT 1 FROM [AdviserTimingComment] WHERE [TimingCommentID] = @TimingCommentID)
            INSERT INTO [AdviserTimingComment] ([TimingCommentID]) VALUES (@TimingCommentID)
    END
    ELSE
    BEGIN
        DELETE FROM [AdviserTimingComment] WHERE [TimingCommentID] = @TimingCommentID
    END
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserComment_UpdateFavourite]
    @AdviserCommentID int = NULL,
    @Favourite bit = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    UPDATE [AdviserComment] SET [Favourite] = ISNULL(@Favourite, 0), [DateModified] = getdate() WHERE [AdviserCommentID] = @AdviserCommentID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserEvaluation_UpdateFavourite]
    @AdviserID int = NULL,
    @EvaluationID int = NULL,
    @Flag bit = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF ISNULL(@Flag, 0) = 1
    BEGIN
        IF NOT EXISTS (SELECT 1 FROM [AdviserEvaluation] WHERE [AdviserID] = @AdviserID AND [EvaluationID] = @EvaluationID)
            INSERT INTO [AdviserEvaluation] ([AdviserID], [EvaluationID]) VALUES (@AdviserID, @EvaluationID)
    END
    ELSE
    BEGIN
        DELETE FROM [AdviserEvaluation] WHERE [AdviserID] = @AdviserID AND [EvaluationID] = @EvaluationID
    END
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserEvaluationModelParameter_UpdateFavourite]
    @AdviserID int = NULL,
    @EvaluationModelParameterID int = NULL,
    @Flag bit = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF ISNULL(@Flag, 0) = 1
    BEGIN
        IF NOT EXISTS (SELECT 1 FROM [AdviserEvaluationModelParameter] WHERE [AdviserID] = @AdviserID AND [EvaluationModelParameterID] = @EvaluationModelParameterID)
            INSERT INTO [AdviserEvaluationModelParameter] ([AdviserID], [EvaluationModelParameterID]) VALUES (@AdviserID, @EvaluationModelParameterID)
    END
    ELSE
    BEGIN
        DELETE FROM [AdviserEvaluationModelParameter] WHERE [AdviserID] = @AdviserID AND [EvaluationModelParameterID] = @EvaluationModelParameterID
    END
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserFPD_Blend_UpdateFavourite]
    @AdviserID int = NULL,
    @FPDBlendID int = NULL,
    @Flag bit = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF ISNULL(@Flag, 0) = 1
    BEGIN
        IF NOT EXISTS (SELECT 1 FROM [AdviserFPD_Blend] WHERE [AdviserID] = @AdviserID AND [FPD_BlendID] = @FPDBlendID)
            INSERT INTO [AdviserFPD_Blend] ([AdviserID], [FPD_BlendID]) VALUES (@AdviserID, @FPDBlendID)
    END
    ELSE
    BEGIN
        DELETE FROM [AdviserFPD_Blend] WHERE [AdviserID] = @AdviserID AND [FPD_BlendID] = @FPDBlendID
    END
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserLocation_UpdateFavourite]
    @AdviserID int = NULL,
    @LocationID int = NULL,
    @Flag bit = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF ISNULL(@Flag, 0) = 1
    BEGIN
        IF NOT EXISTS (SELECT 1 FROM [AdviserLocation] WHERE [AdviserID] = @AdviserID AND [LocationID] = @LocationID)
            INSERT INTO [AdviserLocation] ([AdviserID], [LocationID]) VALUES (@AdviserID, @LocationID)
    END
    ELSE
    BEGIN
        DELETE FROM [AdviserLocation] WHERE [AdviserID] = @AdviserID AND [LocationID] = @LocationID
    END
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_AdviserRecommendation_UpdateFavourite]
    @AdviserID int = NULL,
    @RecommendationID int = NULL,
    @Flag bit = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF ISNULL(@Flag, 0) = 1
    BEGIN
        IF NOT EXISTS (SELECT 1 FROM [AdviserRecommendation] WHERE [AdviserID] = @AdviserID AND [RecommendationID] = @RecommendationID)
            INSERT INTO [AdviserRecommendation] ([AdviserID], [RecommendationID]) VALUES (@AdviserID, @RecommendationID)
    END
    ELSE
    BEGIN
        DELETE FROM [AdviserRecommendation] WHERE [AdviserID] = @AdviserID AND [RecommendationID] = @RecommendationID
    END
    RETURN 0
END
GO

-- Gives an adviser with no application comments a copy of the central default comments.
CREATE PROCEDURE [dbo].[sp_ApplicationComment_DefaultComments]
    @AdviserID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [ApplicationComment] WHERE [AdviserID] = @AdviserID)
    BEGIN
        INSERT INTO [ApplicationComment] ([AdviserID], [ApplicationCommentName], [Abbreviation])
        SELECT @AdviserID, [ApplicationCommentName], [Abbreviation] FROM [Ref_ApplicationComment]
    END
    RETURN 0
END
GO

-- Gives an adviser with no timing comments a copy of the central default comments.
CREATE PROCEDURE [dbo].[sp_TimingComment_DefaultComments]
    @AdviserID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [TimingComment] WHERE [AdviserID] = @AdviserID)
    BEGIN
        INSERT INTO [TimingComment] ([AdviserID], [TimingCommentName], [Abbreviation], [ReportSequence])
        SELECT @AdviserID, [TimingCommentName], [Abbreviation], [ReportSequence] FROM [Ref_TimingComment]
    END
    RETURN 0
END
GO

-- Nutrient analysis of a blend: ingredient share times the ingredient's nutrient content.
CREATE PROCEDURE [dbo].[sp_BlendAnalysisNutrient_Select]
    @BlendID int = NULL
AS
BEGIN
    SELECT bi.[FPDBlendID], ic.[NutrientID], SUM(bi.[IngredientPercent] * ic.[ComponentPercent] / 100) AS [NutrientPercent]
    FROM [FPD_BlendIngredient] bi
    INNER JOIN [FPD_IngredientComponent] ic ON ic.[FPDIngredientID] = bi.[FPDIngredientID]
    WHERE bi.[FPDBlendID] = @BlendID
    GROUP BY bi.[FPDBlendID], ic.[NutrientID]
    ORDER BY ic.[NutrientID]
END
GO

CREATE PROCEDURE [dbo].[sp_BlendAnalysisNutrientDetail_Select]
    @FPDBlendID int = NULL,
    @FPDApplicationTypeID int = NULL
AS
BEGIN
    SELECT ic.[NutrientID], n.[NutrientName], SUM(bi.[IngredientPercent] * ic.[ComponentPercent] / 100) AS [Percent], n.[ApplyUnit]
    FROM [FPD_BlendIngredient] bi
    INNER JOIN [FPD_IngredientComponent] ic ON ic.[FPDIngredientID] = bi.[FPDIngredientID]
    INNER JOIN [Ref_Nutrient] n ON n.[NutrientID] = ic.[NutrientID]
    WHERE bi.[FPDBlendID] = @FPDBlendID
    GROUP BY ic.[NutrientID], n.[NutrientName], n.[ApplyUnit]
    ORDER BY ic.[NutrientID]
END
GO

CREATE PROCEDURE [dbo].[sp_BlendAnalysisAnalysisDetail_Select]
    @FPDBlendID int = NULL,
    @FPDApplicationTypeID int = NULL
AS
BEGIN
    SELECT n.[NutrientName], SUM(bi.[IngredientPercent] * ic.[ComponentPercent] / 100) AS [Percent]
    FROM [FPD_BlendIngredient] bi
    INNER JOIN [FPD_IngredientComponent] ic ON ic.[FPDIngredientID] = bi.[FPDIngredientID]
    INNER JOIN [Ref_Nutrient] n ON n.[NutrientID] = ic.[NutrientID]
    WHERE bi.[FPDBlendID] = @FPDBlendID
    GROUP BY ic.[NutrientID], n.[NutrientName]
    ORDER BY ic.[NutrientID]
END
GO

CREATE PROCEDURE [dbo].[sp_BlendAnalysisIngredientDetail_Select]
    @FPDBlendID int = NULL
AS
BEGIN
    SELECT i.[IngredientName], bi.[IngredientPercent] AS [Percent]
    FROM [FPD_BlendIngredient] bi
    INNER JOIN [FPD_Ingredient] i ON i.[FPDIngredientID] = bi.[FPDIngredientID]
    WHERE bi.[FPDBlendID] = @FPDBlendID
    ORDER BY bi.[IngredientPercent] DESC
END
GO

CREATE PROCEDURE [dbo].[sp_OtherBlendAnalysisNutrient_Select]
    @BlendID int = NULL
AS
BEGIN
    SELECT [OtherBlendID], [NutrientID], [NutrientPercent]
    FROM [OtherBlendNutrient]
    WHERE [OtherBlendID] = @BlendID
    ORDER BY [NutrientID]
END
GO

CREATE PROCEDURE [dbo].[sp_OtherBlendAnalysisNutrientDetail_Select]
    @BlendID int = NULL
AS
BEGIN
    SELECT obn.[NutrientID], n.[NutrientName], obn.[NutrientPercent] AS [Percent], n.[ApplyUnit]
    FROM [OtherBlendNutrient] obn
    INNER JOIN [Ref_Nutrient] n ON n.[NutrientID] = obn.[NutrientID]
    WHERE obn.[OtherBlendID] = @BlendID
    ORDER BY obn.[NutrientID]
END
GO

CREATE PROCEDURE [dbo].[sp_EnterpriseAnalyte_Select]
    @EnterpriseID int = NULL
AS
BEGIN
    SELECT ea.[AnalyteID], a.[Description] AS [Analyte], a.[Unit] AS [AnalyteUnit], ea.[Description], ea.[GraphRangeID], ea.[GraphTypeID],
        ea.[Description] AS [GraphDescription], ea.[NutrientDescription], ea.[SoilHealthDescription], a.[ReportDecimalPlaces],
        ea.[AssociatedAnalyteID], aa.[Description] AS [AnalyteAssociated], aa.[Unit] AS [AnalyteUnitAssociated],
        aa.[Description] AS [AssociatedGraphDescription], aa.[ReportDecimalPlaces] AS [ReportDecimalPlacesAssociated]
    FROM [EnterpriseAnalyte] ea
    INNER JOIN [Ref_Analyte] a ON a.[AnalyteID] = ea.[AnalyteID]
    LEFT JOIN [Ref_Analyte] aa ON aa.[AnalyteID] = ea.[AssociatedAnalyteID]
    LEFT JOIN [Ref_GraphType] gt ON gt.[GraphTypeID] = ea.[GraphTypeID]
    WHERE ea.[EnterpriseID] = @EnterpriseID
    ORDER BY ea.[Sequence], a.[AnalyteOrder]
END
GO

CREATE PROCEDURE [dbo].[sp_EvaluationAnalyteRangeAnalyteStatus_Select]
    @EvaluationID int = NULL,
    @AnalyteID int = NULL
AS
BEGIN
    SELECT CAST(r.[LowerLevel] AS float) AS [LowerLevel], CAST(r.[UpperLevel] AS float) AS [UpperLevel], s.[Description] AS [AnalyteStatus], s.[Rating], ISNULL(r.[Comments], '') AS [Comments]
    FROM [EvaluationAnalyteRange] r
    INNER JOIN [Ref_AnalyteStatus] s ON s.[AnalyteStatusID] = r.[AnalyteStatusID]
    WHERE r.[EvaluationID] = @EvaluationID AND r.[AnalyteID] = @AnalyteID
    ORDER BY r.[LowerLevel]
END
GO

-- The farm @FarmID is merged into @CombinedFarmID: its paddocks move, its growing season comments go.
CREATE PROCEDURE [dbo].[sp_Farm_Combine]
    @FarmID int = NULL,
    @CombinedFarmID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF @FarmID = @CombinedFarmID OR NOT EXISTS (SELECT 1 FROM [Farm] WHERE [FarmID] = @CombinedFarmID)
    BEGIN
        SET @ErrorMsg = 'The farm to combine with was not found.'
        RETURN 1
    END
    UPDATE [Paddock] SET [FarmID] = @CombinedFarmID, [DateModified] = getdate() WHERE [FarmID] = @FarmID
    DELETE FROM [GrowingSeasonComment] WHERE [FarmID] = @FarmID
    DELETE FROM [Farm] WHERE [FarmID] = @FarmID
    RETURN 0
END
GO

-- The paddock @PaddockID is merged into @CombinedPaddockID: its zones, tests and links move, its notes go.
CREATE PROCEDURE [dbo].[sp_Paddock_Combine]
    @PaddockID int = NULL,
    @CombinedPaddockID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF @PaddockID = @CombinedPaddockID OR NOT EXISTS (SELECT 1 FROM [Paddock] WHERE [PaddockID] = @CombinedPaddockID)
    BEGIN
        SET @ErrorMsg = 'The paddock to combine with was not found.'
        RETURN 1
    END
    UPDATE [ManagementZone] SET [PaddockID] = @CombinedPaddockID, [DateModified] = getdate() WHERE [PaddockID] = @PaddockID
    DELETE FROM [PaddockPlan] WHERE [PaddockID] = @PaddockID
    UPDATE [RecommendationSoilMatePaddock] SET [PaddockID] = @CombinedPaddockID WHERE [PaddockID] = @PaddockID
    DELETE FROM [LabTestPreloggedPaddock] WHERE [PaddockID] = @PaddockID
        AND [LabTestPreloggedID] IN (SELECT [LabTestPreloggedID] FROM [LabTestPreloggedPaddock] WHERE [PaddockID] = @CombinedPaddockID)
    UPDATE [LabTestPreloggedPaddock] SET [PaddockID] = @CombinedPaddockID WHERE [PaddockID] = @PaddockID
    DELETE FROM [Cot_DayDegree] WHERE [PaddockID] = @PaddockID
        AND [SampleDate] IN (SELECT [SampleDate] FROM [Cot_DayDegree] WHERE [PaddockID] = @CombinedPaddockID)
    UPDATE [Cot_DayDegree] SET [PaddockID] = @CombinedPaddockID WHERE [PaddockID] = @PaddockID
    DELETE FROM [Paddock] WHERE [PaddockID] = @PaddockID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_Paddock_Move]
    @PaddockID int = NULL,
    @FarmID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    IF NOT EXISTS (SELECT 1 FROM [Farm] WHERE [FarmID] = @FarmID)
    BEGIN
        SET @ErrorMsg = 'The farm to move the paddock to was not found.'
        RETURN 1
    END
    UPDATE [Paddock] SET [FarmID] = @FarmID, [DateModified] = getdate() WHERE [PaddockID] = @PaddockID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_GetFarmFromLabTest]
    @LabTestID int = NULL,
    @FarmID int = NULL OUTPUT,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    SELECT @FarmID = p.[FarmID]
    FROM [LabTest] lt
    INNER JOIN [PaddockSection] ps ON ps.[PaddockSectionID] = lt.[PaddockSectionID]
    INNER JOIN [ManagementZone] mz ON mz.[ManagementZoneID] = ps.[ManagementZoneID]
    INNER JOIN [Paddock] p ON p.[PaddockID] = mz.[PaddockID]
    WHERE lt.[LabTestID] = @LabTestID
    IF @FarmID IS NULL
    BEGIN
        SET @ErrorMsg = 'No farm was found for the lab test.'
        RETURN 1
    END
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_GetFarmFromRecommendation]
    @RecommendationID int = NULL,
    @FarmID int = NULL OUTPUT,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    SELECT TOP 1 @FarmID = p.[FarmID]
    FROM [RecommendationEvaluation] re
    LEFT JOIN [LabTest] lt ON lt.[LabTestID] = re.[LabTestID]
    INNER JOIN [PaddockSection] ps ON ps.[PaddockSectionID] = ISNULL(re.[PaddockSectionID], lt.[PaddockSectionID])
    INNER JOIN [ManagementZone] mz ON mz.[ManagementZoneID] = ps.[ManagementZoneID]
    INNER JOIN [Paddock] p ON p.[PaddockID] = mz.[PaddockID]
    WHERE re.[RecommendationID] = @RecommendationID
    ORDER BY re.[Sequence]
    IF @FarmID IS NULL
    BEGIN
        SET @ErrorMsg = 'No farm was found for the recommendation.'
        RETURN 1
    END
    RETURN 0
END
GO

-- Before a lab test is reloaded from the lab file its stored results are cleared; the reload writes them again.
CREATE PROCEDURE [dbo].[sp_LabTest_ToHistory]
    @LabTestID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    DELETE FROM [LabTestAnalyte] WHERE [LabTestID] = @LabTestID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationToCurrent]
    @RecommendationID int = NULL,
    @ErrorMsg varchar(255) = NULL OUTPUT
AS
BEGIN
    UPDATE [Recommendation] SET [RecommendationStatusID] = 2, [DateModified] = getdate() WHERE [RecommendationID] = @RecommendationID
    RETURN 0
END
GO

CREATE PROCEDURE [dbo].[sp_RecommendationAnalyte_Select]
    @RecommendationID int = NULL
AS
BEGIN
    SELECT DISTINCT a.[AnalyteID], a.[AnalyteTypeID], a.[Description], a.[ReportDecimalPlaces], a.[AnalyteOrder]
    FROM [RecommendationEvaluation] re
    INNER JOIN [RecommendationEvaluationAnalyte] rea ON rea.[RecommendationEvaluationID] = re.[RecommendationEvaluationID]
    INNER JOIN [Ref_Analyte] a ON a.[AnalyteID] = rea.[AnalyteID]
    WHERE re.[RecommendationID] = @RecommendationID
    ORDER BY a.[AnalyteOrder]
END
GO

CREATE PROCEDURE [dbo].[SP_PO_List_Status]
    @Search varchar(50) = NULL
AS
BEGIN
    SELECT lp.[PurchaseOrderNo], l.[LabName], COUNT(lp.[LabTestPreloggedID]) AS [OrderQty],
        COUNT(lp.[LabTestID]) AS [FillQty], MIN(lp.[DateCreated]) AS [poDate]
    FROM [LabTestPrelogged] lp
    LEFT JOIN [Ref_Lab] l ON l.[LabID] = lp.[LabID]
    WHERE lp.[PurchaseOrderNo] IS NOT NULL AND lp.[PurchaseOrderNo] <> ''
        AND (ISNULL(@Search, '') = '' OR lp.[PurchaseOrderNo] LIKE '%' + @Search + '%' OR l.[LabName] LIKE '%' + @Search + '%')
    GROUP BY lp.[PurchaseOrderNo], l.[LabName]
    ORDER BY MIN(lp.[DateCreated]) DESC
END
GO

-- The samples of a purchase order, as sent to the pre-recommendation web service.
CREATE PROCEDURE [dbo].[SP_PO_FOR_PRE_RECOMMENDATION2]
    @PurchaseOrderNo varchar(20) = NULL,
    @AdviserEmail varchar(255) = NULL
AS
BEGIN
    SELECT lp.[PurchaseOrderNo], @AdviserEmail AS [AdviserEmail], lp.[LabTestPreloggedID], lp.[Barcode], lp.[Description],
        tt.[Code] AS [TestCode], l.[LabName], e.[EvaluationName], lp.[SampleDate], lp.[SampleDepthFrom], lp.[SampleDepthTo],
        lp.[TargetYield], lp.[TargetProtein], lp.[LatitudeGPS], lp.[LongitudeGPS]
    FROM [LabTestPrelogged] lp
    LEFT JOIN [TestType] tt ON tt.[TestTypeID] = lp.[TestTypeID]
    LEFT JOIN [Ref_Lab] l ON l.[LabID] = lp.[LabID]
    LEFT JOIN [Evaluation] e ON e.[EvaluationID] = lp.[EvaluationID]
    WHERE lp.[PurchaseOrderNo] = @PurchaseOrderNo
    ORDER BY lp.[Sequence], lp.[LabTestPreloggedID]
END
GO

-- @SeasonYearID is a comma-separated list of SeasonYearIDs.
CREATE PROCEDURE [dbo].[sp_rpt_FarmCropRotation]
    @SeasonYearID varchar(4000) = NULL,
    @PaddockID int = NULL
AS
BEGIN
    SELECT mz.[SeasonYearID] AS [GrowingSeasonID], ps.[PaddockSectionID], ps.[PaddockSectionName],
        ISNULL(c.[Description], '') + ' ' + ISNULL(ps.[CropVariety], '') AS [PaddockSectionCropVariety], ps.[Area]
    FROM [ManagementZone] mz
    INNER JOIN [PaddockSection] ps ON ps.[ManagementZoneID] = mz.[ManagementZoneID]
    LEFT JOIN [Ref_Crop] c ON c.[CropID] = ps.[CropID]
    WHERE mz.[PaddockID] = @PaddockID
        AND ',' + REPLACE(@SeasonYearID, ' ', '') + ',' LIKE '%,' + CONVERT(varchar(20), mz.[SeasonYearID]) + ',%'
    ORDER BY mz.[SeasonYearID], ps.[PaddockSectionName]
END
GO

CREATE PROCEDURE [dbo].[sp_rpt_FarmCropRotation_PaddockInfo]
    @SeasonYearIDs varchar(4000) = NULL,
    @FarmID int = NULL
AS
BEGIN
    SELECT DISTINCT p.[PaddockID], p.[PaddockName], p.[Area] AS [PaddockArea]
    FROM [Paddock] p
    INNER JOIN [ManagementZone] mz ON mz.[PaddockID] = p.[PaddockID]
    WHERE p.[FarmID] = @FarmID
        AND ',' + REPLACE(@SeasonYearIDs, ' ', '') + ',' LIKE '%,' + CONVERT(varchar(20), mz.[SeasonYearID]) + ',%'
    ORDER BY p.[PaddockName]
END
GO

CREATE PROCEDURE [dbo].[sp_rpt_FarmPlanning_FertilizerPlanning_PaddockInfo]
    @SeasonYearID int = NULL,
    @FarmID int = NULL
AS
BEGIN
    -- Paddocks of the farm with a management zone or a paddock plan in the season.
    SELECT p.[PaddockID], p.[PaddockName], p.[Area] AS [PaddockArea]
    FROM [Paddock] p
    WHERE p.[FarmID] = @FarmID
        AND (EXISTS (SELECT 1 FROM [ManagementZone] mz WHERE mz.[PaddockID] = p.[PaddockID] AND mz.[SeasonYearID] = @SeasonYearID)
            OR EXISTS (SELECT 1 FROM [PaddockPlan] pp WHERE pp.[PaddockID] = p.[PaddockID] AND pp.[SeasonYearID] = @SeasonYearID))
    ORDER BY p.[PaddockName]
END
GO

-- The plan comment (RTF) typed for each paddock of the farm in the season.
CREATE PROCEDURE [dbo].[sp_rpt_FarmPlanning_PaddockPlan]
    @SeasonYearID int = NULL,
    @FarmID int = NULL
AS
BEGIN
    SELECT p.[PaddockID], p.[PaddockName], pp.[Comment]
    FROM [PaddockPlan] pp
    INNER JOIN [Paddock] p ON p.[PaddockID] = pp.[PaddockID]
    WHERE p.[FarmID] = @FarmID AND pp.[SeasonYearID] = @SeasonYearID AND pp.[Comment] IS NOT NULL
    ORDER BY p.[PaddockName]
END
GO

CREATE PROCEDURE [dbo].[sp_rpt_FarmPlanning_FertilizerPlanning_PaddockCropInfo]
    @SeasonYearID int = NULL,
    @PaddockID int = NULL
AS
BEGIN
    SELECT ISNULL(c.[Description], ps.[CropOther]) AS [CropName], ps.[CropVariety], SUM(ps.[Area]) AS [AreaPerCrop]
    FROM [ManagementZone] mz
    INNER JOIN [PaddockSection] ps ON ps.[ManagementZoneID] = mz.[ManagementZoneID]
    LEFT JOIN [Ref_Crop] c ON c.[CropID] = ps.[CropID]
    WHERE mz.[PaddockID] = @PaddockID AND mz.[SeasonYearID] = @SeasonYearID
    GROUP BY ISNULL(c.[Description], ps.[CropOther]), ps.[CropVariety]
END
GO

-- Rates of one product (FPD blend or other blend) at one timing on the sections of a paddock in a season.
CREATE PROCEDURE [dbo].[sp_rpt_FarmPlanning_FertilizerPlanning_ApplicationPaddockSectionInfo]
    @SeasonYearID int = NULL,
    @PaddockID int = NULL,
    @FPDBlendID int = NULL,
    @OtherBlendID int = NULL,
    @TimingCommentID int = NULL
AS
BEGIN
    SELECT ps.[PaddockSectionName], rbr.[Rate], rb.[FPDApplicationTypeID]
    FROM [RecommendationBlend] rb
    INNER JOIN [Recommendation] r ON r.[RecommendationID] = rb.[RecommendationID]
    INNER JOIN [RecommendationBlendRate] rbr ON rbr.[RecommendationBlendID] = rb.[RecommendationBlendID]
    INNER JOIN [RecommendationEvaluation] re ON re.[RecommendationEvaluationID] = rbr.[RecommendationEvaluationID]
    LEFT JOIN [LabTest] lt ON lt.[LabTestID] = re.[LabTestID]
    INNER JOIN [PaddockSection] ps ON ps.[PaddockSectionID] = ISNULL(re.[PaddockSectionID], lt.[PaddockSectionID])
    INNER JOIN [ManagementZone] mz ON mz.[ManagementZoneID] = ps.[ManagementZoneID]
    WHERE mz.[PaddockID] = @PaddockID AND mz.[SeasonYearID] = @SeasonYearID
        AND r.[RecommendationStatusID] = 2
        AND rb.[TimingCommentID] = @TimingCommentID
        AND ((@FPDBlendID IS NOT NULL AND rb.[FPDBlendID] = @FPDBlendID) OR (@OtherBlendID IS NOT NULL AND rb.[OtherBlendID] = @OtherBlendID))
    ORDER BY ps.[PaddockSectionName]
END
GO

-- One row per analyte of the lab test group of @pLabTestID; the group's tests (by Sequence) fill the
-- first (unprefixed, also A_SDF/A_SDT) to sixth (F_) sample columns.
CREATE PROCEDURE [dbo].[SP_Setup_MultiDepth_Report_Data]
    @pLabTestID int = NULL
AS
BEGIN
    DECLARE @LabTestGroupID int
    SELECT @LabTestGroupID = [LabTestGroupID] FROM [LabTest] WHERE [LabTestID] = @pLabTestID
    SELECT a.[AnalyteID],
        a.[Description] AS [Analyte],
        sA.[Code] AS [Code],
        sA.[Barcode] AS [Barcode],
        sA.[ReportRef] AS [ReportRef],
        rA.[ResultValue] AS [ResultValue],
        rA.[ResultText] AS [ResultText],
        sA.[SDF] AS [SDF],
        sA.[SDT] AS [SDT],
        sA.[SDF] AS [A_SDF],
        sA.[SDT] AS [A_SDT],
        sB.[Code] AS [B_Code],
        sB.[Barcode] AS [B_Barcode],
        sB.[ReportRef] AS [B_ReportRef],
        rB.[ResultValue] AS [B_ResultValue],
        rB.[ResultText] AS [B_ResultText],
        sB.[SDF] AS [B_SDF],
        sB.[SDT] AS [B_SDT],
        sC.[Code] AS [C_Code],
        sC.[Barcode] AS [C_Barcode],
        sC.[ReportRef] AS [C_ReportRef],
        rC.[ResultValue] AS [C_ResultValue],
        rC.[ResultText] AS [C_ResultText],
        sC.[SDF] AS [C_SDF],
        sC.[SDT] AS [C_SDT],
        sD.[Code] AS [D_Code],
        sD.[Barcode] AS [D_Barcode],
        sD.[ReportRef] AS [D_ReportRef],
        rD.[ResultValue] AS [D_ResultValue],
        rD.[ResultText] AS [D_ResultText],
        sD.[SDF] AS [D_SDF],
        sD.[SDT] AS [D_SDT],
        sE.[Code] AS [E_Code],
        sE.[Barcode] AS [E_Barcode],
        sE.[ReportRef] AS [E_ReportRef],
        rE.[ResultValue] AS [E_ResultValue],
        rE.[ResultText] AS [E_ResultText],
        sE.[SDF] AS [E_SDF],
        sE.[SDT] AS [E_SDT],
        sF.[Code] AS [F_Code],
        sF.[Barcode] AS [F_Barcode],
        sF.[ReportRef] AS [F_ReportRef],
        rF.[ResultValue] AS [F_ResultValue],
        rF.[ResultText] AS [F_ResultText],
        sF.[SDF] AS [F_SDF],
        sF.[SDT] AS [F_SDT]
    FROM [Ref_Analyte] a
    LEFT JOIN (SELECT lt.[LabTestID], lt.[Barcode], lt.[ReportRef], tt.[Code],
            (SELECT TOP 1 lp.[SampleDepthFrom] FROM [LabTestPrelogged] lp WHERE lp.[LabTestID] = lt.[LabTestID]) AS [SDF],
            (SELECT TOP 1 lp.[SampleDepthTo] FROM [LabTestPrelogged] lp WHERE lp.[LabTestID] = lt.[LabTestID]) AS [SDT]
        FROM [LabTest] lt
        LEFT JOIN [TestType] tt ON tt.[TestTypeID] = lt.[TestTypeID]
        WHERE lt.[LabTestGroupID] = @LabTestGroupID
            AND (SELECT COUNT(*) FROM [LabTest] x WHERE x.[LabTestGroupID] = @LabTestGroupID
                 AND (ISNULL(x.[Sequence], 0) < ISNULL(lt.[Sequence], 0) OR (ISNULL(x.[Sequence], 0) = ISNULL(lt.[Sequence], 0) AND x.[LabTestID] <= lt.[LabTestID]))) = 1) sA ON 1 = 1
    LEFT JOIN [LabTestAnalyte] rA ON rA.[LabTestID] = sA.[LabTestID] AND rA.[AnalyteID] = a.[AnalyteID]
    LEFT JOIN (SELECT lt.[LabTestID], lt.[Barcode], lt.[ReportRef], tt.[Code],
            (SELECT TOP 1 lp.[SampleDepthFrom] FROM [LabTestPrelogged] lp WHERE lp.[LabTestID] = lt.[LabTestID]) AS [SDF],
            (SELECT TOP 1 lp.[SampleDepthTo] FROM [LabTestPrelogged] lp WHERE lp.[LabTestID] = lt.[LabTestID]) AS [SDT]
        FROM [LabTest] lt
        LEFT JOIN [TestType] tt ON tt.[TestTypeID] = lt.[TestTypeID]
        WHERE lt.[LabTestGroupID] = @LabTestGroupID
            AND (SELECT COUNT(*) FROM [LabTest] x WHERE x.[LabTestGroupID] = @LabTestGroupID
                 AND (ISNULL(x.[Sequence], 0) < ISNULL(lt.[Sequence], 0) OR (ISNULL(x.[Sequence], 0) = ISNULL(lt.[Sequence], 0) AND x.[LabTestID] <= lt.[LabTestID]))) = 2) sB ON 1 = 1
    LEFT JOIN [LabTestAnalyte] rB ON rB.[LabTestID] = sB.[LabTestID] AND rB.[AnalyteID] = a.[AnalyteID]
    LEFT JOIN (SELECT lt.[LabTestID], lt.[Barcode], lt.[ReportRef], tt.[Code],
            (SELECT TOP 1 lp.[SampleDepthFrom] FROM [LabTestPrelogged] lp WHERE lp.[LabTestID] = lt.[LabTestID]) AS [SDF],
            (SELECT TOP 1 lp.[SampleDepthTo] FROM [LabTestPrelogged] lp WHERE lp.[LabTestID] = lt.[LabTestID]) AS [SDT]
        FROM [LabTest] lt
        LEFT JOIN [TestType] tt ON tt.[TestTypeID] = lt.[TestTypeID]
        WHERE lt.[LabTestGroupID] = @LabTestGroupID
            AND (SELECT COUNT(*) FROM [LabTest] x WHERE x.[LabTestGroupID] = @LabTestGroupID
                 AND (ISNULL(x.[Sequence], 0) < ISNULL(lt.[Sequence], 0) OR (ISNULL(x.[Sequence], 0) = ISNULL(lt.[Sequence], 0) AND x.[LabTestID] <= lt.[LabTestID]))) = 3) sC ON 1 = 1
    LEFT JOIN [LabTestAnalyte] rC ON rC.[LabTestID] = sC.[LabTestID] AND rC.[AnalyteID] = a.[AnalyteID]
    LEFT JOIN (SELECT lt.[LabTestID], lt.[Barcode], lt.[ReportRef], tt.[Code],
            (SELECT TOP 1 lp.[SampleDepthFrom] FROM [LabTestPrelogged] lp WHERE lp.[LabTestID] = lt.[LabTestID]) AS [SDF],
            (SELECT TOP 1 lp.[SampleDepthTo] FROM [LabTestPrelogged] lp WHERE lp.[LabTestID] = lt.[LabTestID]) AS [SDT]
        FROM [LabTest] lt
        LEFT JOIN [TestType] tt ON tt.[TestTypeID] = lt.[TestTypeID]
        WHERE lt.[LabTestGroupID] = @LabTestGroupID
            AND (SELECT COUNT(*) FROM [LabTest] x WHERE x.[LabTestGroupID] = @LabTestGroupID
                 AND (ISNULL(x.[Sequence], 0) < ISNULL(lt.[Sequence], 0) OR (ISNULL(x.[Sequence], 0) = ISNULL(lt.[Sequence], 0) AND x.[LabTestID] <= lt.[LabTestID]))) = 4) sD ON 1 = 1
    LEFT JOIN [LabTestAnalyte] rD ON rD.[LabTestID] = sD.[LabTestID] AND rD.[AnalyteID] = a.[AnalyteID]
    LEFT JOIN (SELECT lt.[LabTestID], lt.[Barcode], lt.[ReportRef], tt.[Code],
            (SELECT TOP 1 lp.[SampleDepthFrom] FROM [LabTestPrelogged] lp WHERE lp.[LabTestID] = lt.[LabTestID]) AS [SDF],
            (SELECT TOP 1 lp.[SampleDepthTo] FROM [LabTestPrelogged] lp WHERE lp.[LabTestID] = lt.[LabTestID]) AS [SDT]
        FROM [LabTest] lt
        LEFT JOIN [TestType] tt ON tt.[TestTypeID] = lt.[TestTypeID]
        WHERE lt.[LabTestGroupID] = @LabTestGroupID
            AND (SELECT COUNT(*) FROM [LabTest] x WHERE x.[LabTestGroupID] = @LabTestGroupID
                 AND (ISNULL(x.[Sequence], 0) < ISNULL(lt.[Sequence], 0) OR (ISNULL(x.[Sequence], 0) = ISNULL(lt.[Sequence], 0) AND x.[LabTestID] <= lt.[LabTestID]))) = 5) sE ON 1 = 1
    LEFT JOIN [LabTestAnalyte] rE ON rE.[LabTestID] = sE.[LabTestID] AND rE.[AnalyteID] = a.[AnalyteID]
    LEFT JOIN (SELECT lt.[LabTestID], lt.[Barcode], lt.[ReportRef], tt.[Code],
            (SELECT TOP 1 lp.[SampleDepthFrom] FROM [LabTestPrelogged] lp WHERE lp.[LabTestID] = lt.[LabTestID]) AS [SDF],
            (SELECT TOP 1 lp.[SampleDepthTo] FROM [LabTestPrelogged] lp WHERE lp.[LabTestID] = lt.[LabTestID]) AS [SDT]
        FROM [LabTest] lt
        LEFT JOIN [TestType] tt ON tt.[TestTypeID] = lt.[TestTypeID]
        WHERE lt.[LabTestGroupID] = @LabTestGroupID
            AND (SELECT COUNT(*) FROM [LabTest] x WHERE x.[LabTestGroupID] = @LabTestGroupID
                 AND (ISNULL(x.[Sequence], 0) < ISNULL(lt.[Sequence], 0) OR (ISNULL(x.[Sequence], 0) = ISNULL(lt.[Sequence], 0) AND x.[LabTestID] <= lt.[LabTestID]))) = 6) sF ON 1 = 1
    LEFT JOIN [LabTestAnalyte] rF ON rF.[LabTestID] = sF.[LabTestID] AND rF.[AnalyteID] = a.[AnalyteID]
    WHERE a.[AnalyteID] IN (SELECT la.[AnalyteID] FROM [LabTestAnalyte] la INNER JOIN [LabTest] g ON g.[LabTestID] = la.[LabTestID]
        WHERE g.[LabTestGroupID] = @LabTestGroupID)
    ORDER BY a.[AnalyteOrder]
END
GO

-- Products applied on a paddock in a season, by crop cycle and timing (rptFertilizerPlanning.loadApplicationInfo).
CREATE PROCEDURE [dbo].[sp_rpt_FarmPlanning_FertilizerPlanning_ApplicationInfo]
    @SeasonYearID int = NULL,
    @PaddockID int = NULL
AS
BEGIN
    SELECT ISNULL(rb.[Sugar_CropCycleID], 0) AS [Sugar_CropCycleID], rb.[TimingCommentID], tc.[Abbreviation] AS [TimingCommentAbbrev],
        rb.[FPDBlendID], rb.[OtherBlendID], fb.[BlendName], ob.[OtherBlendName], rb.[FPDApplicationTypeID],
        SUM(rbr.[Rate] * ps.[Area]) AS [BlendRateByPaddockSectionArea]
    FROM [RecommendationBlend] rb
    INNER JOIN [Recommendation] r ON r.[RecommendationID] = rb.[RecommendationID]
    INNER JOIN [RecommendationBlendRate] rbr ON rbr.[RecommendationBlendID] = rb.[RecommendationBlendID]
    INNER JOIN [RecommendationEvaluation] re ON re.[RecommendationEvaluationID] = rbr.[RecommendationEvaluationID]
    LEFT JOIN [LabTest] lt ON lt.[LabTestID] = re.[LabTestID]
    INNER JOIN [PaddockSection] ps ON ps.[PaddockSectionID] = ISNULL(re.[PaddockSectionID], lt.[PaddockSectionID])
    INNER JOIN [ManagementZone] mz ON mz.[ManagementZoneID] = ps.[ManagementZoneID]
    LEFT JOIN [TimingComment] tc ON tc.[TimingCommentID] = rb.[TimingCommentID]
    LEFT JOIN [FPD_Blend] fb ON fb.[FPDBlendID] = rb.[FPDBlendID]
    LEFT JOIN [OtherBlend] ob ON ob.[OtherBlendID] = rb.[OtherBlendID]
    WHERE mz.[PaddockID] = @PaddockID AND mz.[SeasonYearID] = @SeasonYearID
        AND r.[RecommendationStatusID] = 2
    GROUP BY ISNULL(rb.[Sugar_CropCycleID], 0), rb.[TimingCommentID], tc.[Abbreviation], tc.[ReportSequence], rb.[FPDBlendID], rb.[OtherBlendID],
        fb.[BlendName], ob.[OtherBlendName], rb.[FPDApplicationTypeID]
    ORDER BY ISNULL(rb.[Sugar_CropCycleID], 0), tc.[ReportSequence]
END
GO

-- Total of each product applied on a farm in a season, by crop cycle (rptProductVolumes.loadProductVolumeInfo).
-- The area is the section's, or its paddock's where the section has none (as getPaddockArea takes it).
CREATE PROCEDURE [dbo].[sp_rpt_FarmPlanning_ProductVolumes]
    @SeasonYearID int = NULL,
    @FarmID int = NULL
AS
BEGIN
    SELECT ISNULL(rb.[Sugar_CropCycleID], 0) AS [Sugar_CropCycleID], ISNULL(fb.[BlendName], ob.[OtherBlendName]) AS [BlendName],
        rb.[FPDApplicationTypeID], SUM(rbr.[Rate] * ISNULL(NULLIF(ps.[Area], 0), p.[Area])) AS [SumBlendRateByPaddockSectionArea]
    FROM [RecommendationBlend] rb
    INNER JOIN [Recommendation] r ON r.[RecommendationID] = rb.[RecommendationID]
    INNER JOIN [RecommendationBlendRate] rbr ON rbr.[RecommendationBlendID] = rb.[RecommendationBlendID]
    INNER JOIN [RecommendationEvaluation] re ON re.[RecommendationEvaluationID] = rbr.[RecommendationEvaluationID]
    LEFT JOIN [LabTest] lt ON lt.[LabTestID] = re.[LabTestID]
    INNER JOIN [PaddockSection] ps ON ps.[PaddockSectionID] = ISNULL(re.[PaddockSectionID], lt.[PaddockSectionID])
    INNER JOIN [ManagementZone] mz ON mz.[ManagementZoneID] = ps.[ManagementZoneID]
    INNER JOIN [Paddock] p ON p.[PaddockID] = mz.[PaddockID]
    LEFT JOIN [FPD_Blend] fb ON fb.[FPDBlendID] = rb.[FPDBlendID]
    LEFT JOIN [OtherBlend] ob ON ob.[OtherBlendID] = rb.[OtherBlendID]
    WHERE p.[FarmID] = @FarmID AND mz.[SeasonYearID] = @SeasonYearID
        AND r.[RecommendationStatusID] = 2
    GROUP BY ISNULL(rb.[Sugar_CropCycleID], 0), ISNULL(fb.[BlendName], ob.[OtherBlendName]), rb.[FPDApplicationTypeID]
    ORDER BY ISNULL(rb.[Sugar_CropCycleID], 0), ISNULL(fb.[BlendName], ob.[OtherBlendName])
END
GO

-- Timing comments used by a farm's applications in a season, by crop cycle (rptTimingComments.SetupDataCollection).
CREATE PROCEDURE [dbo].[sp_rpt_FarmPlanning_TimingComments]
    @SeasonYearID int = NULL,
    @FarmID int = NULL
AS
BEGIN
    SELECT DISTINCT tc.[Abbreviation], tc.[TimingCommentName], ISNULL(cc.[Description], '') AS [CropCycle],
        ISNULL(rb.[Sugar_CropCycleID], 0) AS [Sugar_CropCycleID], tc.[ReportSequence]
    FROM [RecommendationBlend] rb
    INNER JOIN [Recommendation] r ON r.[RecommendationID] = rb.[RecommendationID]
    INNER JOIN [RecommendationBlendRate] rbr ON rbr.[RecommendationBlendID] = rb.[RecommendationBlendID]
    INNER JOIN [RecommendationEvaluation] re ON re.[RecommendationEvaluationID] = rbr.[RecommendationEvaluationID]
    LEFT JOIN [LabTest] lt ON lt.[LabTestID] = re.[LabTestID]
    INNER JOIN [PaddockSection] ps ON ps.[PaddockSectionID] = ISNULL(re.[PaddockSectionID], lt.[PaddockSectionID])
    INNER JOIN [ManagementZone] mz ON mz.[ManagementZoneID] = ps.[ManagementZoneID]
    INNER JOIN [Paddock] p ON p.[PaddockID] = mz.[PaddockID]
    INNER JOIN [TimingComment] tc ON tc.[TimingCommentID] = rb.[TimingCommentID]
    LEFT JOIN [Ref_Sugar_CropCycle] cc ON cc.[Sugar_CropCycleID] = rb.[Sugar_CropCycleID]
    WHERE p.[FarmID] = @FarmID AND mz.[SeasonYearID] = @SeasonYearID
        AND r.[RecommendationStatusID] = 2
    ORDER BY [Sugar_CropCycleID], [ReportSequence]
END
GO
