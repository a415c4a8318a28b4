-- The program's database (TeldalorData/Result.teldalor) in SQLite SQL: the schema that GetData, DBobj
-- and DeleteUser read and write, and its seed rows. No user rows: a first start opens the add-user
-- wizard. Date/Time columns hold 'yyyy-MM-dd HH:mm:ss' text (see stubs/OleDb/JetSql.vb).
CREATE TABLE MResult (MR_AutoID INTEGER PRIMARY KEY AUTOINCREMENT, MR_UserID TEXT, MR_Date DATETIME, MR_Time DATETIME,
  MR_Slot INTEGER DEFAULT 0, MR_Type INTEGER DEFAULT 0, MR_Value1 REAL DEFAULT 0, MR_Value2 REAL DEFAULT 0,
  MR_Value3 REAL DEFAULT 0, MR_BGType INTEGER DEFAULT 0, MR_Note TEXT, MR_UploadDate DATETIME);
CREATE TABLE UserProfile (UP_AutoID INTEGER PRIMARY KEY AUTOINCREMENT, UP_UserID TEXT, UP_Name TEXT, UP_Birthdat DATETIME,
  UP_Sex INTEGER DEFAULT 0, UP_Height REAL DEFAULT 0, UP_Height1 REAL DEFAULT 0, UP_Height2 REAL DEFAULT 0,
  UP_Weight REAL DEFAULT 0, UP_TargetU REAL DEFAULT 0, UP_TargetU1 REAL DEFAULT 0, UP_TargetL REAL DEFAULT 0,
  UP_TargetL1 REAL DEFAULT 0, UP_Time1 DATETIME, UP_Time2 DATETIME, UP_Time3 DATETIME, UP_Time4 DATETIME,
  UP_Time5 DATETIME, UP_Time6 DATETIME, UP_Time7 DATETIME, UP_Sys_TargetU REAL DEFAULT 0, UP_Sys_TargetL REAL DEFAULT 0,
  UP_Dia_TargetU REAL DEFAULT 0, UP_Dia_TargetL REAL DEFAULT 0, UP_ThermoTargetU REAL DEFAULT 0, UP_ThermoTargetL REAL DEFAULT 0);
CREATE TABLE UserSystemSet (US_AutoID INTEGER PRIMARY KEY AUTOINCREMENT, US_UserID TEXT, US_Lang INTEGER DEFAULT 1,
  US_BGUnit INTEGER DEFAULT 1, US_Meter INTEGER DEFAULT 1, US_UserNo INTEGER DEFAULT 0, US_COM INTEGER DEFAULT 0,
  US_BPUnit INTEGER DEFAULT 1, US_HeightUnit INTEGER DEFAULT 1, US_WeightUnit INTEGER DEFAULT 1, US_ThermoUnit INTEGER DEFAULT 1);
CREATE TABLE LanguageName (LI_Cde INTEGER, LanguageName TEXT, Visible TEXT, OrderNo INTEGER);
CREATE TABLE LanguageItem (LI_AutoID INTEGER PRIMARY KEY AUTOINCREMENT, LI_Type TEXT, LI_Language TEXT, LI_Cde INTEGER, LI_Context TEXT);
-- OrderNo is the meter's key (UserSystemSet.US_Meter); the visible meters run 1 to n in list order.
CREATE TABLE MeterInfo (OrderNo INTEGER, MeterName TEXT, MeterID TEXT, IsHID BOOLEAN, UserNo INTEGER, Visible TEXT);
-- The update server's address (the stand-in in stubs/ serves on this machine).
CREATE TABLE LiveUpdate (UP_AutoID INTEGER PRIMARY KEY AUTOINCREMENT, UP_RemotePath TEXT);

INSERT INTO LiveUpdate (UP_RemotePath) VALUES ('http://127.0.0.1:8765');

INSERT INTO LanguageName VALUES (1, 'English', '1', 1), (2, '繁體中文', '1', 2);

INSERT INTO MeterInfo VALUES
  (1, 'TD-4243', 'TD4243', 1, 1, '1'),
  (2, 'TD-4222', 'TD4222', 1, 1, '1'),
  (3, 'TD-4255', 'TD4255', 1, 1, '1'),
  (4, 'TD-3018', 'TD3018', 1, 1, '1'),
  (5, 'TD-4222B', 'TD4222B', 1, 1, '1'),
  (6, 'TD-3128', 'TD3128', 1, 4, '1'),
  (7, 'TD-4225', 'TD4225', 0, 1, '1'),
  (8, 'TD-3215', 'TD3215', 0, 1, '1'),
  (9, 'TD-3132', 'TD3132', 0, 1, '1'),
  (10, 'TD-3232', 'TD3232', 0, 1, '1'),
  (11, 'TD-3252', 'TD3252', 0, 1, '1'),
  (12, 'TD-3261', 'TD3261', 0, 2, '1');

-- LI_Language is the culture name that LI_Type 'Language' gives for My.Settings.SLang.
INSERT INTO LanguageItem (LI_Type, LI_Language, LI_Cde, LI_Context) VALUES
  ('Language', 'en', 1, 'en'), ('Language', 'en', 2, 'zh-TW'),
  ('Language', 'zh-TW', 1, 'en'), ('Language', 'zh-TW', 2, 'zh-TW'),
  ('LanguageName', 'en', 1, 'English'), ('LanguageName', 'en', 2, 'Traditional Chinese'),
  ('LanguageName', 'zh-TW', 1, '英文'), ('LanguageName', 'zh-TW', 2, '繁體中文'),
  ('ShowType', 'en', 1, 'ALL'), ('ShowType', 'zh-TW', 1, 'ALL'),
  ('slot', 'en', 0, 'All'), ('slot', 'en', 1, 'Night'), ('slot', 'en', 2, 'Before breakfast'),
  ('slot', 'en', 3, 'After breakfast'), ('slot', 'en', 4, 'Before lunch'), ('slot', 'en', 5, 'After lunch'),
  ('slot', 'en', 6, 'Before dinner'), ('slot', 'en', 7, 'After dinner'), ('slot', 'en', 8, 'Bedtime'),
  ('slot', 'zh-TW', 0, '全部'), ('slot', 'zh-TW', 1, '半夜'), ('slot', 'zh-TW', 2, '早餐前'),
  ('slot', 'zh-TW', 3, '早餐後'), ('slot', 'zh-TW', 4, '午餐前'), ('slot', 'zh-TW', 5, '午餐後'),
  ('slot', 'zh-TW', 6, '晚餐前'), ('slot', 'zh-TW', 7, '晚餐後'), ('slot', 'zh-TW', 8, '睡前'),
  ('TimeRange', 'en', 0, 'All day'), ('TimeRange', 'en', 1, 'AM (00:00-11:59)'), ('TimeRange', 'en', 2, 'PM (12:00-23:59)'),
  ('TimeRange', 'zh-TW', 0, '全天'), ('TimeRange', 'zh-TW', 1, '上午 (00:00-11:59)'), ('TimeRange', 'zh-TW', 2, '下午 (12:00-23:59)'),
  ('DataRange', 'en', 1, 'Last month'), ('DataRange', 'en', 2, 'Last 2 months'), ('DataRange', 'en', 3, 'Last 6 months'),
  ('DataRange', 'en', 4, 'Last year'), ('DataRange', 'en', 5, 'All'),
  ('DataRange', 'zh-TW', 1, '最近一個月'), ('DataRange', 'zh-TW', 2, '最近兩個月'), ('DataRange', 'zh-TW', 3, '最近六個月'),
  ('DataRange', 'zh-TW', 4, '最近一年'), ('DataRange', 'zh-TW', 5, '全部'),
  ('BGUnit', 'en', 1, 'mg/dL'), ('BGUnit', 'en', 2, 'mmol/L'), ('BGUnit', 'zh-TW', 1, 'mg/dL'), ('BGUnit', 'zh-TW', 2, 'mmol/L'),
  ('BPUnit', 'en', 1, 'mmHg'), ('BPUnit', 'en', 2, 'kPa'), ('BPUnit', 'zh-TW', 1, 'mmHg'), ('BPUnit', 'zh-TW', 2, 'kPa'),
  ('ThermoUnit', 'en', 1, '°C'), ('ThermoUnit', 'en', 2, '°F'), ('ThermoUnit', 'zh-TW', 1, '°C'), ('ThermoUnit', 'zh-TW', 2, '°F'),
  ('HeightUnit', 'en', 1, 'cm'), ('HeightUnit', 'en', 2, 'ft/in'), ('HeightUnit', 'zh-TW', 1, '公分'), ('HeightUnit', 'zh-TW', 2, '英尺/英寸'),
  ('WeightUnit', 'en', 1, 'kg'), ('WeightUnit', 'en', 2, 'lb'), ('WeightUnit', 'zh-TW', 1, '公斤'), ('WeightUnit', 'zh-TW', 2, '磅'),
  ('WeekDayName', 'en', 1, 'Sunday'), ('WeekDayName', 'en', 2, 'Monday'), ('WeekDayName', 'en', 3, 'Tuesday'),
  ('WeekDayName', 'en', 4, 'Wednesday'), ('WeekDayName', 'en', 5, 'Thursday'), ('WeekDayName', 'en', 6, 'Friday'),
  ('WeekDayName', 'en', 7, 'Saturday'),
  ('WeekDayName', 'zh-TW', 1, '星期日'), ('WeekDayName', 'zh-TW', 2, '星期一'), ('WeekDayName', 'zh-TW', 3, '星期二'),
  ('WeekDayName', 'zh-TW', 4, '星期三'), ('WeekDayName', 'zh-TW', 5, '星期四'), ('WeekDayName', 'zh-TW', 6, '星期五'),
  ('WeekDayName', 'zh-TW', 7, '星期六'),
  ('chartgroup', 'en', 1, 'Date'), ('chartgroup', 'en', 2, 'Hour'), ('chartgroup', 'en', 3, 'Weekday'), ('chartgroup', 'en', 4, 'Slot'),
  ('chartgroup', 'zh-TW', 1, '日期'), ('chartgroup', 'zh-TW', 2, '小時'), ('chartgroup', 'zh-TW', 3, '星期'), ('chartgroup', 'zh-TW', 4, '餐別'),
  ('BPChartGroup', 'en', 1, 'Date'), ('BPChartGroup', 'en', 2, 'Hour'), ('BPChartGroup', 'en', 3, 'Weekday'),
  ('BPChartGroup', 'zh-TW', 1, '日期'), ('BPChartGroup', 'zh-TW', 2, '小時'), ('BPChartGroup', 'zh-TW', 3, '星期'),
  ('BGReportName', 'en', 1, 'Blood Glucose Report'), ('BGReportName', 'zh-TW', 1, '血糖報表'),
  ('BPReportName', 'en', 1, 'Blood Pressure Report'), ('BPReportName', 'zh-TW', 1, '血壓報表'),
  ('ThermoReportName', 'en', 1, 'Temperature Report'), ('ThermoReportName', 'zh-TW', 1, '體溫報表');
