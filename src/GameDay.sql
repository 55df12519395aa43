-- GameDay database: the 20 tables the program reads and writes, and the configuration rows it
-- reads and only updates. Every key is a GUID made by the program (or a string key); no table
-- uses IDENTITY or a default.

CREATE TABLE [dbo].[pClubs] (
	[ClubID] uniqueidentifier NOT NULL PRIMARY KEY,
	[ClubName] nvarchar(50) NOT NULL,
	[ClubNickName] nvarchar(50) NOT NULL,
	[ClubLocation] nvarchar(50) NOT NULL,
	[ClubColor1] int NULL,
	[ClubColor2] int NULL,
	[ClubColor3] int NULL,
	[ClubColor4] int NULL,
	[ClubColor5] int NULL,
	[ClubGuernsey] image NULL,
	[ClubLogo] image NULL,
	[ClubActive] bit NOT NULL
)
GO

CREATE TABLE [dbo].[pPlayers] (
	[PlayerID] uniqueidentifier NOT NULL PRIMARY KEY,
	[PlayerFullName] nvarchar(150) NOT NULL,
	[PlayerAbbrName] nvarchar(50) NOT NULL,
	[ClubID] uniqueidentifier NOT NULL,
	[PlayerGuernseyNum] int NOT NULL,
	[PlayerActive] bit NOT NULL,
	[PlayerNote] nvarchar(500) NOT NULL,
	[PlayerColour] int NULL,
	[PlayerIsInjured] bit NOT NULL,
	[PlayerGroundThresholdYellow] int NOT NULL,
	[PlayerGroundThresholdRed] int NOT NULL,
	[PlayerBenchThresholdYellow] int NOT NULL,
	[PlayerBenchThresholdGreen] int NOT NULL,
	[PlayerPosition] nvarchar(50) NOT NULL,
	[PlayerProfile] image NULL,
	[PlayerTag] varchar(20) NULL,
	[PlayerDeleted] bit NOT NULL
)
GO

CREATE TABLE [dbo].[pGameDay] (
	[GameDayID] uniqueidentifier NOT NULL PRIMARY KEY,
	[GameDayHomeClub] uniqueidentifier NOT NULL,
	[GameDayOppositionClub] uniqueidentifier NOT NULL,
	[GameDayDate] date NOT NULL,
	[GameDayCurrentQuarter] int NOT NULL,
	[GameDayActive] bit NOT NULL
)
GO

CREATE TABLE [dbo].[pGameDayPlayers] (
	[GameDayPlayerID] uniqueidentifier NOT NULL PRIMARY KEY,
	[GameDayID] uniqueidentifier NOT NULL,
	[ClubID] uniqueidentifier NOT NULL,
	[PlayerID] uniqueidentifier NOT NULL,
	[PlayerFullName] nvarchar(150) NOT NULL,
	[PlayerGuernseyNum] int NOT NULL
)
GO

CREATE TABLE [dbo].[pInjury] (
	[InjuryID] uniqueidentifier NOT NULL PRIMARY KEY,
	[PlayerID] uniqueidentifier NOT NULL,
	[InjuryDateStart] datetime NOT NULL,
	[InjuryDateExpectedRecovery] datetime NOT NULL,
	[InjuryDateActualRecovery] datetime NULL,
	[InjuryNote] nvarchar(500) NOT NULL,
	[InjuryIsActive] bit NOT NULL
)
GO

CREATE TABLE [dbo].[pPlayCall] (
	[PlayCallID] uniqueidentifier NOT NULL PRIMARY KEY,
	[PlayCallDescription] nvarchar(100) NOT NULL,
	[PlayCallIsActive] bit NOT NULL,
	[PlayCallIsCurrent] bit NOT NULL
)
GO

CREATE TABLE [dbo].[pPlayerPositions] (
	[PlayerPositionID] uniqueidentifier NOT NULL PRIMARY KEY,
	[PlayerPositionTitle] nvarchar(50) NOT NULL
)
GO

CREATE TABLE [dbo].[pConfigurations] (
	[pConfigurationKey] nvarchar(50) NOT NULL PRIMARY KEY,
	[pConfigurationValue] nvarchar(500) NOT NULL,
	[pConfigurationDescription] nvarchar(500) NOT NULL
)
GO

CREATE TABLE [dbo].[pRotationSetup] (
	[RotationSetupID] uniqueidentifier NOT NULL PRIMARY KEY,
	[GameDayID] uniqueidentifier NOT NULL,
	[RotationSetupQuarter] int NOT NULL,
	[PlayerID] uniqueidentifier NOT NULL,
	[RotationSetupRow] int NOT NULL,
	[RotationSetupColumn] int NOT NULL,
	[RotationNote] nvarchar(500) NULL,
	[RotationPlayerBench] bit NOT NULL
)
GO

CREATE TABLE [dbo].[tTimeOnGround] (
	[TimeOnGroundID] uniqueidentifier NOT NULL PRIMARY KEY,
	[ClubID] uniqueidentifier NOT NULL,
	[PlayerID] uniqueidentifier NOT NULL,
	[GameDayID] uniqueidentifier NOT NULL,
	[TimeOnGroundClockUpdateTimestamp] datetime2 NOT NULL,
	[TimeOnGroundBenchUpdateTimestamp] datetime2 NOT NULL,
	[TimeOnGroundGameTimeOnField] bigint NOT NULL,
	[TimeOnGroundGameTimeOnBench] bigint NOT NULL,
	[TimeOnGroundQuarterTimeOnField] bigint NOT NULL,
	[TimeOnGroundQuarterTimeOnBench] bigint NOT NULL,
	[TimeOnGroundQuarter1TimeOnField] bigint NULL,
	[TimeOnGroundQuarter1TimeOnBench] bigint NULL,
	[TimeOnGroundQuarter1BenchCount] int NULL,
	[TimeOnGroundQuarter1Interchange] int NULL,
	[TimeOnGroundQuarter2TimeOnField] bigint NULL,
	[TimeOnGroundQuarter2TimeOnBench] bigint NULL,
	[TimeOnGroundQuarter2BenchCount] int NULL,
	[TimeOnGroundQuarter2Interchange] int NULL,
	[TimeOnGroundQuarter3TimeOnField] bigint NULL,
	[TimeOnGroundQuarter3TimeOnBench] bigint NULL,
	[TimeOnGroundQuarter3BenchCount] int NULL,
	[TimeOnGroundQuarter3Interchange] int NULL,
	[TimeOnGroundQuarter4TimeOnField] bigint NULL,
	[TimeOnGroundQuarter4TimeOnBench] bigint NULL,
	[TimeOnGroundQuarter4BenchCount] int NULL,
	[TimeOnGroundQuarter4Interchange] int NULL,
	[TimeOnGroundLastTimeOnBench] bigint NOT NULL,
	[TimeOnGroundCurrentTime] bigint NOT NULL,
	[TimeOnGroundCurrentlyOnBench] bit NOT NULL,
	[TimeOnGroundBenchCount] int NOT NULL,
	[TimeOnGroundInterchange] int NOT NULL,
	[TimeOnGroundHealthState] int NOT NULL,
	[TimeOnGroundFlashingState] int NOT NULL,
	[TimeOnGroundCurrentlyOnBenchLast] bit NOT NULL
)
GO

CREATE TABLE [dbo].[lTimeClockLog] (
	[GameDayClockID] uniqueidentifier NOT NULL PRIMARY KEY,
	[GameDayID] uniqueidentifier NOT NULL,
	[Quarter1Total] int NULL,
	[Quarter1Timeout] int NULL,
	[Quarter2Total] int NULL,
	[Quarter2Timeout] int NULL,
	[Quarter3Total] int NULL,
	[Quarter3Timeout] int NULL,
	[Quarter4Total] int NULL,
	[Quarter4Timeout] int NULL
)
GO

CREATE TABLE [dbo].[lLogRotations] (
	[LogID] uniqueidentifier NOT NULL PRIMARY KEY,
	[LogTimestamp] datetime2 NOT NULL,
	[GameDayID] uniqueidentifier NOT NULL,
	[LogClockTotal] int NOT NULL,
	[LogClockQuarter] int NOT NULL,
	[LogClockTimeout] int NOT NULL,
	[LogCurrentQuarter] int NOT NULL,
	[RotationID] uniqueidentifier NOT NULL,
	[LogRotationRow] int NOT NULL,
	[LogRotationCol] int NOT NULL,
	[LogRotationAction] varchar(20) NOT NULL
)
GO

CREATE TABLE [dbo].[lLogTimeOnGround] (
	[LogID] uniqueidentifier NOT NULL PRIMARY KEY,
	[LogTimestamp] datetime2 NOT NULL,
	[GameDayID] uniqueidentifier NOT NULL,
	[LogClockTotal] int NOT NULL,
	[LogClockQuarter] int NOT NULL,
	[LogClockTimeout] int NOT NULL,
	[LogCurrentQuarter] int NOT NULL,
	[TimeOnGroundID] uniqueidentifier NOT NULL,
	[LogMatchTimeOnField] int NOT NULL,
	[LogMatchTimeOnBench] int NOT NULL,
	[LogQuarterTimeOnField] int NOT NULL,
	[LogQuarterTimeOnBench] int NOT NULL,
	[LogIsOnBench] bit NOT NULL,
	[LogBenchCount] int NOT NULL,
	[LogPlayerState] int NOT NULL,
	[LogPlayerFlashing] int NOT NULL
)
GO

CREATE TABLE [dbo].[lLogMatchUps] (
	[LogID] uniqueidentifier NOT NULL PRIMARY KEY,
	[LogTimestamp] datetime2 NOT NULL,
	[GameDayID] uniqueidentifier NOT NULL,
	[PlayerID] uniqueidentifier NOT NULL,
	[LogClockTotal] int NOT NULL,
	[LogClockQuarter] int NOT NULL,
	[LogClockTimeout] int NOT NULL,
	[LogCurrentQuarter] int NOT NULL,
	[LogRow] int NOT NULL,
	[LogCol] int NOT NULL,
	[LogAction] varchar(20) NOT NULL
)
GO

CREATE TABLE [dbo].[gTimeClock] (
	[TimeClockUpdateTimestamp] datetime2 NOT NULL,
	[TimeClockTotal] bigint NOT NULL,
	[TimeClockTimeout] bigint NOT NULL,
	[TimeClockQuarter] bigint NOT NULL,
	[TimeClockState] varchar(50) NOT NULL,
	[TimeClockConnected] bit NOT NULL,
	[TimeClockSource] varchar(50) NOT NULL
)
GO

CREATE TABLE [dbo].[mMatchup] (
	[MatchupID] uniqueidentifier NOT NULL PRIMARY KEY,
	[MatchupPosition] int NOT NULL,
	[MatchupTag] char(10) NULL
)
GO

CREATE TABLE [dbo].[ScreenHide] (
	[EndPoint] varchar(50) NOT NULL PRIMARY KEY,
	[Hidden] bit NOT NULL
)
GO

CREATE TABLE [dbo].[ScreenHideItems] (
	[ItemID] uniqueidentifier NOT NULL PRIMARY KEY,
	[TemplateID] uniqueidentifier NOT NULL,
	[EndPoint] varchar(50) NOT NULL,
	[Hidden] bit NOT NULL
)
GO

CREATE TABLE [dbo].[ScreenHideTemplates] (
	[TemplateID] uniqueidentifier NOT NULL PRIMARY KEY,
	[TemplateName] varchar(50) NOT NULL,
	[TemplateSortOrder] int NOT NULL
)
GO

CREATE TABLE [dbo].[WebUser] (
	[WebUserID] uniqueidentifier NOT NULL PRIMARY KEY,
	[WebUserName] varchar(50) NOT NULL,
	[WebUserPasswordHash] char(32) NOT NULL,
	[WebUserHome] varchar(100) NOT NULL,
	[WebUserActive] bit NOT NULL,
	[WebUserDescription] varchar(200) NOT NULL
)
GO

-- Configuration rows: the rotation row labels and column switches (frmConfigRotationLabels,
-- frmRotationsBench) and the flash time of the bench displays (frmFullscreenParent).
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'Rotation Label01', N'Bench', N'Label of rotation row 1');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'Rotation Label02', N'Next', N'Label of rotation row 2');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'Rotation Label03', N'Queue 1', N'Label of rotation row 3');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'Rotation Label04', N'Queue 2', N'Label of rotation row 4');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'Rotation Label05', N'Queue 3', N'Label of rotation row 5');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'Rotation Label06', N'Queue 4', N'Label of rotation row 6');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'Rotation Label07', N'Queue 5', N'Label of rotation row 7');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'Rotation Label08', N'Queue 6', N'Label of rotation row 8');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'Rotation Label09', N'Queue 7', N'Label of rotation row 9');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'Rotation Label10', N'Queue 8', N'Label of rotation row 10');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'Rotation Label11', N'Queue 9', N'Label of rotation row 11');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'Rotation Label12', N'Queue 10', N'Label of rotation row 12');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'Rotation Label13', N'Queue 11', N'Label of rotation row 13');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'Rotation Label14', N'Queue 12', N'Label of rotation row 14');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'RotationEnableColumn0', N'True', N'Show rotation column 1');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'RotationEnableColumn1', N'True', N'Show rotation column 2');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'RotationEnableColumn2', N'True', N'Show rotation column 3');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'RotationEnableColumn3', N'True', N'Show rotation column 4');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'RotationEnableColumn4', N'True', N'Show rotation column 5');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'RotationEnableColumn5', N'True', N'Show rotation column 6');
INSERT INTO [dbo].[pConfigurations] ([pConfigurationKey], [pConfigurationValue], [pConfigurationDescription]) VALUES (N'GameModeChangeFlashTime', N'5', N'Seconds the game mode flashes after it changes');
-- The hide state of each bench display's endpoint (frmFullscreenParent, modMain), which the
-- program only updates.
INSERT INTO [dbo].[ScreenHide] ([EndPoint], [Hidden]) VALUES ('BenchTimeOnGround', 0);
INSERT INTO [dbo].[ScreenHide] ([EndPoint], [Hidden]) VALUES ('BenchRotations', 0);
INSERT INTO [dbo].[ScreenHide] ([EndPoint], [Hidden]) VALUES ('BenchMatchups', 0);

-- One hide/show template for the server's Hide and Show buttons: the three bench displays.
INSERT INTO [dbo].[ScreenHideTemplates] ([TemplateID], [TemplateName], [TemplateSortOrder]) VALUES ('6d1f0a52-3c1b-4e57-9a43-0b2c7a1e5d01', 'Bench Displays', 1);
INSERT INTO [dbo].[ScreenHideItems] ([ItemID], [TemplateID], [EndPoint], [Hidden]) VALUES ('6d1f0a52-3c1b-4e57-9a43-0b2c7a1e5d02', '6d1f0a52-3c1b-4e57-9a43-0b2c7a1e5d01', 'BenchTimeOnGround', 1);
INSERT INTO [dbo].[ScreenHideItems] ([ItemID], [TemplateID], [EndPoint], [Hidden]) VALUES ('6d1f0a52-3c1b-4e57-9a43-0b2c7a1e5d03', '6d1f0a52-3c1b-4e57-9a43-0b2c7a1e5d01', 'BenchRotations', 1);
INSERT INTO [dbo].[ScreenHideItems] ([ItemID], [TemplateID], [EndPoint], [Hidden]) VALUES ('6d1f0a52-3c1b-4e57-9a43-0b2c7a1e5d04', '6d1f0a52-3c1b-4e57-9a43-0b2c7a1e5d01', 'BenchMatchups', 1);
INSERT INTO [dbo].[ScreenHideItems] ([ItemID], [TemplateID], [EndPoint], [Hidden]) VALUES ('6d1f0a52-3c1b-4e57-9a43-0b2c7a1e5d05', '6d1f0a52-3c1b-4e57-9a43-0b2c7a1e5d01', 'BenchTimeOnGround', 0);
INSERT INTO [dbo].[ScreenHideItems] ([ItemID], [TemplateID], [EndPoint], [Hidden]) VALUES ('6d1f0a52-3c1b-4e57-9a43-0b2c7a1e5d06', '6d1f0a52-3c1b-4e57-9a43-0b2c7a1e5d01', 'BenchRotations', 0);
INSERT INTO [dbo].[ScreenHideItems] ([ItemID], [TemplateID], [EndPoint], [Hidden]) VALUES ('6d1f0a52-3c1b-4e57-9a43-0b2c7a1e5d07', '6d1f0a52-3c1b-4e57-9a43-0b2c7a1e5d01', 'BenchMatchups', 0);
GO
