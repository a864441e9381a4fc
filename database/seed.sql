-- =============================================================================
-- seed.sql: the rows a first start of the product needs (T-SQL, SQL Server).
--
-- * the administrator account: user name admin, password admin. Login.aspx
--   compares user name and password as plain text (COLLATE
--   Latin1_General_CS_AS), so the password is stored as typed. The role is
--   "Enterprise System Admin", the role Utility.CheckAccess lets through
--   everywhere. The SystemUser_01..04 flags are the text 'TRUE'/'FALSE':
--   no forced password change (_01), may change it (_02), password ages as
--   Table39 says (_03), not disabled (_04); _05 last login day (yyyyMMdd,
--   none yet), _06 count of login days ('0', far below Table39's 30).
-- * that role's row in Table15, as SystemRoleUser.aspx writes it;
-- * the one-row settings tables the pages read: Table39 (the values
--   SystemConfig.aspx writes for a first row, with 3 login retries),
--   tblGlobalUtility (licence columns _11.._14 empty: no licence), table41
--   (company name);
-- * the two built-in time sets and time zones, "00" no access and "01" free
--   access, that the time-set and time-zone pages keep read-only and list as
--   choices;
-- * the late reasons the attendance reports and procedure count by their
--   fixed ids (2 medical, 3 annual, 4 unpaid leave, 5 no-pay hours), named as
--   the reports label them; reasons a user adds are numbered after them.
-- * the transaction codes, one row each in TrCode and in the language tables
--   Table05 (pt-BR), Table02 (es-ES) and Table04 (zh-CN), which the lists and
--   the live, alarm and group views join: the codes of Department_TrCode's
--   list. A description says only what the code's own use shows: C0/CO entry,
--   CI/C1 exit (the attendance reports, the card-track camera pages), and the
--   codes the live and alarm lists colour red or blue are alarms, with that
--   colour in TrCode_02; any other code is described by itself.
-- Nothing that a job of the product creates itself.
-- =============================================================================

INSERT INTO [dbo].[Table15] ([Table15_01], [Table15_02], [Table15_03])
VALUES ('Enterprise System Admin', 'System', 'System')
GO

INSERT INTO [dbo].[SystemUser] ([UserID], [Passwd], [Role], [RoleLevel], [SystemUserAccessNo],
    [SystemUser_01], [SystemUser_02], [SystemUser_03], [SystemUser_04], [SystemUser_05], [SystemUser_06])
VALUES ('admin', 'admin', 'Enterprise System Admin', '00', '01',
    'FALSE', 'FALSE', 'FALSE', 'FALSE', '', '0')
GO

-- Table39_01..08 facility codes, _09 CCTV type, _10.._19 e-mail, _20.._29 SMS,
-- _31 SMTP port, _32 days before a password change, _33 login retries,
-- _34 facility codes on, _35 fingerprint brand, _36 SMTP SSL,
-- _41 FVMS link on, _42 FVMS connection string
INSERT INTO [dbo].[Table39] ([Table39_01], [Table39_02], [Table39_03], [Table39_04], [Table39_05],
    [Table39_06], [Table39_07], [Table39_08], [Table39_09], [Table39_10],
    [Table39_11], [Table39_12], [Table39_13], [Table39_14], [Table39_15],
    [Table39_16], [Table39_17], [Table39_18], [Table39_19], [Table39_20],
    [Table39_21], [Table39_22], [Table39_23], [Table39_24], [Table39_25],
    [Table39_26], [Table39_27], [Table39_28], [Table39_29], [Table39_30],
    [Table39_31], [Table39_32], [Table39_33], [Table39_34], [Table39_35],
    [Table39_36], [Table39_41], [Table39_42])
VALUES ('0000', '0000', '0000', '0000', '0000',
    '0000', '0000', '0000', 'M', '',
    'FALSE', '', '', 'FALSE', '',
    '', '', '', '', '',
    '', '', '', 'FALSE', '',
    '', '', '', '', '',
    '', '30', '3', '0', 'ZK',
    'FALSE', 'FALSE', '')
GO

INSERT INTO [dbo].[tblGlobalUtility] ([tblGlobalUtility_03], [tblGlobalUtility_11], [tblGlobalUtility_12],
    [tblGlobalUtility_13], [tblGlobalUtility_14], [tblGlobalUtility_15])
VALUES ('0', NULL, NULL, NULL, NULL, '0')
GO

INSERT INTO [dbo].[Table41] ([Table41_01], [Table41_02], [Table41_03], [Table41_04], [Table41_05],
    [Table41_06], [Table41_07], [Table41_08], [Table41_09], [Table41_10])
VALUES ('My Company', '', '', '', '', '', '', '', '', '')
GO

INSERT INTO [dbo].[TimeSet] ([TSNo], [Descr], [Start01], [End01], [Start02], [End02], [Start03], [End03])
VALUES ('00', 'No Access Time Set', '00:00', '00:00', '00:00', '00:00', '00:00', '00:00')
GO

INSERT INTO [dbo].[TimeSet] ([TSNo], [Descr], [Start01], [End01], [Start02], [End02], [Start03], [End03])
VALUES ('01', 'Free Access Time Set', '00:00', '23:59', '00:00', '00:00', '00:00', '00:00')
GO

INSERT INTO [dbo].[TimeZone] ([TZNo], [Descr], [MON], [TUE], [WED], [THU], [FRI], [SAT], [SUN], [TimeZone_01])
VALUES ('00', 'No Access', '00', '00', '00', '00', '00', '00', '00', '00')
GO

INSERT INTO [dbo].[TimeZone] ([TZNo], [Descr], [MON], [TUE], [WED], [THU], [FRI], [SAT], [SUN], [TimeZone_01])
VALUES ('01', 'Free Access', '01', '01', '01', '01', '01', '01', '01', '01')
GO

-- the guard-tour administrator (GTLogin.aspx): user admin, password admin, access level Admin.
INSERT INTO [dbo].[GTUser] ([UserID], [Password], [AccessLevel])
VALUES ('admin', 'admin', 'Admin')
GO

SET IDENTITY_INSERT [dbo].[LateReasontbl] ON
INSERT INTO [dbo].[LateReasontbl] ([LateReasonID], [LateReasonCode], [LateReasonDescription]) VALUES (2, 'ML', 'Medical Leave')
INSERT INTO [dbo].[LateReasontbl] ([LateReasonID], [LateReasonCode], [LateReasonDescription]) VALUES (3, 'AL', 'Annual Leave')
INSERT INTO [dbo].[LateReasontbl] ([LateReasonID], [LateReasonCode], [LateReasonDescription]) VALUES (4, 'UL', 'Unpay Leave')
INSERT INTO [dbo].[LateReasontbl] ([LateReasonID], [LateReasonCode], [LateReasonDescription]) VALUES (5, 'NPH', 'No Pay Hour')
SET IDENTITY_INSERT [dbo].[LateReasontbl] OFF
GO

INSERT INTO [dbo].[TrCode] ([Code], [TRANSACTIONS], [TrCode_02]) VALUES
    ('C!', 'C!', NULL), ('C#', 'C#', NULL), ('C$', 'C$', NULL), ('C%', 'Alarm (C%)', 'Red'),
    ('C+', 'C+', NULL), ('C-', 'C-', NULL), ('C)', 'C)', NULL), ('C0', 'Entry (C0)', NULL),
    ('C1', 'Exit (C1)', NULL), ('C2', 'Alarm (C2)', 'Blue'), ('C3', 'C3', NULL), ('C5', 'C5', NULL),
    ('C6', 'Alarm (C6)', 'Red'), ('C7', 'C7', NULL), ('C8', 'C8', NULL), ('C9', 'C9', NULL),
    ('C=', 'C=', NULL), ('C@', 'C@', NULL), ('CA', 'CA', NULL), ('CB', 'CB', NULL),
    ('CC', 'CC', NULL), ('CE', 'CE', NULL), ('CF', 'CF', NULL), ('CG', 'Alarm (CG)', 'Red'),
    ('CH', 'CH', NULL), ('C&', 'C&', NULL), ('CJ', 'Alarm (CJ)', 'Red'), ('CO', 'Entry (CO)', NULL),
    ('C[', 'C[', NULL), ('C]', 'C]', NULL), ('C^', 'C^', NULL), ('C(', 'C(', NULL),
    ('CV', 'CV', NULL), ('Cd', 'Cd', NULL), ('C4', 'C4', NULL), ('CI', 'Exit (CI)', NULL),
    ('Ck', 'Ck', NULL), ('Cl', 'Cl', NULL), ('Cm', 'Cm', NULL), ('Cn', 'Cn', NULL),
    ('Cz', 'Alarm (Cz)', 'Red'), ('Cp', 'Cp', NULL), ('Cq', 'Alarm (Cq)', 'Red'), ('Cr', 'Cr', NULL),
    ('Cs', 'Alarm (Cs)', 'Red'), ('Ct', 'Ct', NULL), ('Cx', 'Cx', NULL), ('Cy', 'Cy', NULL),
    ('D0', 'D0', NULL), ('D1', 'D1', NULL), ('D2', 'D2', NULL), ('D3', 'D3', NULL),
    ('D4', 'D4', NULL), ('D5', 'D5', NULL), ('D6', 'D6', NULL), ('D7', 'D7', NULL),
    ('D8', 'D8', NULL), ('D9', 'D9', NULL), ('DA', 'DA', NULL), ('DB', 'DB', NULL),
    ('DC', 'DC', NULL), ('DD', 'DD', NULL), ('A4', 'A4', NULL), ('A5', 'A5', NULL)
GO

INSERT INTO [dbo].[Table05] ([Table05_01], [Table05_02]) SELECT [Code], [TRANSACTIONS] FROM [dbo].[TrCode]
INSERT INTO [dbo].[Table02] ([Table02_01], [Table02_02]) SELECT [Code], [TRANSACTIONS] FROM [dbo].[TrCode]
INSERT INTO [dbo].[Table04] ([Table04_01], [Table04_02]) SELECT [Code], [TRANSACTIONS] FROM [dbo].[TrCode]
GO
