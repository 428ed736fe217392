-- GARNELIA-WIN database: every table and view, and the rows the programs expect.
-- SqlDatabase.CreateDatabase runs it on a new database.
-- [slaveState].[internalState]: 0 normal, 1 off, 2 connection error, 3 counter.
-- [productiveState]: 1 productive, 2 unproductive, 3 not rated, 4 not defined.

CREATE TABLE [setting] ([Id] INT IDENTITY(1,1) PRIMARY KEY, [databaseId] NVARCHAR(50), [appRevision] NVARCHAR(50),
    [configPassword] NVARCHAR(100), [companyName] NVARCHAR(100), [companyLogo] IMAGE);

-- Settings kept by the WIN service (client settings, XML interface, mail), one value per name.
CREATE TABLE [config] ([name] NVARCHAR(100) PRIMARY KEY, [value] NTEXT);

CREATE TABLE [productiveState] ([id] INT IDENTITY(1,1) PRIMARY KEY, [name] NVARCHAR(50));
CREATE TABLE [colorList] ([rgb] NVARCHAR(8) PRIMARY KEY, [name] NVARCHAR(50));

CREATE TABLE [masterDevice] ([id] INT IDENTITY(1,1) PRIMARY KEY, [macId] NVARCHAR(20), [name] NVARCHAR(100),
    [type] TINYINT DEFAULT 0, [fwrevision] INT DEFAULT 0, [ipAddress] NVARCHAR(50), [useDhcp] BIT DEFAULT 1,
    [tcpPort] INT, [hostname] NVARCHAR(100), [connectPW] NVARCHAR(100), [channelNo] INT, [replacementOrdered] BIT DEFAULT 0);

CREATE TABLE [slaveDevice] ([id] SMALLINT IDENTITY(1,1) PRIMARY KEY, [macId] NVARCHAR(20), [name] NVARCHAR(100),
    [type] TINYINT DEFAULT 0, [masterId] INT DEFAULT 0, [fwrevision] INT DEFAULT 0,
    [productiveOffState] INT DEFAULT 2, [productiveErrorState] INT DEFAULT 2);

CREATE TABLE [slaveState] ([id] INT IDENTITY(1,1) PRIMARY KEY, [name] NVARCHAR(100), [defColor] NVARCHAR(8),
    [defProductive] SMALLINT DEFAULT 4, [defSlavePos] SMALLINT DEFAULT 0, [internalState] SMALLINT DEFAULT 0);

CREATE TABLE [slaveStateRef] ([slaveId] INT, [pos] INT, [blink] BIT, [stateId] INT,
    [color] NVARCHAR(8), [productive] INT DEFAULT 4, PRIMARY KEY ([slaveId], [pos], [blink]));

CREATE TABLE [slaveDeviceTier] ([slaveId] INT, [pos] INT, [isControl] BIT DEFAULT 0,
    PRIMARY KEY ([slaveId], [pos]));

CREATE TABLE [slaveData] ([id] INT IDENTITY(1,1) PRIMARY KEY, [slaveId] INT, [datStart] DATETIME, [datEnd] DATETIME,
    [channel1] INT DEFAULT 0, [channel2] INT DEFAULT 0, [channel3] INT DEFAULT 0, [channel4] INT DEFAULT 0, [error] BIT DEFAULT 0);

CREATE TABLE [currentSlaveState] ([slaveId] INT PRIMARY KEY, [slaveDataId] INT);

CREATE TABLE [configNotifySlaveState] ([slaveId] INT PRIMARY KEY, [notifyStatesTier1] INT DEFAULT 0,
    [notifyStatesTier2] INT DEFAULT 0, [notifyStatesTier3] INT DEFAULT 0, [notifyStatesTier4] INT DEFAULT 0,
    [notifyPopup] BIT DEFAULT 0, [notifyMail] BIT DEFAULT 0);

CREATE TABLE [view] ([id] INT IDENTITY(1,1) PRIMARY KEY, [name] NVARCHAR(100), [number] INT DEFAULT 0,
    [backgroundImage] NVARCHAR(260), [backgroundImageScale] INT DEFAULT 100);

CREATE TABLE [viewSlaves] ([viewId] INT, [slaveId] INT, [x] INT DEFAULT -1, [y] INT DEFAULT -1,
    [displayMode] INT DEFAULT 0, [productiveStyle] INT, [productiveSize] INT DEFAULT 0, PRIMARY KEY ([viewId], [slaveId]));

CREATE TABLE [markerTemplate] ([id] INT IDENTITY(1,1) PRIMARY KEY, [name] NVARCHAR(100), [text] NVARCHAR(255),
    [color] NVARCHAR(8), [displayOrder] INT DEFAULT 0);

CREATE TABLE [slaveStateMarker] ([id] INT IDENTITY(1,1) PRIMARY KEY, [slaveId] INT, [datStart] DATETIME, [datEnd] DATETIME,
    [markerTemplateId] INT, [text] NVARCHAR(255), [color] NVARCHAR(8));

CREATE TABLE [report] ([internalName] NVARCHAR(200) PRIMARY KEY, [definition] NTEXT, [displayName] NVARCHAR(200), [reportType] INT DEFAULT 0);

-- [orderState]: the service's OrderState values; [waitMode]: the wait mode of a start on signal.
CREATE TABLE [order] ([id] INT IDENTITY(1,1) PRIMARY KEY, [number] NVARCHAR(100), [reference] NVARCHAR(100),
    [description] NVARCHAR(255), [slaveId] SMALLINT, [orderState] INT DEFAULT 0, [waitMode] INT DEFAULT 0, [orderTemplateId] INT,
    [piecesPerSignal] DECIMAL(18,4) DEFAULT 1, [timePerSignal] DECIMAL(18,4) DEFAULT 0, [amountCorrection] DECIMAL(18,4) DEFAULT 0,
    [targetBeginTime] DATETIME, [targetEndTime] DATETIME, [targetAmount] DECIMAL(18,4) DEFAULT 0, [targetSetupTime] INT DEFAULT 0,
    [realBeginTime] DATETIME, [realEndTime] DATETIME, [realSignals] INT DEFAULT 0, [realSetupTime] INT DEFAULT 0,
    [autoStopTimeEnabled] BIT DEFAULT 0, [autoStopTime] DATETIME, [autoStopTimeDays] INT DEFAULT 0,
    [autoStopTargetAmount] BIT DEFAULT 0, [counterDataCleared] BIT DEFAULT 0);

CREATE TABLE [orderTemplate] ([id] INT IDENTITY(1,1) PRIMARY KEY, [number] NVARCHAR(100), [reference] NVARCHAR(100),
    [description] NVARCHAR(255), [slaveId] INT, [enabled] BIT DEFAULT 1, [piecesPerSignal] DECIMAL(18,4) DEFAULT 1,
    [timePerSignal] DECIMAL(18,4) DEFAULT 0, [targetAmount] DECIMAL(18,4) DEFAULT 0, [targetSetupTime] INT DEFAULT 0,
    [repeatUntilCount] INT, [repeatUntilDate] DATETIME, [autoStopTimeDays] INT DEFAULT 0);

CREATE TABLE [shift] ([id] INT IDENTITY(1,1) PRIMARY KEY, [name] NVARCHAR(100), [displayOrder] INT DEFAULT 0);
-- Days 1 = Monday ... 7 = Sunday; times as 'HH:mm:ss'.
CREATE TABLE [shiftTime] ([id] INT IDENTITY(1,1) PRIMARY KEY, [shiftId] INT, [startDayOfWeek] INT, [endDayOfWeek] INT,
    [startTime] NVARCHAR(8), [endTime] NVARCHAR(8));
CREATE TABLE [slaveShift] ([id] INT IDENTITY(1,1) PRIMARY KEY, [slaveId] INT, [shiftId] INT, [validFrom] DATETIME, [validTo] DATETIME);

-- The expressions are kept as the service writes them (its XML or JSON of ControlRuleExpression).
CREATE TABLE [controlRule] ([id] INT IDENTITY(1,1) PRIMARY KEY, [name] NVARCHAR(100), [enabled] BIT DEFAULT 1,
    [preferBlink] BIT DEFAULT 0, [solidExpression] NTEXT, [blinkExpression] NTEXT);
CREATE TABLE [controlRuleSwitchTier] ([ruleId] INT, [slaveId] INT, [pos] INT,
    PRIMARY KEY ([ruleId], [slaveId], [pos]));

CREATE VIEW [OrderView] AS SELECT [order].[id], [order].[number], [order].[reference], [order].[description], [order].[slaveId],
    [slaveDevice].[name] AS [slaveName], [order].[orderState],
    CASE WHEN [order].[targetAmount]>0 THEN ([order].[realSignals]*[order].[piecesPerSignal]+[order].[amountCorrection])*100.0/[order].[targetAmount] ELSE 0 END AS [realPercent],
    [order].[realBeginTime], [order].[realEndTime]
    FROM [order] LEFT JOIN [slaveDevice] ON [order].[slaveId]=[slaveDevice].[id];

INSERT INTO [setting] ([databaseId], [appRevision], [configPassword], [companyName]) VALUES (NEWID(), '1.0.0.0', '', '');

INSERT INTO [productiveState] ([id], [name]) VALUES (1, 'Produktiv');
INSERT INTO [productiveState] ([id], [name]) VALUES (2, 'Unproduktiv');
INSERT INTO [productiveState] ([id], [name]) VALUES (3, 'Nicht bewerten');
INSERT INTO [productiveState] ([id], [name]) VALUES (4, 'Nicht festgelegt');

INSERT INTO [colorList] ([rgb], [name]) VALUES ('00FF00', 'Grün');
INSERT INTO [colorList] ([rgb], [name]) VALUES ('FFFF00', 'Gelb');
INSERT INTO [colorList] ([rgb], [name]) VALUES ('FF0000', 'Rot');
INSERT INTO [colorList] ([rgb], [name]) VALUES ('2868FE', 'Blau');
INSERT INTO [colorList] ([rgb], [name]) VALUES ('FFFFFF', 'Weiß');
INSERT INTO [colorList] ([rgb], [name]) VALUES ('FF00FF', 'Ton');
INSERT INTO [colorList] ([rgb], [name]) VALUES ('808080', 'Zähler');
INSERT INTO [colorList] ([rgb], [name]) VALUES ('3D008E', 'Auftragssignal');

INSERT INTO [slaveState] ([name], [defColor], [defProductive], [defSlavePos], [internalState]) VALUES ('Produktion', '00FF00', 1, 1, 0);
INSERT INTO [slaveState] ([name], [defColor], [defProductive], [defSlavePos], [internalState]) VALUES ('Rüsten', 'FFFF00', 2, 2, 0);
INSERT INTO [slaveState] ([name], [defColor], [defProductive], [defSlavePos], [internalState]) VALUES ('Störung', 'FF0000', 2, 3, 0);
INSERT INTO [slaveState] ([name], [defColor], [defProductive], [defSlavePos], [internalState]) VALUES ('Material', '2868FE', 2, 4, 0);
INSERT INTO [slaveState] ([name], [defColor], [defProductive], [defSlavePos], [internalState]) VALUES ('Verbindungsfehler', 'FFFFFF', 2, 0, 2);
INSERT INTO [slaveState] ([name], [defColor], [defProductive], [defSlavePos], [internalState]) VALUES ('Aus', 'FFFFFF', 2, 0, 1);
INSERT INTO [slaveState] ([name], [defColor], [defProductive], [defSlavePos], [internalState]) VALUES ('Zähler', '808080', 3, 0, 3);

-- Orders (006): the schedule and figures of a series order (columns named like OrderTemplateProperties).
ALTER TABLE [orderTemplate] ADD [amountCorrection] DECIMAL(18,4) DEFAULT 0;
ALTER TABLE [orderTemplate] ADD [realSetupTime] INT DEFAULT 0;
ALTER TABLE [orderTemplate] ADD [scheduleEnabled] BIT DEFAULT 0;
ALTER TABLE [orderTemplate] ADD [targetBeginTime] DATETIME;
ALTER TABLE [orderTemplate] ADD [targetEndTime] DATETIME;
ALTER TABLE [orderTemplate] ADD [dayMon] BIT DEFAULT 0;
ALTER TABLE [orderTemplate] ADD [dayTue] BIT DEFAULT 0;
ALTER TABLE [orderTemplate] ADD [dayWed] BIT DEFAULT 0;
ALTER TABLE [orderTemplate] ADD [dayThu] BIT DEFAULT 0;
ALTER TABLE [orderTemplate] ADD [dayFri] BIT DEFAULT 0;
ALTER TABLE [orderTemplate] ADD [daySat] BIT DEFAULT 0;
ALTER TABLE [orderTemplate] ADD [daySun] BIT DEFAULT 0;
ALTER TABLE [orderTemplate] ADD [scheduleBeginDate] DATETIME;
ALTER TABLE [orderTemplate] ADD [scheduleEndDate] DATETIME;
ALTER TABLE [orderTemplate] ADD [autoStopTimeEnabled] BIT DEFAULT 0;
ALTER TABLE [orderTemplate] ADD [autoStopTime] DATETIME;
ALTER TABLE [orderTemplate] ADD [autoStopTargetAmount] BIT DEFAULT 0;
