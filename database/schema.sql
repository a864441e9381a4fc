-- =============================================================================
-- schema.sql: the product's database schema for Microsoft SQL Server (T-SQL).
--
-- Every table and column that the application's SQL reads or writes, across
-- all projects (App_Code report classes and Utility, the page projects, the libraries),
-- with the types the code implies:
--   * flags the code writes and compares as the text 'TRUE'/'FALSE' (or '1'/'0'
--     text) are character columns; flags read back as Boolean are bit;
--   * numbers the code adds, compares or takes Max() of are int;
--   * dates the code hands over as formatted strings and compares as dates are
--     datetime; TrDate/TrTime style columns that the code joins with + and
--     compares as text stay character columns;
--   * photos and plan images are image; identity keys are IDENTITY(1,1).
-- Tables read by column position (SELECT * then reader(n)) keep that order:
-- Table39 (reader(0..35) = Table39_01..Table39_36, TRcd(31) password days,
-- TRcd(32) login retries) and Table11 (reader(0..2)). Tables filled by an
-- INSERT without a column list or by INSERT ... SELECT * keep the layout those
-- statements need (tblIOOutputGroup; VisitorDetailsTmp = VisitorDetails;
-- tblTempCardHistory and tblTempCard, joined by UNION ALL SELECT *).
--
-- The stored procedures of the report pages are at the end of this file.
-- The tables of the separate FVMS visitor database (vis_*), whose connection string is
-- Table39_42, follow them (the stand-in serves every catalog from this schema).
-- =============================================================================

-- ---------------------------------------------------------------- system ----

CREATE TABLE [dbo].[SystemUser] (
    [UserID] nvarchar(50) NOT NULL PRIMARY KEY,
    [Passwd] nvarchar(50) NULL,
    [Role] nvarchar(100) NULL,
    [RoleLevel] nvarchar(100) NULL,
    [SystemUserAccessNo] varchar(10) NULL,
    [SystemUser_01] varchar(5) NULL,
    [SystemUser_02] varchar(5) NULL,
    [SystemUser_03] varchar(5) NULL,
    [SystemUser_04] varchar(5) NULL,
    [SystemUser_05] varchar(8) NULL,
    [SystemUser_06] varchar(10) NULL
)
GO

CREATE TABLE [dbo].[Table15] (
    [Table15_01] nvarchar(100) NOT NULL PRIMARY KEY,
    [Table15_02] nvarchar(255) NULL,
    [Table15_03] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[Table14] (
    [Table14_01] nvarchar(100) NULL,
    [Table14_02] nvarchar(50) NULL,
    [Table14_03] nvarchar(50) NULL,
    [Table14_04] varchar(5) NULL
)
GO

CREATE TABLE [dbo].[tblAuditTrial] (
    [aDate] datetime NULL,
    [aWorkStation] nvarchar(100) NULL,
    [aUserID] nvarchar(50) NULL,
    [aModule] nvarchar(100) NULL,
    [aFormName] nvarchar(100) NULL,
    [aAction] nvarchar(1000) NULL
)
GO

CREATE TABLE [dbo].[tblGlobalUtility] (
    [tblGlobalUtility_03] varchar(5) NULL,
    [tblGlobalUtility_11] nvarchar(255) NULL,
    [tblGlobalUtility_12] nvarchar(255) NULL,
    [tblGlobalUtility_13] nvarchar(1000) NULL,
    [tblGlobalUtility_14] nvarchar(255) NULL,
    [tblGlobalUtility_15] varchar(5) NULL
)
GO

CREATE TABLE [dbo].[Table39] (
    [Table39_01] nvarchar(255) NULL,
    [Table39_02] nvarchar(255) NULL,
    [Table39_03] nvarchar(255) NULL,
    [Table39_04] nvarchar(255) NULL,
    [Table39_05] nvarchar(255) NULL,
    [Table39_06] nvarchar(255) NULL,
    [Table39_07] nvarchar(255) NULL,
    [Table39_08] nvarchar(255) NULL,
    [Table39_09] nvarchar(255) NULL,
    [Table39_10] nvarchar(255) NULL,
    [Table39_11] nvarchar(255) NULL,
    [Table39_12] nvarchar(255) NULL,
    [Table39_13] nvarchar(255) NULL,
    [Table39_14] nvarchar(255) NULL,
    [Table39_15] nvarchar(255) NULL,
    [Table39_16] nvarchar(255) NULL,
    [Table39_17] nvarchar(255) NULL,
    [Table39_18] nvarchar(255) NULL,
    [Table39_19] nvarchar(255) NULL,
    [Table39_20] nvarchar(255) NULL,
    [Table39_21] nvarchar(255) NULL,
    [Table39_22] nvarchar(255) NULL,
    [Table39_23] nvarchar(255) NULL,
    [Table39_24] nvarchar(255) NULL,
    [Table39_25] nvarchar(255) NULL,
    [Table39_26] nvarchar(255) NULL,
    [Table39_27] nvarchar(255) NULL,
    [Table39_28] nvarchar(255) NULL,
    [Table39_29] nvarchar(255) NULL,
    [Table39_30] nvarchar(255) NULL,
    [Table39_31] nvarchar(255) NULL,
    [Table39_32] nvarchar(255) NULL,
    [Table39_33] nvarchar(255) NULL,
    [Table39_34] nvarchar(255) NULL,
    [Table39_35] nvarchar(255) NULL,
    [Table39_36] nvarchar(255) NULL,
    [Table39_41] nvarchar(255) NULL,
    [Table39_42] nvarchar(1000) NULL
)
GO

CREATE TABLE [dbo].[Table41] (
    [Table41_01] nvarchar(255) NULL,
    [Table41_02] nvarchar(255) NULL,
    [Table41_03] nvarchar(255) NULL,
    [Table41_04] nvarchar(255) NULL,
    [Table41_05] nvarchar(255) NULL,
    [Table41_06] nvarchar(255) NULL,
    [Table41_07] nvarchar(255) NULL,
    [Table41_08] nvarchar(255) NULL,
    [Table41_09] nvarchar(255) NULL,
    [Table41_10] nvarchar(255) NULL
)
GO

-- ------------------------------------------------------------ controllers ---

CREATE TABLE [dbo].[Controller] (
    [TagName] nvarchar(50) NOT NULL PRIMARY KEY,
    [Workstation] nvarchar(50) NULL,
    [Desc] nvarchar(255) NULL,
    [UnitNo] varchar(10) NULL,
    [ControllerType] nvarchar(50) NULL,
    [Status] bit NULL,
    [Controller_01] varchar(50) NULL,
    [Controller_02] varchar(10) NULL,
    [Controller_03] varchar(10) NULL,
    [Controller_04] varchar(10) NULL,
    [Controller_05] varchar(10) NULL,
    [Controller_07] varchar(10) NULL,
    [Controller_08] bit NULL,
    [Controller_09] varchar(50) NULL,
    [Controller_10] nvarchar(100) NULL,
    [Controller_11] varchar(10) NULL,
    [Controller_12] int NULL,
    [Controller_13] varchar(10) NULL,
    [Controller_15] varchar(5) NULL,
    [AutoPin] bit NULL,
    [CardPinMode] bit NULL,
    [CardLockOut] bit NULL,
    [Buzzer] bit NULL,
    [ReportMode] int NULL,
    [GTMode] bit NULL,
    [RCMode] bit NULL,
    [AlarmMode] bit NULL,
    [LiftMode] bit NULL,
    [DualCardMode] bit NULL,
    [DualCardInTZ] varchar(3) NULL,
    [DualCardOutTZ] varchar(3) NULL,
    [CardPinInTZ] varchar(3) NULL,
    [CardPinOutTZ] varchar(3) NULL,
    [RelTZ] varchar(3) NULL,
    [AntiPBTZ] varchar(3) NULL,
    [PushButtonTZ] varchar(3) NULL,
    [OpenTime] int NULL,
    [ReleaseTime] int NULL,
    [RackOutputControl] int NULL,
    [RackID] int NULL,
    [UnitPinNo] varchar(40) NULL,
    [UnitPinNoTZ] varchar(20) NULL,
    [EntryCam] nvarchar(100) NULL,
    [EntryCam1] nvarchar(100) NULL,
    [EntryCam2] nvarchar(100) NULL,
    [ExitCam] nvarchar(100) NULL,
    [ExitCam1] nvarchar(100) NULL,
    [ExitCam2] nvarchar(100) NULL
)
GO

-- controller network parameters, one row per UnitNo
CREATE TABLE [dbo].[Table01] (
    [Table01_01] varchar(10) NULL,
    [Table01_02] varchar(50) NULL,
    [Table01_03] varchar(50) NULL,
    [Table01_04] varchar(50) NULL,
    [Table01_05] varchar(50) NULL,
    [Table01_06] varchar(50) NULL,
    [Table01_07] varchar(50) NULL,
    [Table01_08] varchar(50) NULL,
    [Table01_09] varchar(50) NULL,
    [Table01_10] varchar(50) NULL,
    [Table01_11] varchar(50) NULL,
    [Table01_12] varchar(50) NULL,
    [Table01_13] varchar(50) NULL,
    [Table01_14] nvarchar(100) NULL
)
GO

-- door groups (card delete / borrow list)
CREATE TABLE [dbo].[Table42] (
    [Table42_01] nvarchar(50) NULL
)
GO

-- ------------------------------------------------ access levels and times ---

CREATE TABLE [dbo].[AccessNoTmptbl] (
    [AccessNoCardDBTmp] varchar(3) NULL,
    [AccessControllerTmp] nvarchar(50) NULL,
    [TZNo] varchar(3) NULL,
    [AccessNoTmptbl_01] nvarchar(255) NULL
)
GO

-- lift access levels per controller
CREATE TABLE [dbo].[Table18] (
    [Table18_01] nvarchar(50) NULL,
    [Table18_02] varchar(3) NULL,
    [Table18_03] varchar(3) NULL,
    [Table18_04] varchar(10) NULL,
    [Table18_05] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[LiftAccess] (
    [LiftID] varchar(3) NULL,
    [Start01] varchar(3) NULL,
    [Start02] varchar(3) NULL,
    [Start03] varchar(3) NULL,
    [Start04] varchar(3) NULL,
    [Start05] varchar(3) NULL,
    [Start06] varchar(3) NULL,
    [End01] varchar(3) NULL,
    [End02] varchar(3) NULL,
    [End03] varchar(3) NULL,
    [End04] varchar(3) NULL,
    [End05] varchar(3) NULL,
    [End06] varchar(3) NULL,
    [Descr] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[RackAccess] (
    [LiftID] varchar(3) NULL,
    [Start01] varchar(3) NULL,
    [Start02] varchar(3) NULL,
    [Start03] varchar(3) NULL,
    [Start04] varchar(3) NULL,
    [Start05] varchar(3) NULL,
    [Start06] varchar(3) NULL,
    [End01] varchar(3) NULL,
    [End02] varchar(3) NULL,
    [End03] varchar(3) NULL,
    [End04] varchar(3) NULL,
    [End05] varchar(3) NULL,
    [End06] varchar(3) NULL,
    [Descr] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[TimeSet] (
    [TSNo] varchar(3) NULL,
    [Descr] nvarchar(255) NULL,
    [Start01] varchar(5) NULL,
    [End01] varchar(5) NULL,
    [Start02] varchar(5) NULL,
    [End02] varchar(5) NULL,
    [Start03] varchar(5) NULL,
    [End03] varchar(5) NULL
)
GO

CREATE TABLE [dbo].[TimeZone] (
    [TZNo] varchar(3) NULL,
    [Descr] nvarchar(255) NULL,
    [MON] varchar(3) NULL,
    [TUE] varchar(3) NULL,
    [WED] varchar(3) NULL,
    [THU] varchar(3) NULL,
    [FRI] varchar(3) NULL,
    [SAT] varchar(3) NULL,
    [SUN] varchar(3) NULL,
    [TimeZone_01] varchar(3) NULL
)
GO

CREATE TABLE [dbo].[Holiday] (
    [HolNo] varchar(3) NULL,
    [Desc] nvarchar(255) NULL,
    [MM] varchar(2) NULL,
    [DD] varchar(2) NULL,
    [TSNo] varchar(3) NULL
)
GO

CREATE TABLE [dbo].[tblLCDMessage] (
    [Message1] nvarchar(100) NULL,
    [Message2] nvarchar(100) NULL,
    [Message3] nvarchar(100) NULL,
    [ExpiredDate] datetime NULL
)
GO

-- ------------------------------------------------------------ alarms, I/O ---

CREATE TABLE [dbo].[AlarmParameters] (
    [Controller] nvarchar(50) NULL,
    [AlarmMode] int NULL,
    [AlarmModeDesc] nvarchar(255) NULL,
    [ArmingTZ] varchar(3) NULL,
    [DelayExit] int NULL,
    [DelaySchArming] int NULL,
    [DelayAutoArming] int NULL,
    [ArmingPinNo] varchar(40) NULL,
    [ArmingPinNoTZ] varchar(20) NULL
)
GO

CREATE TABLE [dbo].[AlarmPoints] (
    [Controller] nvarchar(50) NULL,
    [TagName] nvarchar(50) NULL,
    [PointNo] varchar(10) NULL,
    [Desc] nvarchar(255) NULL,
    [Type] varchar(10) NULL,
    [Active] bit NULL,
    [Active24hours] bit NULL,
    [ActiveLow] bit NULL,
    [TriggerOutput] bit NULL
)
GO

CREATE TABLE [dbo].[AlarmHoliday] (
    [HolNo] varchar(3) NULL,
    [Desc] nvarchar(255) NULL,
    [MM] varchar(2) NULL,
    [DD] varchar(2) NULL,
    [TSNo] varchar(3) NULL
)
GO

-- alarm acknowledgements
CREATE TABLE [dbo].[Table40] (
    [Table40_01] nvarchar(100) NULL,
    [Table40_02] nvarchar(1000) NULL,
    [Table40_03] varchar(30) NULL,
    [Table40_04] varchar(30) NULL,
    [Table40_05] nvarchar(50) NULL,
    [Table40_06] varchar(20) NULL
)
GO

CREATE TABLE [dbo].[tblIOInput] (
    [IOID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [TagName] nvarchar(50) NULL,
    [InputPoint] int NULL,
    [InputName] nvarchar(100) NULL,
    [InputType] varchar(3) NULL,
    [OutputTriggerGroup] varchar(3) NULL,
    [Timer] bit NULL,
    [Status] bit NULL,
    [Logic] bit NULL,
    [TZNo] varchar(3) NULL
)
GO

CREATE TABLE [dbo].[tblIOOutput] (
    [IOID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [TagName] nvarchar(50) NULL,
    [OutputPoint] int NULL,
    [OutputName] nvarchar(100) NULL,
    [OutputTypeID] varchar(3) NULL,
    [TZNo] varchar(3) NULL,
    [MasterControl] bit NULL
)
GO

-- INSERT INTO tblIOOutputGroup VALUES (GroupNo, Description, P1..P64): these
-- 66 columns, in this order
CREATE TABLE [dbo].[tblIOOutputGroup] (
    [GroupNo] varchar(3) NULL,
    [Description] nvarchar(255) NULL,
    [P1] bit NOT NULL DEFAULT 0,
    [P2] bit NOT NULL DEFAULT 0,
    [P3] bit NOT NULL DEFAULT 0,
    [P4] bit NOT NULL DEFAULT 0,
    [P5] bit NOT NULL DEFAULT 0,
    [P6] bit NOT NULL DEFAULT 0,
    [P7] bit NOT NULL DEFAULT 0,
    [P8] bit NOT NULL DEFAULT 0,
    [P9] bit NOT NULL DEFAULT 0,
    [P10] bit NOT NULL DEFAULT 0,
    [P11] bit NOT NULL DEFAULT 0,
    [P12] bit NOT NULL DEFAULT 0,
    [P13] bit NOT NULL DEFAULT 0,
    [P14] bit NOT NULL DEFAULT 0,
    [P15] bit NOT NULL DEFAULT 0,
    [P16] bit NOT NULL DEFAULT 0,
    [P17] bit NOT NULL DEFAULT 0,
    [P18] bit NOT NULL DEFAULT 0,
    [P19] bit NOT NULL DEFAULT 0,
    [P20] bit NOT NULL DEFAULT 0,
    [P21] bit NOT NULL DEFAULT 0,
    [P22] bit NOT NULL DEFAULT 0,
    [P23] bit NOT NULL DEFAULT 0,
    [P24] bit NOT NULL DEFAULT 0,
    [P25] bit NOT NULL DEFAULT 0,
    [P26] bit NOT NULL DEFAULT 0,
    [P27] bit NOT NULL DEFAULT 0,
    [P28] bit NOT NULL DEFAULT 0,
    [P29] bit NOT NULL DEFAULT 0,
    [P30] bit NOT NULL DEFAULT 0,
    [P31] bit NOT NULL DEFAULT 0,
    [P32] bit NOT NULL DEFAULT 0,
    [P33] bit NOT NULL DEFAULT 0,
    [P34] bit NOT NULL DEFAULT 0,
    [P35] bit NOT NULL DEFAULT 0,
    [P36] bit NOT NULL DEFAULT 0,
    [P37] bit NOT NULL DEFAULT 0,
    [P38] bit NOT NULL DEFAULT 0,
    [P39] bit NOT NULL DEFAULT 0,
    [P40] bit NOT NULL DEFAULT 0,
    [P41] bit NOT NULL DEFAULT 0,
    [P42] bit NOT NULL DEFAULT 0,
    [P43] bit NOT NULL DEFAULT 0,
    [P44] bit NOT NULL DEFAULT 0,
    [P45] bit NOT NULL DEFAULT 0,
    [P46] bit NOT NULL DEFAULT 0,
    [P47] bit NOT NULL DEFAULT 0,
    [P48] bit NOT NULL DEFAULT 0,
    [P49] bit NOT NULL DEFAULT 0,
    [P50] bit NOT NULL DEFAULT 0,
    [P51] bit NOT NULL DEFAULT 0,
    [P52] bit NOT NULL DEFAULT 0,
    [P53] bit NOT NULL DEFAULT 0,
    [P54] bit NOT NULL DEFAULT 0,
    [P55] bit NOT NULL DEFAULT 0,
    [P56] bit NOT NULL DEFAULT 0,
    [P57] bit NOT NULL DEFAULT 0,
    [P58] bit NOT NULL DEFAULT 0,
    [P59] bit NOT NULL DEFAULT 0,
    [P60] bit NOT NULL DEFAULT 0,
    [P61] bit NOT NULL DEFAULT 0,
    [P62] bit NOT NULL DEFAULT 0,
    [P63] bit NOT NULL DEFAULT 0,
    [P64] bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[tblIOOutputType] (
    [OutputTypeID] varchar(3) NULL,
    [Description] nvarchar(255) NULL,
    [Type] int NULL,
    [OnTimerHr] int NULL,
    [OnTimerMin] int NULL,
    [OnTimerSec] int NULL,
    [OffTimerHr] int NULL,
    [OffTimerMin] int NULL,
    [OffTimerSec] int NULL
)
GO

-- ------------------------------------------------------------ floor plans ---

CREATE TABLE [dbo].[MAP] (
    [PlanTag] nvarchar(50) NULL,
    [MapTag] nvarchar(50) NULL,
    [MapDesc] nvarchar(255) NULL,
    [MAP_01] nvarchar(50) NULL,
    [MAP_02] image NULL
)
GO

CREATE TABLE [dbo].[FloorPlan] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [TagName] nvarchar(50) NULL,
    [DoorX] int NULL,
    [DoorY] int NULL,
    [Type] int NULL,
    [Workstation] nvarchar(50) NULL,
    [PlanTag] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[ZonePlan] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [TagName] nvarchar(50) NULL,
    [Controller] nvarchar(50) NULL,
    [PointNo] varchar(10) NULL,
    [zoneX] int NULL,
    [zoneY] int NULL,
    [PlanTag] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[CamPlan] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CamName] nvarchar(100) NULL,
    [CamServer] nvarchar(100) NULL,
    [zoneX] int NULL,
    [zoneY] int NULL,
    [PlanTag] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[OutputPlan] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OutputName] nvarchar(100) NULL,
    [Controller] nvarchar(50) NULL,
    [PointNo] varchar(10) NULL,
    [zoneX] int NULL,
    [zoneY] int NULL,
    [PlanTag] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[InputPlan] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [InputName] nvarchar(100) NULL,
    [Controller] nvarchar(50) NULL,
    [PointNo] varchar(10) NULL,
    [zoneX] int NULL,
    [zoneY] int NULL,
    [PlanTag] nvarchar(50) NULL
)
GO

-- ------------------------------------------------------------------ cameras -

-- camera servers; read by position in SELECT * (0 = _01, 1 = _02, 2 = _03)
CREATE TABLE [dbo].[Table11] (
    [Table11_01] nvarchar(100) NULL,
    [Table11_02] varchar(100) NULL,
    [Table11_03] varchar(10) NULL,
    [Table11_04] varchar(10) NULL,
    [Table11_05] nvarchar(100) NULL,
    [Table11_06] nvarchar(100) NULL
)
GO

-- cameras
CREATE TABLE [dbo].[Table16] (
    [Table16_01] nvarchar(100) NULL,
    [Table16_02] nvarchar(100) NULL,
    [Table16_03] varchar(100) NULL
)
GO

-- ------------------------------------------------------------------- cards --

CREATE TABLE [dbo].[Departmenttbl] (
    [DepartmenID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [DepartmentCode] nvarchar(50) NULL,
    [DepartmentDescription] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[CardDB] (
    [CardNo] varchar(20) NOT NULL PRIMARY KEY,
    [PinCardNo] varchar(10) NULL,
    [AccessLevel] varchar(3) NULL,
    [Name] nvarchar(100) NULL,
    [Title] nvarchar(100) NULL,
    [BirthDate] datetime NULL,
    [HireDate] datetime NULL,
    [Address] nvarchar(255) NULL,
    [City] nvarchar(50) NULL,
    [Region] nvarchar(50) NULL,
    [PostalCode] nvarchar(20) NULL,
    [Country] nvarchar(50) NULL,
    [HomePhone] nvarchar(50) NULL,
    [Extension] nvarchar(20) NULL,
    [Notes] nvarchar(1000) NULL,
    [DepartmentID_] int NULL,
    [EmployeeSystemID] int NULL,
    [TitleOfCourtesy] nvarchar(50) NULL,
    [AlarmCard] bit NOT NULL DEFAULT 0,
    [ReportMode] int NULL,
    [LiftID] varchar(3) NULL,
    [GTCard] bit NOT NULL DEFAULT 0,
    [Photo] image NOT NULL DEFAULT 0x,
    [Status] bit NOT NULL DEFAULT 1,
    [BypassAP] bit NOT NULL DEFAULT 0,
    [DualCardGroup] varchar(2) NULL DEFAULT '00',
    [RackAccessLevel] varchar(3) NULL,
    [FPMode] int NULL,
    [UserID] int NULL,
    [NonExpired] bit NOT NULL DEFAULT 1,
    [ExpiryDate] datetime NULL,
    [LastLocation] nvarchar(100) NULL,
    [LastUse] datetime NULL,
    [CardDB_01] varchar(3) NULL,
    [CardDB_02] nvarchar(50) NULL,
    [CardDB_03] nvarchar(50) NULL,
    [CardDB_04] nvarchar(50) NULL,
    [CardDB_05] nvarchar(50) NULL,
    [CardDB_07] nvarchar(100) NULL,
    [CardDB_08] nvarchar(255) NULL,
    [CardDB_09] nvarchar(100) NULL,
    [CardDB_10] nvarchar(50) NULL,
    [CardDB_11] nvarchar(255) NULL,
    [CardDB_12] nvarchar(50) NULL,
    [CardDB_13] varchar(10) NULL,
    [CardDB_14] nvarchar(50) NULL,
    [CardDB_15] nvarchar(50) NULL
)
GO

-- fingerprint devices
CREATE TABLE [dbo].[Table43] (
    [Table43_01] nvarchar(100) NULL,
    [Table43_02] varchar(50) NULL,
    [Table43_03] varchar(10) NULL,
    [Table43_04] nvarchar(50) NULL,
    [Table43_05] varchar(1) NULL,
    [Table43_06] varchar(10) NULL
)
GO

-- fingerprint templates (written and read back as strings: base64 or FIR text)
CREATE TABLE [dbo].[Table47] (
    [Table47_01] varchar(20) NULL,
    [Table47_02] nvarchar(100) NULL,
    [Table47_03] int NULL,
    [Table47_04] varchar(10) NULL,
    [Table47_05] nvarchar(max) NULL,
    [Table47_06] nvarchar(max) NULL
)
GO

CREATE TABLE [dbo].[tblTempCard] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OriCardNo] varchar(20) NULL,
    [TempCardNo] varchar(20) NULL,
    [RegisterDate] datetime NULL,
    [ExpiryDate] datetime NULL,
    [StaffName] nvarchar(100) NULL,
    [StaffNRIC] nvarchar(50) NULL,
    [StaffDepartment] nvarchar(255) NULL,
    [Remark] nvarchar(255) NULL,
    [ReturnDate] datetime NULL
)
GO

-- same layout as tblTempCard (the report reads both with UNION ALL SELECT *)
CREATE TABLE [dbo].[tblTempCardHistory] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OriCardNo] varchar(20) NULL,
    [TempCardNo] varchar(20) NULL,
    [RegisterDate] datetime NULL,
    [ExpiryDate] datetime NULL,
    [StaffName] nvarchar(100) NULL,
    [StaffNRIC] nvarchar(50) NULL,
    [StaffDepartment] nvarchar(255) NULL,
    [Remark] nvarchar(255) NULL,
    [ReturnDate] datetime NULL
)
GO

CREATE TABLE [dbo].[tblTempCardReserv] (
    [CardNo] varchar(20) NULL
)
GO

CREATE TABLE [dbo].[tblTempAccessLevel] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OriCardNo] varchar(20) NULL,
    [TempAccessLevel] varchar(3) NULL,
    [RegisterDate] datetime NULL,
    [ExpiryDate] datetime NULL,
    [StaffName] nvarchar(100) NULL,
    [StaffNRIC] nvarchar(50) NULL,
    [StaffDepartment] nvarchar(255) NULL,
    [Remark] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[tblTempAccessLevelHistory] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OriCardNo] varchar(20) NULL,
    [TempAccessLevel] varchar(3) NULL,
    [RegisterDate] datetime NULL,
    [ExpiryDate] datetime NULL,
    [StaffName] nvarchar(100) NULL,
    [StaffNRIC] nvarchar(50) NULL,
    [StaffDepartment] nvarchar(255) NULL,
    [Remark] nvarchar(255) NULL,
    [ReturnDate] datetime NULL
)
GO

CREATE TABLE [dbo].[VisitorDetails] (
    [CardNo] varchar(20) NULL,
    [PinCardNo] varchar(10) NULL,
    [AccessLevel] varchar(3) NULL,
    [Name] nvarchar(100) NULL,
    [IDNo] nvarchar(50) NULL,
    [Company] nvarchar(100) NULL,
    [ExpiryDate] datetime NULL,
    [Title] nvarchar(100) NULL,
    [ContactNo] nvarchar(50) NULL,
    [HostCardNo] varchar(20) NULL,
    [HostName] nvarchar(100) NULL,
    [VisitorDetails_01] nvarchar(255) NULL,
    [VisitorDetails_02] nvarchar(255) NULL,
    [VisitorDetails_03] nvarchar(255) NULL,
    [VisitorDetails_04] nvarchar(255) NULL,
    [VisitorDetails_05] nvarchar(255) NULL,
    [VisitorDetails_06] nvarchar(255) NULL,
    [VisitorDetails_07] nvarchar(255) NULL,
    [VisitorDetails_08] nvarchar(255) NULL,
    [VisitorDetails_09] nvarchar(255) NULL,
    [VisitorDetails_10] nvarchar(255) NULL,
    [VisitorDetails_11] nvarchar(255) NULL,
    [VisitorDetails_12] nvarchar(255) NULL,
    [VisitorDetails_13] nvarchar(255) NULL,
    [VisitorDetails_14] nvarchar(255) NULL,
    [VisitorDetails_15] nvarchar(255) NULL,
    [Photo] image NULL
)
GO

-- filled by INSERT INTO VisitorDetailsTmp SELECT * FROM VisitorDetails:
-- the same columns in the same order
CREATE TABLE [dbo].[VisitorDetailsTmp] (
    [CardNo] varchar(20) NULL,
    [PinCardNo] varchar(10) NULL,
    [AccessLevel] varchar(3) NULL,
    [Name] nvarchar(100) NULL,
    [IDNo] nvarchar(50) NULL,
    [Company] nvarchar(100) NULL,
    [ExpiryDate] datetime NULL,
    [Title] nvarchar(100) NULL,
    [ContactNo] nvarchar(50) NULL,
    [HostCardNo] varchar(20) NULL,
    [HostName] nvarchar(100) NULL,
    [VisitorDetails_01] nvarchar(255) NULL,
    [VisitorDetails_02] nvarchar(255) NULL,
    [VisitorDetails_03] nvarchar(255) NULL,
    [VisitorDetails_04] nvarchar(255) NULL,
    [VisitorDetails_05] nvarchar(255) NULL,
    [VisitorDetails_06] nvarchar(255) NULL,
    [VisitorDetails_07] nvarchar(255) NULL,
    [VisitorDetails_08] nvarchar(255) NULL,
    [VisitorDetails_09] nvarchar(255) NULL,
    [VisitorDetails_10] nvarchar(255) NULL,
    [VisitorDetails_11] nvarchar(255) NULL,
    [VisitorDetails_12] nvarchar(255) NULL,
    [VisitorDetails_13] nvarchar(255) NULL,
    [VisitorDetails_14] nvarchar(255) NULL,
    [VisitorDetails_15] nvarchar(255) NULL,
    [Photo] image NULL
)
GO

-- visitor log
CREATE TABLE [dbo].[Table12] (
    [Table12_01] nvarchar(255) NULL,
    [Table12_02] nvarchar(255) NULL,
    [Table12_03] nvarchar(255) NULL,
    [Table12_04] nvarchar(255) NULL,
    [Table12_05] nvarchar(255) NULL,
    [Table12_06] nvarchar(255) NULL,
    [Table12_07] nvarchar(255) NULL,
    [Table12_08] nvarchar(255) NULL,
    [Table12_09] nvarchar(255) NULL,
    [Table12_10] nvarchar(255) NULL,
    [Table12_11] nvarchar(255) NULL,
    [Table12_12] nvarchar(255) NULL,
    [Table12_13] nvarchar(255) NULL,
    [Table12_14] nvarchar(255) NULL,
    [Table12_15] nvarchar(255) NULL,
    [Table12_16] nvarchar(255) NULL,
    [Table12_50] nvarchar(255) NULL
)
GO

-- ------------------------------------------------------------ transactions --

CREATE TABLE [dbo].[tblTransaction] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [TrDate] varchar(10) NULL,
    [TrTime] varchar(8) NULL,
    [CardNo] varchar(20) NULL,
    [UnitNo] varchar(10) NULL,
    [Transaction] nvarchar(100) NULL,
    [TrCode] varchar(2) NULL,
    [TrController] nvarchar(50) NULL,
    [TrName] nvarchar(100) NULL,
    [IsAlarm] varchar(1) NULL,
    [IsAcknowledged] varchar(1) NULL,
    [Type] int NULL,
    [TrCamTag] nvarchar(100) NULL,
    [TransacReason] nvarchar(255) NULL,
    [TrCurrentPtr] varchar(20) NULL,
    [TrFilename] nvarchar(255) NULL,
    [TrPlateNo] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[tblTransactionLive] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [TrDate] varchar(10) NULL,
    [TrTime] varchar(8) NULL,
    [CardNo] varchar(20) NULL,
    [UnitNo] varchar(10) NULL,
    [Transaction] nvarchar(100) NULL,
    [TrCode] varchar(2) NULL,
    [TrController] nvarchar(50) NULL,
    [TrName] nvarchar(100) NULL,
    [IsAlarm] varchar(1) NULL,
    [IsAcknowledged] varchar(1) NULL,
    [Type] int NULL,
    [TrCamTag] nvarchar(100) NULL,
    [TransacReason] nvarchar(255) NULL,
    [TrCurrentPtr] varchar(20) NULL,
    [TrFilename] nvarchar(255) NULL,
    [TrPlateNo] nvarchar(50) NULL
)
GO

-- transaction codes and their settings
CREATE TABLE [dbo].[TrCode] (
    [Code] varchar(2) NULL,
    [TRANSACTIONS] nvarchar(100) NULL,
    [TrCode_01] varchar(10) NULL,
    [TrCode_02] varchar(20) NULL,
    [TrCode_03] bit NULL,
    [TrCode_04] bit NULL,
    [TrCode_05] bit NULL
)
GO

-- transaction texts: es-ES
CREATE TABLE [dbo].[Table02] (
    [Table02_01] varchar(2) NULL,
    [Table02_02] nvarchar(100) NULL,
    [Table02_03] varchar(10) NULL
)
GO

-- transaction texts: zh-CN
CREATE TABLE [dbo].[Table04] (
    [Table04_01] varchar(2) NULL,
    [Table04_02] nvarchar(100) NULL,
    [Table04_03] varchar(10) NULL
)
GO

-- transaction texts: pt-BR
CREATE TABLE [dbo].[Table05] (
    [Table05_01] varchar(2) NULL,
    [Table05_02] nvarchar(100) NULL,
    [Table05_03] varchar(10) NULL
)
GO

-- ------------------------------------------------------- time attendance ----

CREATE TABLE [dbo].[Systemtbl] (
    [SystemID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Systemtbl_01] nvarchar(100) NULL,
    [Systemtbl_02] nvarchar(255) NULL,
    [GracePeriod_In] int NULL,
    [GracePeriod_Out] int NULL,
    [Min_Lapse_Hour] int NULL,
    [MinOT] int NULL,
    [OverTime] int NULL,
    [TimeIn_Mon] varchar(5) NULL,
    [TimeIn_Tue] varchar(5) NULL,
    [TimeIn_Wed] varchar(5) NULL,
    [TimeIn_Thr] varchar(5) NULL,
    [TimeIn_Fri] varchar(5) NULL,
    [TimeIn_Sat] varchar(5) NULL,
    [TimeIn_Sun] varchar(5) NULL,
    [TimeOut_Mon] varchar(5) NULL,
    [TimeOut_Tue] varchar(5) NULL,
    [TimeOut_Wed] varchar(5) NULL,
    [TimeOut_Thr] varchar(5) NULL,
    [TimeOut_Fri] varchar(5) NULL,
    [TimeOut_Sat] varchar(5) NULL,
    [TimeOut_Sun] varchar(5) NULL,
    [Workday_Mon] bit NOT NULL DEFAULT 0,
    [Workday_Tue] bit NOT NULL DEFAULT 0,
    [Workday_Wed] bit NOT NULL DEFAULT 0,
    [Workday_Thr] bit NOT NULL DEFAULT 0,
    [Workday_Fri] bit NOT NULL DEFAULT 0,
    [Workday_Sat] bit NOT NULL DEFAULT 0,
    [Workday_Sun] bit NOT NULL DEFAULT 0,
    [NextHour_Mon] bit NOT NULL DEFAULT 0,
    [NextHour_Tue] bit NOT NULL DEFAULT 0,
    [NextHour_Wed] bit NOT NULL DEFAULT 0,
    [NextHour_Thr] bit NOT NULL DEFAULT 0,
    [NextHour_Fri] bit NOT NULL DEFAULT 0,
    [NextHour_Sat] bit NOT NULL DEFAULT 0,
    [NextHour_Sun] bit NOT NULL DEFAULT 0,
    [OT_Mon_Sys] int NULL,
    [OT_Tue_Sys] int NULL,
    [OT_Wed_Sys] int NULL,
    [OT_Thr_Sys] int NULL,
    [OT_Fri_Sys] int NULL,
    [OT_Sat_Sys] int NULL,
    [OT_Sun_Sys] int NULL,
    [LunchOut_Mon] varchar(5) NULL,
    [LunchOut_Tue] varchar(5) NULL,
    [LunchOut_Wed] varchar(5) NULL,
    [LunchOut_Thr] varchar(5) NULL,
    [LunchOut_Fri] varchar(5) NULL,
    [LunchOut_Sat] varchar(5) NULL,
    [LunchOut_Sun] varchar(5) NULL,
    [LunchIn_Mon] varchar(5) NULL,
    [LunchIn_Tue] varchar(5) NULL,
    [LunchIn_Wed] varchar(5) NULL,
    [LunchIn_Thr] varchar(5) NULL,
    [LunchIn_Fri] varchar(5) NULL,
    [LunchIn_Sat] varchar(5) NULL,
    [LunchIn_Sun] varchar(5) NULL,
    [BreakOut_Mon] varchar(5) NULL,
    [BreakOut_Tue] varchar(5) NULL,
    [BreakOut_Wed] varchar(5) NULL,
    [BreakOut_Thr] varchar(5) NULL,
    [BreakOut_Fri] varchar(5) NULL,
    [BreakOut_Sat] varchar(5) NULL,
    [BreakOut_Sun] varchar(5) NULL,
    [BreakIn_Mon] varchar(5) NULL,
    [BreakIn_Tue] varchar(5) NULL,
    [BreakIn_Wed] varchar(5) NULL,
    [BreakIn_Thr] varchar(5) NULL,
    [BreakIn_Fri] varchar(5) NULL,
    [BreakIn_Sat] varchar(5) NULL,
    [BreakIn_Sun] varchar(5) NULL
)
GO

CREATE TABLE [dbo].[DutyTable] (
    [DutyID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(100) NULL,
    [Description] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[DutyWorkTime] (
    [WorkTimeID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [WorkTimeName] nvarchar(100) NULL,
    [WorkTimeDesc] nvarchar(255) NULL,
    [GracePeriod_In] int NULL,
    [GracePeriod_Out] int NULL,
    [Min_Lapse_Hour] int NULL,
    [MinOT] int NULL,
    [OverTime] int NULL,
    [TimeIn] varchar(5) NULL,
    [TimeOut] varchar(5) NULL,
    [LunchIn] varchar(5) NULL,
    [LunchOut] varchar(5) NULL,
    [BreakIn] varchar(5) NULL,
    [BreakOut] varchar(5) NULL
)
GO

CREATE TABLE [dbo].[DutySchedule] (
    [DutyID] int NULL,
    [aMonth] varchar(2) NULL,
    [aYear] varchar(4) NULL,
    [aDay] varchar(2) NULL,
    [DutyWorkTime] int NULL,
    [WorkDay] bit NOT NULL DEFAULT 0,
    [OT] int NULL,
    [NextDay] bit NOT NULL DEFAULT 0
)
GO

CREATE TABLE [dbo].[LateReasontbl] (
    [LateReasonID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [LateReasonCode] nvarchar(50) NULL,
    [LateReasonDescription] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[ManualEntrytbl] (
    [ManualEntryID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [TrDate] varchar(10) NULL,
    [TrTime] varchar(8) NULL,
    [CardNo] varchar(20) NULL,
    [TrCode] varchar(2) NULL,
    [Remarks] nvarchar(255) NULL,
    [Reason] int NULL,
    [ManualEntry_14] nvarchar(50) NULL,
    [ManualEntry_15] nvarchar(50) NULL
)
GO

-- -------------------------------------------------------------- guard tour --

CREATE TABLE [dbo].[GTUser] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [UserID] nvarchar(50) NULL,
    [Password] nvarchar(50) NULL,
    [AccessLevel] nvarchar(20) NULL
)
GO

CREATE TABLE [dbo].[GTEventCode] (
    [EventID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [EventDesc] nvarchar(255) NULL
)
GO

CREATE TABLE [dbo].[GTTimeSchedule] (
    [SchID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [SchDesc] nvarchar(255) NULL,
    [StartTime1] varchar(5) NULL,
    [StartTime2] varchar(5) NULL,
    [StartTime3] varchar(5) NULL,
    [StartTime4] varchar(5) NULL,
    [StartTime5] varchar(5) NULL,
    [StartTime6] varchar(5) NULL,
    [StartTime7] varchar(5) NULL,
    [EndTime1] varchar(5) NULL,
    [EndTime2] varchar(5) NULL,
    [EndTime3] varchar(5) NULL,
    [EndTime4] varchar(5) NULL,
    [EndTime5] varchar(5) NULL,
    [EndTime6] varchar(5) NULL,
    [EndTime7] varchar(5) NULL
)
GO

CREATE TABLE [dbo].[GTRoute] (
    [RouteID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [RouteDesc] nvarchar(255) NULL,
    [CardNo1] varchar(20) NULL,
    [CardNo2] varchar(20) NULL,
    [CardNo3] varchar(20) NULL,
    [SchID] int NULL,
    [GracePeriod] int NULL,
    [Status] bit NOT NULL DEFAULT 0,
    [CP1] nvarchar(50) NULL,
    [CP2] nvarchar(50) NULL,
    [CP3] nvarchar(50) NULL,
    [CP4] nvarchar(50) NULL,
    [CP5] nvarchar(50) NULL,
    [CP6] nvarchar(50) NULL,
    [CP7] nvarchar(50) NULL,
    [CP8] nvarchar(50) NULL,
    [CP9] nvarchar(50) NULL,
    [CP10] nvarchar(50) NULL,
    [CP11] nvarchar(50) NULL,
    [CP12] nvarchar(50) NULL,
    [CP13] nvarchar(50) NULL,
    [CP14] nvarchar(50) NULL,
    [CP15] nvarchar(50) NULL,
    [CP16] nvarchar(50) NULL,
    [CP17] nvarchar(50) NULL,
    [CP18] nvarchar(50) NULL,
    [CP19] nvarchar(50) NULL,
    [CP20] nvarchar(50) NULL,
    [CP21] nvarchar(50) NULL,
    [CP22] nvarchar(50) NULL,
    [CP23] nvarchar(50) NULL,
    [CP24] nvarchar(50) NULL,
    [CP25] nvarchar(50) NULL,
    [CP26] nvarchar(50) NULL,
    [CP27] nvarchar(50) NULL,
    [CP28] nvarchar(50) NULL,
    [CP29] nvarchar(50) NULL,
    [CP30] nvarchar(50) NULL,
    [CP31] nvarchar(50) NULL,
    [CP32] nvarchar(50) NULL,
    [CPMin1] int NULL,
    [CPMin2] int NULL,
    [CPMin3] int NULL,
    [CPMin4] int NULL,
    [CPMin5] int NULL,
    [CPMin6] int NULL,
    [CPMin7] int NULL,
    [CPMin8] int NULL,
    [CPMin9] int NULL,
    [CPMin10] int NULL,
    [CPMin11] int NULL,
    [CPMin12] int NULL,
    [CPMin13] int NULL,
    [CPMin14] int NULL,
    [CPMin15] int NULL,
    [CPMin16] int NULL,
    [CPMin17] int NULL,
    [CPMin18] int NULL,
    [CPMin19] int NULL,
    [CPMin20] int NULL,
    [CPMin21] int NULL,
    [CPMin22] int NULL,
    [CPMin23] int NULL,
    [CPMin24] int NULL,
    [CPMin25] int NULL,
    [CPMin26] int NULL,
    [CPMin27] int NULL,
    [CPMin28] int NULL,
    [CPMin29] int NULL,
    [CPMin30] int NULL,
    [CPMin31] int NULL,
    [CPMin32] int NULL
)
GO

CREATE TABLE [dbo].[GTRouteProcess] (
    [RouteID] int NULL,
    [TrDate] varchar(10) NULL,
    [Location] varchar(2) NULL,
    [CheckPoint] nvarchar(50) NULL,
    [StartTime] nvarchar(30) NULL,
    [EndTime] nvarchar(30) NULL,
    [RealEndTime] nvarchar(30) NULL,
    [AllowedTravelTime] varchar(10) NULL,
    [Status] nvarchar(50) NULL,
    [CardNo] varchar(20) NULL,
    [Name] nvarchar(100) NULL
)
GO

CREATE TABLE [dbo].[GTTransaction] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [TrDate] varchar(10) NULL,
    [TrTime] varchar(8) NULL,
    [CardNo] varchar(20) NULL,
    [CardName] nvarchar(100) NULL,
    [RouteID] varchar(10) NULL,
    [TagName] nvarchar(50) NULL,
    [Transaction] nvarchar(100) NULL,
    [TrCode] varchar(2) NULL,
    [Status] nvarchar(50) NULL
)
GO

CREATE TABLE [dbo].[GTAlarmTransaction] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [TrDate] varchar(10) NULL,
    [TrTime] varchar(8) NULL,
    [RouteID] varchar(10) NULL,
    [CardNo] varchar(20) NULL,
    [CardName] nvarchar(100) NULL,
    [Location] varchar(2) NULL,
    [CheckPoint] nvarchar(50) NULL,
    [Status] nvarchar(50) NULL,
    [IsAknowledge] bit NOT NULL DEFAULT 0,
    [UserComment] nvarchar(255) NULL,
    [AknowledgeBy] nvarchar(50) NULL,
    [AknowledgeDate] datetime NULL
)
GO

-- ------------------------------------------------------ report procedures ---
-- Time attendance procedures of Report/Report.aspx. sp_ta_attendance works out each card's days
-- from the transactions (in: C0/CO, out: CI/C1), the manual entries (ManualEntrytbl, counted as
-- either direction), the work time of the card (Systemtbl by weekday, or the duty roster
-- DutySchedule/DutyWorkTime when CardDB_13 is 'DUTY') and the holidays; the sp_rpt_daily_* procedures
-- (in/out by direction) and the sp_mix_rpt_* procedures (first scan in, last scan out, any direction)
-- return the rows of one report. Parameters: @date_from/@date_to (days), @card_from/@card_to
-- (card numbers, compared zero-padded to 10 digits; empty: all), @door (door names separated by
-- commas; empty: all), @department (DepartmenID; empty: all). In the lunch and break reports
-- LunchOut/LunchIn (BreakOut/BreakIn) are the work time's and TimeOut/TimeIn the card's scans.
CREATE PROCEDURE [dbo].[sp_ta_attendance]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = '',
    @mix int = 0,
    @report varchar(30) = 'detail'
AS
DECLARE @d1 varchar(10) = CONVERT(varchar(10), @date_from, 111)
DECLARE @d2 varchar(10) = CONVERT(varchar(10), @date_to, 111)
DECLARE @cf varchar(10) = RIGHT('0000000000' + ISNULL(NULLIF(CONVERT(varchar(20), @card_from), ''), '0'), 10)
DECLARE @ct varchar(10) = RIGHT('0000000000' + ISNULL(NULLIF(CONVERT(varchar(20), @card_to), ''), '9999999999'), 10)
DECLARE @dr varchar(2002) = ',' + ISNULL(@door, '') + ','
DECLARE @dp varchar(20) = ISNULL(@department, '')

CREATE TABLE #cal (d datetime)
INSERT INTO #cal (d)
SELECT DATEADD(day, a.n + b.n * 10 + c.n * 100, @date_from)
FROM (SELECT 0 AS n UNION ALL SELECT 1 UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4 UNION ALL SELECT 5 UNION ALL SELECT 6 UNION ALL SELECT 7 UNION ALL SELECT 8 UNION ALL SELECT 9) a
CROSS JOIN (SELECT 0 AS n UNION ALL SELECT 1 UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4 UNION ALL SELECT 5 UNION ALL SELECT 6 UNION ALL SELECT 7 UNION ALL SELECT 8 UNION ALL SELECT 9) b
CROSS JOIN (SELECT 0 AS n UNION ALL SELECT 1 UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4 UNION ALL SELECT 5 UNION ALL SELECT 6 UNION ALL SELECT 7 UNION ALL SELECT 8 UNION ALL SELECT 9) c
WHERE a.n + b.n * 10 + c.n * 100 <= DATEDIFF(day, @date_from, @date_to)

CREATE TABLE #day (
    CardNo varchar(20), Name nvarchar(100), Region nvarchar(50), CompanyName nvarchar(100), DepartmentDesc nvarchar(255),
    TrDate varchar(10), TrDate2 varchar(10), TrDay varchar(10), IsWorkDay int, IsHoliday int,
    DefinedTimeIn varchar(5), DefinedTimeOut varchar(5), DefLunchOut varchar(5), DefLunchIn varchar(5),
    DefBreakOut varchar(5), DefBreakIn varchar(5), GraceIn int, GraceOut int, MinOT int,
    DefInMin int, DefOutMin int, DefLOMin int, DefLIMin int, DefBOMin int, DefBIMin int,
    TimeIn varchar(8), TimeOut varchar(8), InMin int, OutMin int, ScanCount int,
    TrController nvarchar(50), Door nvarchar(50), LunchOut varchar(8), LunchIn varchar(8), BreakOut varchar(8), BreakIn varchar(8),
    Scan1 varchar(8), Scan2 varchar(8), Scan3 varchar(8), Scan4 varchar(8), Scan5 varchar(8), Scan6 varchar(8),
    AL int, ML int, UL int, NPH int, ManualRemark nvarchar(255),
    TotalMin int, OTMin int, LateMin int, EarlyMin int, LunchMin int, OTIn varchar(8),
    Status varchar(30), StatusCode varchar(30), LunchStatus varchar(10))
INSERT INTO #day (CardNo, Name, Region, CompanyName, DepartmentDesc, TrDate, TrDate2, TrDay, IsWorkDay, IsHoliday,
    DefinedTimeIn, DefinedTimeOut, DefLunchOut, DefLunchIn, DefBreakOut, DefBreakIn, GraceIn, GraceOut, MinOT)
SELECT c.CardNo, c.Name, c.Region, c.CardDB_09, dp.DepartmentDescription,
    CONVERT(varchar(10), k.d, 23), CONVERT(varchar(10), k.d, 111), DATENAME(dw, k.d),
    CASE WHEN c.CardDB_13 = 'DUTY' THEN CASE WHEN ds.WorkDay = 1 THEN 1 ELSE 0 END ELSE CASE DATEPART(dw, k.d) WHEN 1 THEN CASE WHEN s.Workday_Sun = 1 THEN 1 ELSE 0 END WHEN 2 THEN CASE WHEN s.Workday_Mon = 1 THEN 1 ELSE 0 END WHEN 3 THEN CASE WHEN s.Workday_Tue = 1 THEN 1 ELSE 0 END WHEN 4 THEN CASE WHEN s.Workday_Wed = 1 THEN 1 ELSE 0 END WHEN 5 THEN CASE WHEN s.Workday_Thr = 1 THEN 1 ELSE 0 END WHEN 6 THEN CASE WHEN s.Workday_Fri = 1 THEN 1 ELSE 0 END WHEN 7 THEN CASE WHEN s.Workday_Sat = 1 THEN 1 ELSE 0 END END END,
    CASE WHEN EXISTS (SELECT * FROM Holiday h WHERE h.DD = CONVERT(varchar(2), DAY(k.d)) AND h.MM = CONVERT(varchar(2), MONTH(k.d))) THEN 1 ELSE 0 END,
    CASE WHEN c.CardDB_13 = 'DUTY' THEN w.TimeIn ELSE CASE DATEPART(dw, k.d) WHEN 1 THEN s.TimeIn_Sun WHEN 2 THEN s.TimeIn_Mon WHEN 3 THEN s.TimeIn_Tue WHEN 4 THEN s.TimeIn_Wed WHEN 5 THEN s.TimeIn_Thr WHEN 6 THEN s.TimeIn_Fri WHEN 7 THEN s.TimeIn_Sat END END,
    CASE WHEN c.CardDB_13 = 'DUTY' THEN w.TimeOut ELSE CASE DATEPART(dw, k.d) WHEN 1 THEN s.TimeOut_Sun WHEN 2 THEN s.TimeOut_Mon WHEN 3 THEN s.TimeOut_Tue WHEN 4 THEN s.TimeOut_Wed WHEN 5 THEN s.TimeOut_Thr WHEN 6 THEN s.TimeOut_Fri WHEN 7 THEN s.TimeOut_Sat END END,
    CASE WHEN c.CardDB_13 = 'DUTY' THEN w.LunchOut ELSE CASE DATEPART(dw, k.d) WHEN 1 THEN s.LunchOut_Sun WHEN 2 THEN s.LunchOut_Mon WHEN 3 THEN s.LunchOut_Tue WHEN 4 THEN s.LunchOut_Wed WHEN 5 THEN s.LunchOut_Thr WHEN 6 THEN s.LunchOut_Fri WHEN 7 THEN s.LunchOut_Sat END END,
    CASE WHEN c.CardDB_13 = 'DUTY' THEN w.LunchIn ELSE CASE DATEPART(dw, k.d) WHEN 1 THEN s.LunchIn_Sun WHEN 2 THEN s.LunchIn_Mon WHEN 3 THEN s.LunchIn_Tue WHEN 4 THEN s.LunchIn_Wed WHEN 5 THEN s.LunchIn_Thr WHEN 6 THEN s.LunchIn_Fri WHEN 7 THEN s.LunchIn_Sat END END,
    CASE WHEN c.CardDB_13 = 'DUTY' THEN w.BreakOut ELSE CASE DATEPART(dw, k.d) WHEN 1 THEN s.BreakOut_Sun WHEN 2 THEN s.BreakOut_Mon WHEN 3 THEN s.BreakOut_Tue WHEN 4 THEN s.BreakOut_Wed WHEN 5 THEN s.BreakOut_Thr WHEN 6 THEN s.BreakOut_Fri WHEN 7 THEN s.BreakOut_Sat END END,
    CASE WHEN c.CardDB_13 = 'DUTY' THEN w.BreakIn ELSE CASE DATEPART(dw, k.d) WHEN 1 THEN s.BreakIn_Sun WHEN 2 THEN s.BreakIn_Mon WHEN 3 THEN s.BreakIn_Tue WHEN 4 THEN s.BreakIn_Wed WHEN 5 THEN s.BreakIn_Thr WHEN 6 THEN s.BreakIn_Fri WHEN 7 THEN s.BreakIn_Sat END END,
    CASE WHEN c.CardDB_13 = 'DUTY' THEN w.GracePeriod_In ELSE s.GracePeriod_In END,
    CASE WHEN c.CardDB_13 = 'DUTY' THEN w.GracePeriod_Out ELSE s.GracePeriod_Out END,
    CASE WHEN c.CardDB_13 = 'DUTY' THEN w.MinOT ELSE s.MinOT END
FROM CardDB c
LEFT JOIN Departmenttbl dp ON c.DepartmentID_ = dp.DepartmenID
CROSS JOIN #cal k
LEFT JOIN Systemtbl s ON s.SystemID = ISNULL(c.EmployeeSystemID, 1)
LEFT JOIN DutySchedule ds ON c.CardDB_13 = 'DUTY' AND ds.DutyID = c.EmployeeSystemID AND ds.aYear = CONVERT(varchar(4), YEAR(k.d))
    AND ds.aMonth = RIGHT('0' + CONVERT(varchar(2), MONTH(k.d)), 2) AND ds.aDay = CONVERT(varchar(2), DAY(k.d))
LEFT JOIN DutyWorkTime w ON w.WorkTimeID = ds.DutyWorkTime
WHERE RIGHT('0000000000' + c.CardNo, 10) >= @cf AND RIGHT('0000000000' + c.CardNo, 10) <= @ct
    AND (@dp = '' OR CONVERT(varchar(20), c.DepartmentID_) = @dp)

CREATE TABLE #scan (CardNo varchar(20), TrDate varchar(10), TrTime varchar(8), TrMin int, Dir varchar(1), TrController nvarchar(50))
INSERT INTO #scan (CardNo, TrDate, TrTime, TrMin, Dir, TrController)
SELECT t.CardNo, t.TrDate, t.TrTime, (CAST(LEFT(NULLIF(t.TrTime, ''), 2) AS int) * 60 + CAST(SUBSTRING(NULLIF(t.TrTime, ''), 4, 2) AS int)), CASE WHEN t.TrCode IN ('C0', 'CO') THEN 'I' ELSE 'O' END, t.TrController
FROM tblTransaction t
WHERE t.TrCode IN ('C0', 'CO', 'CI', 'C1') AND t.TrDate >= @d1 AND t.TrDate <= @d2
    AND (@dr = ',,' OR CHARINDEX(',' + t.TrController + ',', @dr) > 0)
    AND t.CardNo IN (SELECT CardNo FROM #day)
INSERT INTO #scan (CardNo, TrDate, TrTime, TrMin, Dir, TrController)
SELECT m.CardNo, m.TrDate, m.TrTime, (CAST(LEFT(NULLIF(m.TrTime, ''), 2) AS int) * 60 + CAST(SUBSTRING(NULLIF(m.TrTime, ''), 4, 2) AS int)),
    CASE WHEN m.TrCode IN ('C0', 'CO') THEN 'I' WHEN m.TrCode IN ('CI', 'C1') THEN 'O' ELSE 'B' END, 'Manual Entry'
FROM ManualEntrytbl m
WHERE m.TrDate >= @d1 AND m.TrDate <= @d2 AND m.TrTime <> '' AND m.CardNo IN (SELECT CardNo FROM #day)

UPDATE #day SET
    DefInMin = (CAST(LEFT(NULLIF(DefinedTimeIn, ''), 2) AS int) * 60 + CAST(SUBSTRING(NULLIF(DefinedTimeIn, ''), 4, 2) AS int)), DefOutMin = (CAST(LEFT(NULLIF(DefinedTimeOut, ''), 2) AS int) * 60 + CAST(SUBSTRING(NULLIF(DefinedTimeOut, ''), 4, 2) AS int)),
    DefLOMin = (CAST(LEFT(NULLIF(DefLunchOut, ''), 2) AS int) * 60 + CAST(SUBSTRING(NULLIF(DefLunchOut, ''), 4, 2) AS int)), DefLIMin = (CAST(LEFT(NULLIF(DefLunchIn, ''), 2) AS int) * 60 + CAST(SUBSTRING(NULLIF(DefLunchIn, ''), 4, 2) AS int)),
    DefBOMin = (CAST(LEFT(NULLIF(DefBreakOut, ''), 2) AS int) * 60 + CAST(SUBSTRING(NULLIF(DefBreakOut, ''), 4, 2) AS int)), DefBIMin = (CAST(LEFT(NULLIF(DefBreakIn, ''), 2) AS int) * 60 + CAST(SUBSTRING(NULLIF(DefBreakIn, ''), 4, 2) AS int)),
    TimeIn = (SELECT MIN(s.TrTime) FROM #scan s WHERE s.CardNo = #day.CardNo AND s.TrDate = #day.TrDate2 AND (@mix = 1 OR s.Dir <> 'O')),
    TimeOut = (SELECT MAX(s.TrTime) FROM #scan s WHERE s.CardNo = #day.CardNo AND s.TrDate = #day.TrDate2 AND (@mix = 1 OR s.Dir <> 'I')),
    ScanCount = (SELECT COUNT(*) FROM #scan s WHERE s.CardNo = #day.CardNo AND s.TrDate = #day.TrDate2),
    Scan1 = (SELECT MIN(s.TrTime) FROM #scan s WHERE s.CardNo = #day.CardNo AND s.TrDate = #day.TrDate2),
    AL = (SELECT COUNT(*) FROM ManualEntrytbl m WHERE m.CardNo = #day.CardNo AND m.TrDate = #day.TrDate2 AND m.Reason = 3),
    ML = (SELECT COUNT(*) FROM ManualEntrytbl m WHERE m.CardNo = #day.CardNo AND m.TrDate = #day.TrDate2 AND m.Reason = 2),
    UL = (SELECT COUNT(*) FROM ManualEntrytbl m WHERE m.CardNo = #day.CardNo AND m.TrDate = #day.TrDate2 AND m.Reason = 4),
    NPH = (SELECT COUNT(*) FROM ManualEntrytbl m WHERE m.CardNo = #day.CardNo AND m.TrDate = #day.TrDate2 AND m.Reason = 5),
    ManualRemark = (SELECT MAX(m.Remarks) FROM ManualEntrytbl m WHERE m.CardNo = #day.CardNo AND m.TrDate = #day.TrDate2)
UPDATE #day SET TimeOut = NULL WHERE @mix = 1 AND ScanCount < 2
UPDATE #day SET
    InMin = (CAST(LEFT(NULLIF(TimeIn, ''), 2) AS int) * 60 + CAST(SUBSTRING(NULLIF(TimeIn, ''), 4, 2) AS int)), OutMin = (CAST(LEFT(NULLIF(TimeOut, ''), 2) AS int) * 60 + CAST(SUBSTRING(NULLIF(TimeOut, ''), 4, 2) AS int)),
    TrController = (SELECT MAX(s.TrController) FROM #scan s WHERE s.CardNo = #day.CardNo AND s.TrDate = #day.TrDate2 AND s.TrTime = #day.TimeIn),
    Door = (SELECT MAX(s.TrController) FROM #scan s WHERE s.CardNo = #day.CardNo AND s.TrDate = #day.TrDate2 AND s.TrTime = #day.TimeOut),
    Scan2 = (SELECT MIN(s.TrTime) FROM #scan s WHERE s.CardNo = #day.CardNo AND s.TrDate = #day.TrDate2 AND s.TrTime > #day.Scan1),
    LunchOut = (SELECT MIN(s.TrTime) FROM #scan s WHERE s.CardNo = #day.CardNo AND s.TrDate = #day.TrDate2 AND (@mix = 1 OR s.Dir <> 'I')
        AND s.TrMin >= #day.DefLOMin - 30 AND s.TrMin <= #day.DefLIMin + 30 AND s.TrTime <> ISNULL(#day.TimeIn, '') AND s.TrTime <> ISNULL(#day.TimeOut, '')),
    BreakOut = (SELECT MIN(s.TrTime) FROM #scan s WHERE s.CardNo = #day.CardNo AND s.TrDate = #day.TrDate2 AND (@mix = 1 OR s.Dir <> 'I')
        AND s.TrMin >= #day.DefBOMin - 30 AND s.TrMin <= #day.DefBIMin + 30 AND s.TrTime <> ISNULL(#day.TimeIn, '') AND s.TrTime <> ISNULL(#day.TimeOut, ''))
UPDATE #day SET
    Scan3 = (SELECT MIN(s.TrTime) FROM #scan s WHERE s.CardNo = #day.CardNo AND s.TrDate = #day.TrDate2 AND s.TrTime > #day.Scan2),
    LunchIn = (SELECT MAX(s.TrTime) FROM #scan s WHERE s.CardNo = #day.CardNo AND s.TrDate = #day.TrDate2 AND (@mix = 1 OR s.Dir <> 'O')
        AND s.TrMin <= #day.DefLIMin + 30 AND s.TrTime > #day.LunchOut AND s.TrTime <> ISNULL(#day.TimeOut, '')),
    BreakIn = (SELECT MAX(s.TrTime) FROM #scan s WHERE s.CardNo = #day.CardNo AND s.TrDate = #day.TrDate2 AND (@mix = 1 OR s.Dir <> 'O')
        AND s.TrMin <= #day.DefBIMin + 30 AND s.TrTime > #day.BreakOut AND s.TrTime <> ISNULL(#day.TimeOut, '')),
    TotalMin = CASE WHEN InMin IS NOT NULL AND OutMin > InMin THEN OutMin - InMin ELSE 0 END,
    LateMin = CASE WHEN IsWorkDay = 1 AND IsHoliday = 0 AND InMin > DefInMin + ISNULL(GraceIn, 0) THEN InMin - DefInMin ELSE 0 END,
    EarlyMin = CASE WHEN IsWorkDay = 1 AND IsHoliday = 0 AND OutMin < DefOutMin - ISNULL(GraceOut, 0) THEN DefOutMin - OutMin ELSE 0 END
UPDATE #day SET Scan4 = (SELECT MIN(s.TrTime) FROM #scan s WHERE s.CardNo = #day.CardNo AND s.TrDate = #day.TrDate2 AND s.TrTime > #day.Scan3),
    LunchMin = CASE WHEN LunchIn IS NOT NULL THEN (CAST(LEFT(NULLIF(LunchIn, ''), 2) AS int) * 60 + CAST(SUBSTRING(NULLIF(LunchIn, ''), 4, 2) AS int)) - (CAST(LEFT(NULLIF(LunchOut, ''), 2) AS int) * 60 + CAST(SUBSTRING(NULLIF(LunchOut, ''), 4, 2) AS int)) ELSE 0 END,
    OTMin = CASE WHEN InMin IS NULL OR OutMin IS NULL THEN 0
        WHEN IsWorkDay = 1 AND IsHoliday = 0 THEN CASE WHEN OutMin > DefOutMin AND OutMin - DefOutMin >= ISNULL(MinOT, 0) THEN OutMin - DefOutMin ELSE 0 END
        ELSE TotalMin END
UPDATE #day SET Scan5 = (SELECT MIN(s.TrTime) FROM #scan s WHERE s.CardNo = #day.CardNo AND s.TrDate = #day.TrDate2 AND s.TrTime > #day.Scan4),
    OTIn = CASE WHEN OTMin > 0 THEN CASE WHEN IsWorkDay = 1 AND IsHoliday = 0 THEN DefinedTimeOut ELSE TimeIn END END,
    Status = CASE WHEN IsHoliday = 1 THEN 'Holiday'
        WHEN IsWorkDay = 0 THEN 'Restday'
        WHEN TimeIn IS NULL AND TimeOut IS NULL THEN 'Absent'
        WHEN TimeIn IS NULL OR TimeOut IS NULL THEN 'Daily Incomplete'
        WHEN LateMin > 0 THEN 'Daily Lateness'
        WHEN EarlyMin > 0 THEN 'Daily Early Out'
        WHEN OTMin > 0 THEN 'Daily Overtime'
        ELSE 'Daily Complete' END,
    StatusCode = RTRIM(CASE WHEN IsWorkDay = 0 OR IsHoliday = 1 THEN 'NW ' ELSE '' END
        + CASE WHEN IsWorkDay = 1 AND IsHoliday = 0 AND TimeIn IS NULL AND TimeOut IS NULL AND AL = 0 AND ML = 0 AND UL = 0 THEN 'AB ' ELSE '' END
        + CASE WHEN AL > 0 THEN 'AL ' ELSE '' END + CASE WHEN ML > 0 THEN 'ML ' ELSE '' END + CASE WHEN UL > 0 THEN 'UL ' ELSE '' END
        + CASE WHEN (TimeIn IS NULL AND TimeOut IS NOT NULL) OR (TimeIn IS NOT NULL AND TimeOut IS NULL) THEN 'ID ' ELSE '' END
        + CASE WHEN LateMin > 0 THEN 'LI ' ELSE '' END + CASE WHEN EarlyMin > 0 THEN 'EO ' ELSE '' END),
    LunchStatus = RTRIM(CASE WHEN (CAST(LEFT(NULLIF(LunchOut, ''), 2) AS int) * 60 + CAST(SUBSTRING(NULLIF(LunchOut, ''), 4, 2) AS int)) < DefLOMin THEN 'LEO ' ELSE '' END + CASE WHEN (CAST(LEFT(NULLIF(LunchIn, ''), 2) AS int) * 60 + CAST(SUBSTRING(NULLIF(LunchIn, ''), 4, 2) AS int)) > DefLIMin THEN 'LLI' ELSE '' END)
UPDATE #day SET Scan6 = (SELECT MIN(s.TrTime) FROM #scan s WHERE s.CardNo = #day.CardNo AND s.TrDate = #day.TrDate2 AND s.TrTime > #day.Scan5)

IF @report = 'summary'
SELECT CardNo, MAX(Name) AS Name, MAX(DepartmentDesc) AS DepartmentDesc,
    RIGHT('0' + CONVERT(varchar(5), (SUM(CASE WHEN IsWorkDay = 1 AND IsHoliday = 0 THEN OTMin ELSE 0 END)) / 60), 2) + ':' + RIGHT('0' + CONVERT(varchar(2), (SUM(CASE WHEN IsWorkDay = 1 AND IsHoliday = 0 THEN OTMin ELSE 0 END)) % 60), 2) AS OT1,
    RIGHT('0' + CONVERT(varchar(5), (SUM(CASE WHEN IsWorkDay = 0 AND IsHoliday = 0 THEN OTMin ELSE 0 END)) / 60), 2) + ':' + RIGHT('0' + CONVERT(varchar(2), (SUM(CASE WHEN IsWorkDay = 0 AND IsHoliday = 0 THEN OTMin ELSE 0 END)) % 60), 2) AS OT2,
    RIGHT('0' + CONVERT(varchar(5), (SUM(CASE WHEN IsHoliday = 1 THEN OTMin ELSE 0 END)) / 60), 2) + ':' + RIGHT('0' + CONVERT(varchar(2), (SUM(CASE WHEN IsHoliday = 1 THEN OTMin ELSE 0 END)) % 60), 2) AS OT3,
    '00:00' AS OT4,
    SUM(CASE WHEN LateMin > 0 THEN 1 ELSE 0 END) AS Lateness,
    SUM(CASE WHEN EarlyMin > 0 THEN 1 ELSE 0 END) AS EarlyOut,
    SUM(CASE WHEN StatusCode LIKE '%AB%' THEN 1 ELSE 0 END) AS Absent,
    SUM(NPH) AS NPH, SUM(AL) AS AL, SUM(ML) AS MC, SUM(UL) AS NPL
FROM #day GROUP BY CardNo ORDER BY MAX(Name), CardNo

IF @report <> 'summary'
SELECT TrDate, TrDay, TrDay AS [Day], DepartmentDesc, CardNo, Name, Region, Region AS StaffNo, CompanyName,
    TrController, Door, DefinedTimeIn, DefinedTimeOut,
    CASE WHEN @report LIKE 'lunch%' THEN LunchIn WHEN @report LIKE 'break%' THEN BreakIn ELSE TimeIn END AS TimeIn,
    CASE WHEN @report LIKE 'lunch%' THEN LunchOut WHEN @report LIKE 'break%' THEN BreakOut ELSE TimeOut END AS TimeOut,
    CASE WHEN @report LIKE 'lunch%' THEN DefLunchOut ELSE LunchOut END AS LunchOut,
    CASE WHEN @report LIKE 'lunch%' THEN DefLunchIn ELSE LunchIn END AS LunchIn, LunchStatus,
    CASE WHEN @report LIKE 'break%' THEN DefBreakOut ELSE BreakOut END AS BreakOut,
    CASE WHEN @report LIKE 'break%' THEN DefBreakIn ELSE BreakIn END AS BreakIn,
    OTIn, CASE WHEN OTMin > 0 THEN TimeOut END AS OTOut, OTMin,
    RIGHT('0' + CONVERT(varchar(5), (OTMin) / 60), 2) + ':' + RIGHT('0' + CONVERT(varchar(2), (OTMin) % 60), 2) + ':00' AS OTHour,
    TotalMin, RIGHT('0' + CONVERT(varchar(5), (TotalMin) / 60), 2) + ':' + RIGHT('0' + CONVERT(varchar(2), (TotalMin) % 60), 2) AS TotalHour,
    RIGHT('0' + CONVERT(varchar(5), (CASE WHEN TotalMin > OTMin THEN TotalMin - OTMin ELSE 0 END) / 60), 2) + ':' + RIGHT('0' + CONVERT(varchar(2), (CASE WHEN TotalMin > OTMin THEN TotalMin - OTMin ELSE 0 END) % 60), 2) AS NormalHour,
    RIGHT('0' + CONVERT(varchar(5), (OTMin) / 60), 2) + ':' + RIGHT('0' + CONVERT(varchar(2), (OTMin) % 60), 2) + ':00' AS OT1, '00:00:00' AS OT2, '00:00:00' AS OT3, '00:00:00' AS OT4,
    RIGHT('0' + CONVERT(varchar(5), (LateMin) / 60), 2) + ':' + RIGHT('0' + CONVERT(varchar(2), (LateMin) % 60), 2) AS LateInHour, RIGHT('0' + CONVERT(varchar(5), (EarlyMin) / 60), 2) + ':' + RIGHT('0' + CONVERT(varchar(2), (EarlyMin) % 60), 2) AS EarlyOutHour, LunchMin AS LunchTotalMin,
    RIGHT('0' + CONVERT(varchar(5), (CASE WHEN TotalMin > LunchMin THEN TotalMin - LunchMin ELSE 0 END) / 60), 2) + ':' + RIGHT('0' + CONVERT(varchar(2), (CASE WHEN TotalMin > LunchMin THEN TotalMin - LunchMin ELSE 0 END) % 60), 2) AS WorkHourAfterDeduct,
    CASE WHEN IsWorkDay = 1 AND IsHoliday = 0 THEN RIGHT('0' + CONVERT(varchar(5), (OTMin) / 60), 2) + ':' + RIGHT('0' + CONVERT(varchar(2), (OTMin) % 60), 2) ELSE '00:00' END AS NormalOTMin,
    CASE WHEN IsWorkDay = 0 OR IsHoliday = 1 THEN RIGHT('0' + CONVERT(varchar(5), (OTMin) / 60), 2) + ':' + RIGHT('0' + CONVERT(varchar(2), (OTMin) % 60), 2) ELSE '00:00' END AS OffDayOTMin,
    CASE WHEN AL > 0 THEN '1' ELSE '' END AS IsAL, CASE WHEN ML > 0 THEN '1' ELSE '' END AS IsML,
    CAST(CASE WHEN LateMin > 0 THEN 1 ELSE 0 END AS bit) AS IsLateIn, CAST(CASE WHEN EarlyMin > 0 THEN 1 ELSE 0 END AS bit) AS IsEarlyOut,
    Scan1, Scan2, Scan3, Scan4, Scan5, Scan6, ISNULL(ManualRemark, '') AS ManualRemark,
    CASE WHEN @report LIKE '%status' THEN StatusCode ELSE Status END AS Status,
    CASE WHEN IsWorkDay = 1 THEN 'Work Day' ELSE 'Off Day' END AS DayType,
    IsWorkDay AS isWorkDay, 1 - IsWorkDay AS isOffDay, IsHoliday AS isHoliday,
    CASE WHEN IsWorkDay = 1 AND TimeIn IS NOT NULL THEN 1 ELSE 0 END AS isPresent,
    CASE WHEN StatusCode LIKE '%AB%' THEN 1 ELSE 0 END AS isAbsent
FROM #day
WHERE @report IN ('detail', 'detail_status', 'summary_status')
    OR (@report = 'complete' AND TimeIn IS NOT NULL AND TimeOut IS NOT NULL)
    OR (@report = 'incomplete' AND ((TimeIn IS NULL AND TimeOut IS NOT NULL) OR (TimeIn IS NOT NULL AND TimeOut IS NULL)))
    OR (@report = 'lateness' AND LateMin > 0)
    OR (@report = 'earlyout' AND EarlyMin > 0)
    OR (@report = 'overtime' AND OTMin > 0)
    OR (@report = 'absentee' AND StatusCode LIKE '%AB%')
    OR (@report = 'lunch_complete' AND LunchOut IS NOT NULL AND LunchIn IS NOT NULL)
    OR (@report = 'lunch_incomplete' AND ScanCount > 0 AND IsWorkDay = 1 AND (LunchOut IS NULL OR LunchIn IS NULL))
    OR (@report = 'break_complete' AND BreakOut IS NOT NULL AND BreakIn IS NOT NULL)
    OR (@report = 'break_incomplete' AND ScanCount > 0 AND IsWorkDay = 1 AND (BreakOut IS NULL OR BreakIn IS NULL))
ORDER BY Name, CardNo, TrDate
GO

CREATE PROCEDURE [dbo].[sp_rpt_daily_complete]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 0, 'complete'
GO

CREATE PROCEDURE [dbo].[sp_mix_rpt_complete]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 1, 'complete'
GO

CREATE PROCEDURE [dbo].[sp_rpt_daily_incomplete]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 0, 'incomplete'
GO

CREATE PROCEDURE [dbo].[sp_mix_rpt_incomplete]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 1, 'incomplete'
GO

CREATE PROCEDURE [dbo].[sp_rpt_daily_lateness]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 0, 'lateness'
GO

CREATE PROCEDURE [dbo].[sp_mix_rpt_lateness]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 1, 'lateness'
GO

CREATE PROCEDURE [dbo].[sp_rpt_daily_earlyout]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 0, 'earlyout'
GO

CREATE PROCEDURE [dbo].[sp_mix_rpt_earlyout]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 1, 'earlyout'
GO

CREATE PROCEDURE [dbo].[sp_rpt_daily_overtime]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 0, 'overtime'
GO

CREATE PROCEDURE [dbo].[sp_mix_rpt_overtime]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 1, 'overtime'
GO

CREATE PROCEDURE [dbo].[sp_rpt_daily_absentee]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 0, 'absentee'
GO

CREATE PROCEDURE [dbo].[sp_rpt_daily_combine_detail]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 0, 'detail'
GO

CREATE PROCEDURE [dbo].[sp_mix_rpt_combine_detail]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 1, 'detail'
GO

CREATE PROCEDURE [dbo].[sp_rpt_daily_combine_summary]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 0, 'summary'
GO

CREATE PROCEDURE [dbo].[sp_mix_rpt_combine_summary]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 1, 'summary'
GO

CREATE PROCEDURE [dbo].[sp_rpt_daily_combine_detail_status]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 0, 'detail_status'
GO

CREATE PROCEDURE [dbo].[sp_mix_rpt_daily_combine_detail_status]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 1, 'detail_status'
GO

CREATE PROCEDURE [dbo].[sp_rpt_daily_combine_summary_status]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 0, 'summary_status'
GO

CREATE PROCEDURE [dbo].[sp_rpt_daily_lunch_complete]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 0, 'lunch_complete'
GO

CREATE PROCEDURE [dbo].[sp_mix_rpt_lunch_complete]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 1, 'lunch_complete'
GO

CREATE PROCEDURE [dbo].[sp_rpt_daily_lunch_incomplete]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 0, 'lunch_incomplete'
GO

CREATE PROCEDURE [dbo].[sp_mix_rpt_lunch_incomplete]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 1, 'lunch_incomplete'
GO

CREATE PROCEDURE [dbo].[sp_rpt_daily_break_complete]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 0, 'break_complete'
GO

CREATE PROCEDURE [dbo].[sp_rpt_daily_break_incomplete]
    @date_from datetime,
    @date_to datetime,
    @card_from varchar(20) = '',
    @card_to varchar(20) = '',
    @door varchar(2000) = '',
    @department varchar(20) = ''
AS
EXEC sp_ta_attendance @date_from, @date_to, @card_from, @card_to, @door, @department, 0, 'break_incomplete'
GO

-- ------------------------------------------- FVMS visitor database (vis_*) ----
-- Read and written by the card pages when Table39_41 = 'TRUE', through the
-- connection string in Table39_42.

CREATE TABLE [dbo].[vis_Company] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [BuildingID] int NULL,
    [CompanyName] nvarchar(255) NULL,
    [FloorNo] nvarchar(50) NULL,
    [UnitNo] nvarchar(50) NULL,
    [Telephone1] nvarchar(50) NULL,
    [Telephone2] nvarchar(50) NULL,
    [Remark] nvarchar(255) NULL,
    [OfficeNo] nvarchar(50) NULL,
    [ExtNo] nvarchar(50) NULL,
    [ContactPerson1] nvarchar(100) NULL,
    [ContactPerson2] nvarchar(100) NULL,
    [CreatedDateTime] datetime NULL,
    [LastUpdateDateTime] datetime NULL
)
GO

CREATE TABLE [dbo].[vis_Staff] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CompanyID] int NULL,
    [StaffName] nvarchar(100) NULL,
    [ICNo] nvarchar(50) NULL,
    [CardNo] nvarchar(20) NULL,
    [Telephone] nvarchar(50) NULL,
    [MobileNo] nvarchar(50) NULL,
    [Remark] nvarchar(255) NULL,
    [Email] nvarchar(100) NULL,
    [CreatedByID] int NULL,
    [CreatedDateTime] datetime NULL,
    [LastUpdateByID] int NULL,
    [LastUpdateDateTime] datetime NULL
)
GO

CREATE TABLE [dbo].[vis_VisitorCheckInRecord] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CardNo] nvarchar(20) NULL,
    [CheckInDateTime] datetime NULL,
    [CheckOutDateTime] datetime NULL
)
GO
