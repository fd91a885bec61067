-- The database of a fresh install (velviza4.mdb, an SQLite file read through the program's
-- System.Data.OleDb stand-in): every table and column the program uses, and the rows it must find.
-- Column types name what the stand-in returns: INT = Access Long (Int32), SMALLINT = Access Integer
-- (Int16), YESNO = Yes/No (Boolean, stored -1/0), DATETIME (DateTime, stored as text
-- 'yyyy-MM-dd HH:mm:ss'), DOUBLE, TEXT(n)/MEMO (String). Text compares without case, as in Access.

CREATE TABLE Exercise (
  Exercise_Counter INT NOT NULL,
  Exercise_Code TEXT(1) COLLATE NOCASE NOT NULL,
  Exercise_Short_Description TEXT(255) COLLATE NOCASE,
  Exercise_Description TEXT(255) COLLATE NOCASE,
  CommonName TEXT(255) COLLATE NOCASE,
  Update_Date DATETIME,
  Office_Code TEXT(50) COLLATE NOCASE DEFAULT 'MASTER',
  Delete_Flag YESNO NOT NULL DEFAULT 0,
  Both_Flag YESNO NOT NULL DEFAULT 0,
  Module0 YESNO NOT NULL DEFAULT 0,  Module1 YESNO NOT NULL DEFAULT 0,  Module2 YESNO NOT NULL DEFAULT 0,
  Module3 YESNO NOT NULL DEFAULT 0,  Module4 YESNO NOT NULL DEFAULT 0,  Module5 YESNO NOT NULL DEFAULT 0,
  Module6 YESNO NOT NULL DEFAULT 0,  Module7 YESNO NOT NULL DEFAULT 0,  Module8 YESNO NOT NULL DEFAULT 0,
  Module9 YESNO NOT NULL DEFAULT 0,  Module10 YESNO NOT NULL DEFAULT 0, Module11 YESNO NOT NULL DEFAULT 0,
  Module12 YESNO NOT NULL DEFAULT 0, Module13 YESNO NOT NULL DEFAULT 0, Module14 YESNO NOT NULL DEFAULT 0,
  Module15 YESNO NOT NULL DEFAULT 0, Module16 YESNO NOT NULL DEFAULT 0, Module17 YESNO NOT NULL DEFAULT 0,
  Module18 YESNO NOT NULL DEFAULT 0, Module19 YESNO NOT NULL DEFAULT 0, Module20 YESNO NOT NULL DEFAULT 0,
  Module21 YESNO NOT NULL DEFAULT 0, Module22 YESNO NOT NULL DEFAULT 0, Module23 YESNO NOT NULL DEFAULT 0,
  Module24 YESNO NOT NULL DEFAULT 0, Module25 YESNO NOT NULL DEFAULT 0,
  Functional_Flag YESNO NOT NULL DEFAULT 0,
  SLSL_Flag YESNO NOT NULL DEFAULT 0, SLDL_Flag YESNO NOT NULL DEFAULT 0, DLDL_Flag YESNO NOT NULL DEFAULT 0,
  LegReach_Flag YESNO NOT NULL DEFAULT 0, SSArm_Flag YESNO NOT NULL DEFAULT 0, OSArm_Flag YESNO NOT NULL DEFAULT 0,
  DAReach_Flag YESNO NOT NULL DEFAULT 0,
  Face_Flag YESNO NOT NULL DEFAULT 0, Cervical_Flag YESNO NOT NULL DEFAULT 0, Isometrics_Flag YESNO NOT NULL DEFAULT 0,
  Pediatrics_Flag YESNO NOT NULL DEFAULT 0, Stretch_Flag YESNO NOT NULL DEFAULT 0, Passive_Flag YESNO NOT NULL DEFAULT 0,
  Stabilization_Flag YESNO NOT NULL DEFAULT 0, Mobilization_Flag YESNO NOT NULL DEFAULT 0,
  Assisted_Flag YESNO NOT NULL DEFAULT 0, Active_Flag YESNO NOT NULL DEFAULT 0, Resisted_Flag YESNO NOT NULL DEFAULT 0,
  Gym_Flag YESNO NOT NULL DEFAULT 0, Plyometrics_Flag YESNO NOT NULL DEFAULT 0,
  Cardiovascular_Flag YESNO NOT NULL DEFAULT 0, Static_Flag YESNO NOT NULL DEFAULT 0, Yoga_Flag YESNO NOT NULL DEFAULT 0,
  Dynamic_Flag YESNO NOT NULL DEFAULT 0, Positioning_Flag YESNO NOT NULL DEFAULT 0,
  PStretch_Flag YESNO NOT NULL DEFAULT 0, PIsometrics_Flag YESNO NOT NULL DEFAULT 0, PPassive_Flag YESNO NOT NULL DEFAULT 0,
  PStabilization_Flag YESNO NOT NULL DEFAULT 0, ADL_Flag YESNO NOT NULL DEFAULT 0, Motor_Flag YESNO NOT NULL DEFAULT 0,
  PActive_Flag YESNO NOT NULL DEFAULT 0, PResisted_Flag YESNO NOT NULL DEFAULT 0, SMotor_Flag YESNO NOT NULL DEFAULT 0,
  Skills_Flag YESNO NOT NULL DEFAULT 0,
  Infant_Flag YESNO NOT NULL DEFAULT 0, Child_Flag YESNO NOT NULL DEFAULT 0, Pilates_Flag YESNO NOT NULL DEFAULT 0,
  CONSTRAINT PK_Exercise PRIMARY KEY (Exercise_Counter, Exercise_Code)
);

CREATE TABLE Exercise_Text (
  Exercise_Counter INT NOT NULL,
  Exercise_Code TEXT(1) COLLATE NOCASE NOT NULL,
  Language_Code SMALLINT NOT NULL DEFAULT 0,
  Exercise_Text MEMO COLLATE NOCASE,
  Exercise_Special_Instructions MEMO COLLATE NOCASE,
  Sets SMALLINT DEFAULT 0,
  Repetitions SMALLINT DEFAULT 0,
  Repetition_Code SMALLINT DEFAULT 0,
  Times_Code SMALLINT DEFAULT 0,
  Weight TEXT(50) COLLATE NOCASE,
  Weight_Code SMALLINT DEFAULT 0,
  Rest SMALLINT DEFAULT 0,
  Rest_Code SMALLINT DEFAULT 0,
  Hold SMALLINT DEFAULT 0,
  Hold_Code SMALLINT DEFAULT 0,
  Update_Date DATETIME,
  Repetitions_Flag YESNO NOT NULL DEFAULT 0,
  Rate SMALLINT DEFAULT 0,
  Rate2 SMALLINT DEFAULT 0,
  Rate_Code SMALLINT DEFAULT 0,
  CONSTRAINT PK_Exercise_Text PRIMARY KEY (Exercise_Counter, Exercise_Code, Language_Code)
);

CREATE TABLE Picture (
  Exercise_Counter INT NOT NULL,
  Exercise_Code TEXT(1) COLLATE NOCASE NOT NULL,
  Picture_Seq SMALLINT NOT NULL DEFAULT 0,
  Update_Date DATETIME,
  Picture TEXT(50) COLLATE NOCASE,
  OldPicture TEXT(50) COLLATE NOCASE,
  Alignment TEXT(1) COLLATE NOCASE,
  CONSTRAINT PK_Picture PRIMARY KEY (Exercise_Counter, Exercise_Code, Picture_Seq)
);

CREATE TABLE MELink (
  Exercise_Counter INT NOT NULL,
  Exercise_Code TEXT(1) COLLATE NOCASE NOT NULL,
  Muscle_Number INT NOT NULL,
  CONSTRAINT PK_MELink PRIMARY KEY (Exercise_Counter, Exercise_Code, Muscle_Number)
);

CREATE TABLE Muscles (
  Muscle_Number INT NOT NULL CONSTRAINT PK_Muscles PRIMARY KEY,
  Muscle_Name TEXT(100) COLLATE NOCASE
);

CREATE TABLE MCLink (
  Muscle_Number INT NOT NULL,
  Catagory_Number INT NOT NULL,
  CONSTRAINT PK_MCLink PRIMARY KEY (Muscle_Number, Catagory_Number)
);

CREATE TABLE Catagories (
  Catagory_Number INT NOT NULL CONSTRAINT PK_Catagories PRIMARY KEY
);

CREATE TABLE Protocol (
  Protocol_Counter INT NOT NULL,
  Exercise_Counter INT NOT NULL,
  Exercise_Code TEXT(1) COLLATE NOCASE NOT NULL,
  Exercise_Seq SMALLINT DEFAULT 0,
  Standard_Flag YESNO NOT NULL DEFAULT 0,
  Update_Date DATETIME,
  KCriteria TEXT(50) COLLATE NOCASE,
  ICD9 TEXT(50) COLLATE NOCASE,
  Comment MEMO COLLATE NOCASE,
  Exercise_Text MEMO COLLATE NOCASE,
  Exercise_Special_Instructions MEMO COLLATE NOCASE,
  Sets SMALLINT DEFAULT 0,
  Repetitions SMALLINT DEFAULT 0,
  Repetition_Code SMALLINT DEFAULT 0,
  Times_Code SMALLINT DEFAULT 0,
  Weight TEXT(50) COLLATE NOCASE,
  Weight_Code SMALLINT DEFAULT 0,
  Rest SMALLINT DEFAULT 0,
  Rest_Code SMALLINT DEFAULT 0,
  Hold SMALLINT DEFAULT 0,
  Hold_Code SMALLINT DEFAULT 0,
  Rate SMALLINT DEFAULT 0,
  Rate2 SMALLINT DEFAULT 0,
  Rate_Code SMALLINT DEFAULT 0,
  Program TEXT(1) COLLATE NOCASE DEFAULT 'M'
);
CREATE INDEX IX_Protocol_Counter ON Protocol (Protocol_Counter);

CREATE TABLE Standard_Text (
  Text_Counter INT NOT NULL CONSTRAINT PK_Standard_Text PRIMARY KEY,
  Language_Code SMALLINT NOT NULL DEFAULT 0,
  Description TEXT(255) COLLATE NOCASE,
  FileName TEXT(50) COLLATE NOCASE,
  Update_Date DATETIME,
  Office_Code TEXT(50) COLLATE NOCASE DEFAULT 'MASTER',
  ADL_Flag YESNO NOT NULL DEFAULT 0, Amputee_Flag YESNO NOT NULL DEFAULT 0, Aquatic_Flag YESNO NOT NULL DEFAULT 0,
  Assist_Flag YESNO NOT NULL DEFAULT 0, Cardiac_Flag YESNO NOT NULL DEFAULT 0, Chiropractic_Flag YESNO NOT NULL DEFAULT 0,
  Exercise_Flag YESNO NOT NULL DEFAULT 0, ExerciseTherapy_Flag YESNO NOT NULL DEFAULT 0, Misc_Flag YESNO NOT NULL DEFAULT 0,
  Modalities_Flag YESNO NOT NULL DEFAULT 0, Orthopedics_Flag YESNO NOT NULL DEFAULT 0, Pathology_Flag YESNO NOT NULL DEFAULT 0,
  Pediatrics_Flag YESNO NOT NULL DEFAULT 0, Pilates_Flag YESNO NOT NULL DEFAULT 0, Positioning_Flag YESNO NOT NULL DEFAULT 0,
  Posture_Flag YESNO NOT NULL DEFAULT 0, Spinal_Flag YESNO NOT NULL DEFAULT 0, Splinting_Flag YESNO NOT NULL DEFAULT 0,
  Transfers_Flag YESNO NOT NULL DEFAULT 0, Wheelchair_Flag YESNO NOT NULL DEFAULT 0, Yoga_Flag YESNO NOT NULL DEFAULT 0,
  Theraband_Flag YESNO NOT NULL DEFAULT 0,
  Telsatec_Flag YESNO NOT NULL DEFAULT 0
);

CREATE TABLE History (
  History_Key INT NOT NULL CONSTRAINT PK_History PRIMARY KEY,
  First_Name TEXT(50) COLLATE NOCASE,
  Last_Name TEXT(100) COLLATE NOCASE,
  Practitioner_Name TEXT(50) COLLATE NOCASE,
  [Date] DATETIME,
  [Language] SMALLINT DEFAULT 0,
  Comment MEMO COLLATE NOCASE,
  Office_Code TEXT(50) COLLATE NOCASE,
  GridStart DATETIME,
  GridDays SMALLINT DEFAULT 0,
  ChartComment MEMO COLLATE NOCASE,
  ClientId INT DEFAULT 0,
  Email TEXT(100) COLLATE NOCASE,
  Inactive YESNO NOT NULL DEFAULT 0,
  ClientGuid TEXT(50) COLLATE NOCASE
);

CREATE TABLE History_Detail (
  Standard_Flag YESNO NOT NULL DEFAULT 0,
  History_Key INT NOT NULL,
  Exercise_Counter INT NOT NULL,
  Exercise_Code TEXT(1) COLLATE NOCASE NOT NULL,
  Program TEXT(1) COLLATE NOCASE NOT NULL DEFAULT 'M',
  ProgramOrder SMALLINT NOT NULL DEFAULT 0,
  Exercise_Text MEMO COLLATE NOCASE,
  Exercise_Special_Instructions MEMO COLLATE NOCASE,
  Sets SMALLINT DEFAULT 0,
  Repetitions SMALLINT DEFAULT 0,
  Repetitions_Code SMALLINT DEFAULT 0,
  Repetition_Units TEXT(50) COLLATE NOCASE,
  Times_Units TEXT(50) COLLATE NOCASE,
  Weight TEXT(50) COLLATE NOCASE,
  Weight_Units TEXT(50) COLLATE NOCASE,
  Hold SMALLINT DEFAULT 0,
  Hold_Units TEXT(50) COLLATE NOCASE,
  Rest SMALLINT DEFAULT 0,
  Rest_Units TEXT(50) COLLATE NOCASE,
  Rate SMALLINT DEFAULT 0,
  Rate_Units TEXT(50) COLLATE NOCASE,
  Rate2 SMALLINT DEFAULT 0,
  ASets SMALLINT DEFAULT 0,
  ARepetitions SMALLINT DEFAULT 0,
  AWeight TEXT(50) COLLATE NOCASE,
  AHold SMALLINT DEFAULT 0,
  ARest SMALLINT DEFAULT 0,
  ARate SMALLINT DEFAULT 0,
  ARate2 SMALLINT DEFAULT 0,
  CONSTRAINT PrimaryKey PRIMARY KEY (Standard_Flag, History_Key, Exercise_Counter, Exercise_Code, Program, ProgramOrder)
);

CREATE TABLE Pyramids (
  History_Key INT NOT NULL,
  Exercise_Counter INT NOT NULL,
  Exercise_Code TEXT(1) COLLATE NOCASE NOT NULL,
  [Set] SMALLINT NOT NULL,
  Program TEXT(1) COLLATE NOCASE NOT NULL DEFAULT 'M',
  Repetitions SMALLINT DEFAULT 0,
  Weight SMALLINT DEFAULT 0,
  Weight_Code SMALLINT DEFAULT 0,
  ProgramOrder SMALLINT NOT NULL DEFAULT 0,
  ARepetitions SMALLINT DEFAULT 0,
  AWeight SMALLINT DEFAULT 0,
  CONSTRAINT PK_Pyramids PRIMARY KEY (History_Key, Exercise_Counter, Exercise_Code, Program, ProgramOrder, [Set])
);

CREATE TABLE Favorites (
  Practitioner_Code INT NOT NULL,
  Exercise_Counter INT NOT NULL,
  Exercise_Code TEXT(1) COLLATE NOCASE NOT NULL,
  UserId TEXT(255) COLLATE NOCASE,
  CONSTRAINT PK_Favorites PRIMARY KEY (Practitioner_Code, Exercise_Counter, Exercise_Code)
);

CREATE TABLE Practitioner (
  Practitioner_Code INT NOT NULL CONSTRAINT PK_Practitioner PRIMARY KEY,
  Practitioner_Name TEXT(50) COLLATE NOCASE,
  Office_Code TEXT(50) COLLATE NOCASE DEFAULT 'MASTER',
  PractitionerPassword TEXT(50) COLLATE NOCASE,
  PractitionerType TEXT(1) COLLATE NOCASE,
  PractitionerLogin TEXT(50) COLLATE NOCASE,
  Question TEXT(255) COLLATE NOCASE,
  Email TEXT(100) COLLATE NOCASE,
  DeleteFlag YESNO NOT NULL DEFAULT 0
);

CREATE TABLE ProUser (
  UserId TEXT(50) COLLATE NOCASE NOT NULL CONSTRAINT PK_ProUser PRIMARY KEY,
  UserName TEXT(50) COLLATE NOCASE,
  [Password] TEXT(50) COLLATE NOCASE,
  [Question] TEXT(255) COLLATE NOCASE,
  UserType TEXT(1) COLLATE NOCASE
);

CREATE TABLE ListCode (
  ListCode SMALLINT NOT NULL,
  Code SMALLINT NOT NULL,
  LanguageCode SMALLINT NOT NULL DEFAULT 0,
  Description MEMO COLLATE NOCASE,
  SubList SMALLINT DEFAULT 0,
  [Default] YESNO NOT NULL DEFAULT 0,
  Conversion DOUBLE DEFAULT 0,
  Locked YESNO NOT NULL DEFAULT 0,
  Other TEXT(50) COLLATE NOCASE,
  ListOrder SMALLINT DEFAULT 0,
  CONSTRAINT PK_ListCode PRIMARY KEY (ListCode, Code, LanguageCode)
);

CREATE TABLE Tabs (
  TabId INT NOT NULL CONSTRAINT PK_Tabs PRIMARY KEY,
  Name TEXT(50) COLLATE NOCASE,
  Description TEXT(255) COLLATE NOCASE,
  Criteria MEMO COLLATE NOCASE,
  ExclusiveCriteria MEMO COLLATE NOCASE,
  TabOrder SMALLINT DEFAULT 0,
  TabOrder2 SMALLINT DEFAULT 0,
  ProFlag YESNO NOT NULL DEFAULT 0,
  ActiveFlag YESNO NOT NULL DEFAULT 0,
  ExpertFlag YESNO NOT NULL DEFAULT 0,
  TherabandFlag YESNO NOT NULL DEFAULT 0,
  TelsatecFlag YESNO NOT NULL DEFAULT 0,
  VisibleFlag YESNO NOT NULL DEFAULT -1,
  DropDownFlag YESNO NOT NULL DEFAULT 0,
  MusclesFlag YESNO NOT NULL DEFAULT 0,
  PictureFlag YESNO NOT NULL DEFAULT 0,
  ProtocolFlag YESNO NOT NULL DEFAULT 0,
  MusclesGroupFlag YESNO NOT NULL DEFAULT 0,
  DefaultSearchType TEXT(1) COLLATE NOCASE,
  DefaultNameType TEXT(1) COLLATE NOCASE,
  DefaultSearchType2 TEXT(1) COLLATE NOCASE,
  DefaultNameType2 TEXT(1) COLLATE NOCASE,
  ModuleCode TEXT(20) COLLATE NOCASE
);

CREATE TABLE TabCriteria (
  TabId INT NOT NULL,
  CriteriaId INT NOT NULL,
  CONSTRAINT PK_TabCriteria PRIMARY KEY (TabId, CriteriaId)
);

CREATE TABLE SearchCriteria (
  CriteriaId INT NOT NULL CONSTRAINT PK_SearchCriteria PRIMARY KEY,
  Name TEXT(50) COLLATE NOCASE,
  Criteria TEXT(50) COLLATE NOCASE,
  CategoryId INT,
  CriteriaOrder SMALLINT DEFAULT 0,
  NotActive YESNO NOT NULL DEFAULT 0,
  NotExpert YESNO NOT NULL DEFAULT 0
);

CREATE TABLE SearchCategory (
  CategoryId INT NOT NULL CONSTRAINT PK_SearchCategory PRIMARY KEY,
  Name TEXT(50) COLLATE NOCASE,
  Exclusive YESNO NOT NULL DEFAULT 0
);

CREATE TABLE ExerciseCriteria (
  ExerciseCriteriaId INT NOT NULL CONSTRAINT PK_ExerciseCriteria PRIMARY KEY,
  Description TEXT(255) COLLATE NOCASE
);

CREATE TABLE ExerciseCriteriaLink (
  Exercise_Counter INT NOT NULL,
  Exercise_Code TEXT(1) COLLATE NOCASE NOT NULL,
  ExerciseCriteriaId INT NOT NULL,
  CONSTRAINT PK_ExerciseCriteriaLink PRIMARY KEY (Exercise_Counter, Exercise_Code, ExerciseCriteriaId)
);

CREATE TABLE TabExerciseCriteria (
  TabId INT NOT NULL,
  ExerciseCriteriaId INT NOT NULL,
  CONSTRAINT PK_TabExerciseCriteria PRIMARY KEY (TabId, ExerciseCriteriaId)
);

CREATE TABLE Network (
  NetworkCode TEXT(255) COLLATE NOCASE,
  WSFlag YESNO NOT NULL DEFAULT 0,
  CreateDate DATETIME
);

CREATE TABLE ClientHistory (
  Id INTEGER PRIMARY KEY AUTOINCREMENT,
  CreateDate DATETIME,
  Description MEMO COLLATE NOCASE,
  UserId TEXT(255) COLLATE NOCASE,
  Office_Code TEXT(50) COLLATE NOCASE
);

CREATE TABLE StockComments (
  CommentId INT NOT NULL CONSTRAINT PK_StockComments PRIMARY KEY,
  Comment MEMO COLLATE NOCASE,
  [Default] YESNO NOT NULL DEFAULT 0,
  Description TEXT(255) COLLATE NOCASE,
  Office_Code TEXT(50) COLLATE NOCASE DEFAULT 'MASTER'
);

CREATE TABLE Stock (
  ID SMALLINT NOT NULL CONSTRAINT PK_Stock PRIMARY KEY,
  Name TEXT(50) COLLATE NOCASE,
  Language_Code SMALLINT DEFAULT 0
);

CREATE TABLE Tips (
  ID INT NOT NULL CONSTRAINT PK_Tips PRIMARY KEY,
  Description MEMO COLLATE NOCASE,
  CurrentID SMALLINT DEFAULT 0
);

CREATE TABLE Expert_Tips (
  ID INT NOT NULL CONSTRAINT PK_Expert_Tips PRIMARY KEY,
  Description MEMO COLLATE NOCASE,
  CurrentID SMALLINT DEFAULT 0
);

CREATE TABLE [Modules] (
  [Module] SMALLINT NOT NULL CONSTRAINT PK_Modules PRIMARY KEY,
  [Name] TEXT(50) COLLATE NOCASE,
  [Description] TEXT(255) COLLATE NOCASE
);

CREATE TABLE ExerciseVideo (Exercise_Counter INT PRIMARY KEY, CreateDate DATETIME);
CREATE TABLE ExerciseVideoNote (Exercise_Counter INT PRIMARY KEY, Notes TEXT(255) COLLATE NOCASE);

-- Tables of the programs linked with this one (Fitness/Nutrition/Management Maker, video list).
CREATE TABLE Client (
  ClientId INT NOT NULL CONSTRAINT PK_Client PRIMARY KEY,
  Name TEXT(100) COLLATE NOCASE,
  ClientPTId TEXT(50) COLLATE NOCASE,
  Status TEXT(1) COLLATE NOCASE,
  Practitioner_Code INT,
  DOB DATETIME,
  Gender TEXT(10) COLLATE NOCASE
);
CREATE TABLE dbo_exercise (Exercise_Counter INT, HasVideo YESNO NOT NULL DEFAULT 0);

-- A Matrix site's facility tree (ParentId empty at the top) and the users with their facility and
-- rights (AssocCode M = MASTER, A = ADMIN), read from its SQL Server database VelviZa3; the site
-- fills them.
CREATE TABLE Facility (
  FacilityId INT NOT NULL CONSTRAINT PK_Facility PRIMARY KEY,
  FacilityName TEXT(255) COLLATE NOCASE,
  GarvizaCode TEXT(50) COLLATE NOCASE,
  ParentId INT
);
CREATE TABLE Associate (
  AssocId INT NOT NULL CONSTRAINT PK_Associate PRIMARY KEY,
  FacilityId INT NOT NULL,
  UserLogon TEXT(255) COLLATE NOCASE
);
CREATE TABLE AssocRights (
  AssocId INT NOT NULL,
  AssocCode TEXT(1) COLLATE NOCASE
);

-- Seed rows: the plainest ones each edition's start and jobs read. Yes/No values are -1/0.

-- Lists: 0 the sub lists, 6 weight units, 7 time units (Conversion divides a time into seconds),
-- 8 frequency (Conversion = times per week), 9 repetition units, 10 print phrases, 11 languages,
-- 12 elastic colours.
INSERT INTO ListCode (ListCode, Code, LanguageCode, Description, SubList, [Default], Conversion, Locked, Other, ListOrder) VALUES
  (0, 12, 0, 'Colors', 0, 0, 0, -1, ' ', 1),
  (6, 1, 0, 'lbs.', 0, -1, 0, -1, ' ', 1),
  (6, 2, 0, 'elastic band', 12, 0, 0, -1, ' ', 2),
  (6, 18, 0, 'kg', 0, 0, 0, -1, ' ', 3),
  (7, 1, 0, 'seconds', 0, -1, 1, -1, ' ', 1),
  (7, 2, 0, 'minutes', 0, 0, 0.0166666666666667, -1, ' ', 2),
  (8, 1, 0, 'once a day', 0, -1, 7, -1, ' ', 1),
  (8, 2, 0, 'twice a day', 0, 0, 14, -1, ' ', 2),
  (8, 3, 0, 'three times a week', 0, 0, 3, -1, ' ', 3),
  (9, 3, 0, 'repetitions', 0, -1, 0, -1, ' ', 1),
  (9, 5, 0, 'minutes', 0, 0, 0, -1, ' ', 2),
  (10, 8, 0, 'Perform', 0, 0, 0, -1, ' ', 1),
  (10, 9, 0, 'set', 0, 0, 0, -1, ' ', 2),
  (10, 10, 0, 'sets', 0, 0, 0, -1, ' ', 3),
  (10, 11, 0, 'of', 0, 0, 0, -1, ' ', 4),
  (10, 15, 0, 'Perform', 0, 0, 0, -1, ' ', 5),
  (10, 16, 0, 'repetition in', 0, 0, 0, -1, ' ', 6),
  (10, 17, 0, 'repetitions in', 0, 0, 0, -1, ' ', 7),
  (10, 18, 0, 'Use', 0, 0, 0, -1, ' ', 8),
  (10, 19, 0, 'Hold', 0, 0, 0, -1, ' ', 9),
  (10, 20, 0, 'Rest', 0, 0, 0, -1, ' ', 10),
  (10, 21, 0, 'between repetitions', 0, 0, 0, -1, ' ', 11),
  (10, 26, 0, 'repetition', 0, 0, 0, -1, ' ', 12),
  (10, 27, 0, 'repetitions', 0, 0, 0, -1, ' ', 13),
  (10, 28, 0, 'with', 0, 0, 0, -1, ' ', 14),
  (10, 29, 0, 'Caution: User must wear suitable eye protection such as safety goggles during this exercise to protect against possibility of eye injury as a result of the band or tube snapping towards the face if grip is lost or if the band or tube breaks.', 0, 0, 0, 0, NULL, 15),
  (10, 8, 1, 'Haga', 0, 0, 0, -1, ' ', 1),
  (10, 9, 1, 'serie', 0, 0, 0, -1, ' ', 2),
  (10, 10, 1, 'series', 0, 0, 0, -1, ' ', 3),
  (10, 11, 1, 'de', 0, 0, 0, -1, ' ', 4),
  (10, 15, 1, 'Haga', 0, 0, 0, -1, ' ', 5),
  (10, 16, 1, 'repetición en', 0, 0, 0, -1, ' ', 6),
  (10, 17, 1, 'repeticiones en', 0, 0, 0, -1, ' ', 7),
  (10, 18, 1, 'Use', 0, 0, 0, -1, ' ', 8),
  (10, 19, 1, 'Mantenga', 0, 0, 0, -1, ' ', 9),
  (10, 20, 1, 'Descanse', 0, 0, 0, -1, ' ', 10),
  (10, 21, 1, 'entre repeticiones', 0, 0, 0, -1, ' ', 11),
  (10, 26, 1, 'repetición', 0, 0, 0, -1, ' ', 12),
  (10, 27, 1, 'repeticiones', 0, 0, 0, -1, ' ', 13),
  (10, 28, 1, 'con', 0, 0, 0, -1, ' ', 14),
  (10, 29, 1, 'Precaución: El usuario debe protegerse los ojos adecuadamente con unos lentes de seguridad para protegerse de algúna posible herida en la cara que pueda eventualmente ocasionarse en caso de que el tubo o la banda se llegasen a romper o desprenderse de la agarradera.', 0, 0, 0, 0, NULL, 15),
  (11, 0, 0, 'English', 0, -1, 0, -1, ' ', 1),
  (11, 1, 0, 'Spanish', 0, 0, 0, -1, ' ', 2),
  (12, 1, 0, 'tan', 0, 0, 0, -1, ' ', 1),
  (12, 2, 0, 'yellow', 0, 0, 0, -1, ' ', 2),
  (12, 3, 0, 'red', 0, 0, 0, -1, ' ', 3),
  (12, 4, 0, 'green', 0, 0, 0, -1, ' ', 4),
  (12, 5, 0, 'blue', 0, 0, 0, -1, ' ', 5),
  (12, 6, 0, 'black', 0, 0, 0, -1, ' ', 6),
  (12, 7, 0, 'silver', 0, 0, 0, -1, ' ', 7),
  (12, 8, 0, 'gold', 0, 0, 0, -1, ' ', 8);

-- Tabs. Negative ids are the built-in tabs, in the edition lists the program names (CTabs, FmStart):
-- Pro and Active Care -5, -1, -17, -4, -7, -6, -18; Expert -1, -17, -4, -7; Thera-Band software
-- -15, -14, -13, -11, -16, -7 (TabOrder2), also the Thera-Band collection. CTabId names the kind
-- of each; -13 is a protocol tab by its ProtocolFlag. Positive ids are search tabs, each with every
-- check box (TabCriteria).
INSERT INTO Tabs (TabId, Name, Description, Criteria, TabOrder, TabOrder2, ProFlag, ActiveFlag, ExpertFlag, TherabandFlag, ProtocolFlag, DefaultSearchType, DefaultNameType, DefaultSearchType2, DefaultNameType2) VALUES
  (-5, 'All', 'All exercises', NULL, 1, 0, -1, -1, 0, 0, 0, 'N', 'A', 'N', 'A'),
  (-1, 'Find', 'Find', NULL, 4, 0, -1, -1, -1, 0, 0, 'L', 'A', 'L', 'A'),
  (-17, 'Favorites', 'Favorites', NULL, 5, 0, -1, -1, -1, -1, 0, 'N', 'A', 'N', 'A'),
  (-4, 'Protocols', 'Protocols', NULL, 6, 0, -1, -1, -1, 0, -1, 'L', 'A', 'L', 'A'),
  (-7, 'Ed. Topics', 'Education topics', NULL, 7, 6, -1, -1, -1, -1, 0, 'L', 'A', 'L', 'A'),
  (-6, 'Client History', 'Client history', NULL, 8, 0, -1, -1, 0, 0, 0, 'L', 'A', 'L', 'A'),
  (-18, 'More Exercises', 'More exercises', NULL, 25, 0, -1, -1, 0, 0, 0, 'L', 'A', 'L', 'A'),
  (-15, 'Client Reimbursement', 'Client reimbursement', NULL, 30, 1, 0, 0, 0, -1, 0, 'L', 'A', 'L', 'A'),
  (-14, 'Biofreeze® Info', 'Biofreeze topics', NULL, 31, 2, 0, 0, 0, -1, 0, 'L', 'A', 'L', 'A'),
  (-13, 'Protocols', 'Protocols', NULL, 32, 3, 0, 0, 0, -1, -1, 'N', 'A', 'N', 'A'),
  (-11, 'Thera-Band® Info', 'Thera-Band topics', NULL, 33, 4, 0, 0, 0, -1, 0, 'L', 'A', 'L', 'A'),
  (-16, 'Learn', 'Learn how to use the program', NULL, 34, 5, 0, 0, 0, -1, 0, 'L', 'A', 'L', 'A'),
  (12, 'Body Area', 'Body area', NULL, 24, 0, -1, -1, 0, 0, 0, 'N', 'A', 'N', 'A'),
  (36, 'Functional Legs', 'Functional legs', '((SLSL_Flag <> 0 or SLDL_Flag <> 0 or DLDL_Flag <> 0 or LegReach_Flag<>0) and Functional_Flag <> 0)', 13, 0, -1, -1, -1, 0, 0, 'N', 'A', 'N', 'A'),
  (37, 'Functional Arms', 'Functional arms', '((SSArm_Flag <> 0 or OSArm_Flag <> 0 or DAReach_Flag <> 0) and Functional_Flag <> 0)', 12, 0, -1, -1, -1, 0, 0, 'N', 'A', 'N', 'A'),
  (33, 'Thera-Band®', 'Thera-Band exercises', NULL, 35, 7, 0, 0, 0, -1, 0, 'N', 'A', 'N', 'A');

-- Search check boxes: each Criteria names an Exercise Yes/No column. 14 and 15 are the types the
-- Active Care edition leaves out (FmStart sets NotActive on them); 108/109 the pediatric types;
-- 137 Functional as FmStart adds it.
INSERT INTO SearchCategory (CategoryId, Name, Exclusive) VALUES
  (1, 'Specialized', 0), (3, 'Exercise Type', 0), (4, 'Position', 0), (9, 'Pediatric Type', 0);
INSERT INTO SearchCriteria (CriteriaId, Name, Criteria, CategoryId, CriteriaOrder, NotActive, NotExpert) VALUES
  (1, 'Pediatrics', 'Pediatrics_Flag', 1, 1, 0, 0),
  (2, 'Cervical', 'Cervical_Flag', 1, 2, 0, 0),
  (3, 'Stretch', 'Stretch_Flag', 3, 1, 0, 0),
  (4, 'Active', 'Active_Flag', 3, 2, 0, 0),
  (5, 'Resisted', 'Resisted_Flag', 3, 3, 0, 0),
  (14, 'Passive', 'Passive_Flag', 3, 4, -1, 0),
  (15, 'Mobilization', 'Mobilization_Flag', 3, 5, -1, 0),
  (137, 'Functional', 'Functional_Flag', 3, 16, 0, 0),
  (6, 'Static', 'Static_Flag', 4, 1, 0, 0),
  (7, 'Dynamic', 'Dynamic_Flag', 4, 2, 0, 0),
  (108, 'Infant', 'Infant_Flag', 9, 1, 0, 0),
  (109, 'Child', 'Child_Flag', 9, 2, 0, 0);
INSERT INTO TabCriteria (TabId, CriteriaId) SELECT t.TabId, c.CriteriaId FROM Tabs t, SearchCriteria c WHERE t.TabId > 0;

-- The licence row (its NetworkCode is set when the program is registered), a practitioner, the
-- start-up tip.
INSERT INTO Network (NetworkCode, WSFlag) VALUES ('-', 0);
INSERT INTO Practitioner (Practitioner_Code, Practitioner_Name, Office_Code) VALUES (2, 'Therapist', 'MASTER');
INSERT INTO Tips (ID, Description, CurrentID) VALUES (1, 'Start-up tips can be turned off under Settings.', -1);
INSERT INTO Expert_Tips (ID, Description, CurrentID) VALUES (1, 'Start-up tips can be turned off under Settings.', -1);
