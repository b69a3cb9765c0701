-- Schema of CCNA-Exsim.mdb, the exam database, as an SQLite file (the OleDb stand-in opens the
-- file named by Data Source= as SQLite). Inferred from the SQL in 001_MiveMex/src and
-- 002_MiveMex/src/frmsettings.vb; every column the code names is here.
-- Conventions the stand-in relies on:
--  * Yes/No columns are declared YESNO NOT NULL DEFAULT 0, so Mono.Data.Sqlite returns Boolean
--    and a partial INSERT never leaves NULL. Flags are stored as 1/0.
--  * Long text is declared MEMO (read back as String).
--  * The code reads some tables by column position (SELECT * then dr(n)); keep column order.
--  * Text that the SQL compares (names, 'NA' markers) is COLLATE NOCASE, as Jet compares text.
--  * Rows are read without ORDER BY in several places: load rows in logical order and add no
--    indexes to the question tables.
-- Load with: sqlite3 CCNA-Exsim.mdb < schema.sql && sqlite3 CCNA-Exsim.mdb < sample.sql

-- Product code; the row with Product_Name 'EXAMSIM' must exist (frmmain, frmsingleuser).
CREATE TABLE CodeInfo (Product_Code TEXT COLLATE NOCASE, Product_Name TEXT COLLATE NOCASE);

-- Users. Singuser_login: written at login (not for "Guest"). multiuser_login: multi-user screens.
CREATE TABLE Singuser_login (ID INTEGER PRIMARY KEY AUTOINCREMENT, User_Name TEXT COLLATE NOCASE);
CREATE TABLE multiuser_login (candid INTEGER, candname TEXT COLLATE NOCASE, emailid TEXT, passwd TEXT,
  rempasswd YESNO NOT NULL DEFAULT 0);

-- Exam settings: exactly one row, Index = 1; no column may be NULL.
CREATE TABLE AdminConfig ("Index" INTEGER PRIMARY KEY, ExamName TEXT COLLATE NOCASE, Etype TEXT, NofQues INTEGER,
  PassPercentage INTEGER, MaxScore INTEGER, MaxTime INTEGER,
  LearnMode YESNO NOT NULL DEFAULT 0, ExamMode YESNO NOT NULL DEFAULT 0, SimulatorMode YESNO NOT NULL DEFAULT 0,
  BeginScore INTEGER, IntScore INTEGER, ExpScore INTEGER,
  Previous YESNO NOT NULL DEFAULT 0, Review YESNO NOT NULL DEFAULT 0, Exams INTEGER, ExamNum TEXT COLLATE NOCASE,
  BookmarkDef YESNO NOT NULL DEFAULT 0, Pausetimerdef YESNO NOT NULL DEFAULT 0, TrailVersionQuests INTEGER);
-- Defaults shown by "Exam configuration"; one row, Index = 1.
CREATE TABLE AdminDef ("Index" INTEGER PRIMARY KEY, ExamNameDef TEXT, EtypeDef TEXT, NofQuesDef INTEGER,
  PassPercentageDef INTEGER, MaxScoreDef INTEGER, MaxTimeDef INTEGER,
  LearnModeDef YESNO NOT NULL DEFAULT 0, ExamModeDef YESNO NOT NULL DEFAULT 0, SimulatorModeDef YESNO NOT NULL DEFAULT 0,
  BeginScoreDef INTEGER, IntScoreDef INTEGER, ExpScoreDef INTEGER,
  PreviousDef YESNO NOT NULL DEFAULT 0, ReviewDef YESNO NOT NULL DEFAULT 0, ExamsDef INTEGER, ExamNum TEXT,
  BookmarkDef YESNO NOT NULL DEFAULT 0, Pausetimerdef YESNO NOT NULL DEFAULT 0);
-- Filled from advopt.xml (modcon.fetchadvoptfrom_xmlfile); read by position 0..9.
CREATE TABLE advanceopt_det (examnum TEXT, multiuser YESNO NOT NULL DEFAULT 0, cruserac YESNO NOT NULL DEFAULT 0,
  edituserac YESNO NOT NULL DEFAULT 0, disalmode YESNO NOT NULL DEFAULT 0, enafinalexam YESNO NOT NULL DEFAULT 0,
  disaexamconf YESNO NOT NULL DEFAULT 0, disaexamresview YESNO NOT NULL DEFAULT 0, emailrep YESNO NOT NULL DEFAULT 0,
  disaexamreview YESNO NOT NULL DEFAULT 0);
-- First column = font size (10, 12 or 14); needs one row.
CREATE TABLE user_font (FontSize INTEGER NOT NULL DEFAULT 10);

-- Question bank. Exam k = QIds (k-1)*NofQues+1 .. k*NofQues, so QIds 1..Exams*NofQues must all exist.
CREATE TABLE Categories ("Index" INTEGER PRIMARY KEY, CatName TEXT COLLATE NOCASE);
CREATE TABLE Questions (QId INTEGER PRIMARY KEY, CatInd INTEGER NOT NULL, QName MEMO NOT NULL, DiffLevel TEXT,
  QType TEXT NOT NULL, ExhibitPath TEXT NOT NULL DEFAULT 'NA', Expln MEMO NOT NULL DEFAULT 'NA');
-- Learn-mode questions: QIds 1..AdminConfig.TrailVersionQuests, each also in Questions.
CREATE TABLE DemoQuest (QId INTEGER PRIMARY KEY);
-- Options of S/M questions; Index runs 1..n per question.
CREATE TABLE Answers (QId INTEGER, "Index" INTEGER, Answer MEMO NOT NULL, CorrectAns YESNO NOT NULL DEFAULT 0,
  PRIMARY KEY (QId, "Index"));

-- Scratch tables of the current sitting (emptied by the program).
CREATE TABLE QuestIds ("Index" INTEGER, QId INTEGER, Attempted YESNO NOT NULL DEFAULT 0,
  Incorrect YESNO NOT NULL DEFAULT 0, Bookmarked YESNO NOT NULL DEFAULT 0);
CREATE TABLE AnsIds ("Index" INTEGER, AnsId INTEGER, Qid INTEGER);
CREATE TABLE AnsSelected (QId INTEGER, Answer INTEGER);
CREATE TABLE BookMark (QId INTEGER);
CREATE TABLE BookMarkExam (QId INTEGER);
CREATE TABLE incorrectques (Qid INTEGER);
CREATE TABLE incorrectquesexam (Qid INTEGER);
CREATE TABLE Cust_Ques (Qid INTEGER, catind INTEGER);
CREATE TABLE User_Notes (Qid INTEGER, notesfor_ques MEMO NOT NULL DEFAULT 'NA');
-- Explanation pages saved by frmhtmlflashcard: col 1 = html file (002 form), col 2 = html text.
CREATE TABLE tblhtmlfilepath (Qid INTEGER, htmlpath TEXT NOT NULL DEFAULT 'NA', expln MEMO NOT NULL DEFAULT 'NA');

-- Saved results (ExDate/ExTime hold the strings the program writes, so TEXT).
CREATE TABLE ResultsBrief ("Index" INTEGER, CandidateName TEXT COLLATE NOCASE, UserName TEXT COLLATE NOCASE,
  ExamName TEXT, ExDate TEXT, ExTime TEXT, Score INTEGER, PassScore INTEGER, MaxScore INTEGER, Percentage INTEGER,
  Result TEXT, FileName TEXT COLLATE NOCASE, ExamNum TEXT);
CREATE TABLE Muser_ResultsBrief ("Index" INTEGER, CandidateName TEXT COLLATE NOCASE, UserName TEXT COLLATE NOCASE,
  ExamName TEXT, ExDate TEXT, ExTime TEXT, Score INTEGER, PassScore INTEGER, MaxScore INTEGER, Percentage INTEGER,
  Result TEXT, FileName TEXT COLLATE NOCASE, ExamNum TEXT, Email_id TEXT);

-- TL (testlet): one Testlet_ScmQus row per question, read by position:
-- 0 id, 1 scenario text, 2 NoofQus (1..5), 3 image file in the program folder.
CREATE TABLE Testlet_ScmQus (Qid INTEGER, ScQues MEMO NOT NULL, NoofQus INTEGER NOT NULL, ImgPath TEXT NOT NULL);
-- Sub-questions SubQid 1..NoofQus; position 1 = text, 2 = 'S'/'M'.
CREATE TABLE Testlet_ScsubQus (SubQid INTEGER, SubQname MEMO NOT NULL, SQtype TEXT NOT NULL, Qid INTEGER,
  score INTEGER NOT NULL DEFAULT 0);
-- Options; position 0 = AnsId, 1 = text. AnsSel = the chosen AnsId, 0 = none.
CREATE TABLE Testlet_ScAns (AnsId INTEGER, Answer MEMO NOT NULL, Qid INTEGER, SubQid INTEGER,
  CorrectAns YESNO NOT NULL DEFAULT 0, AnsSel INTEGER NOT NULL DEFAULT 0);

-- SML (simlet): same shape as the testlet tables; every SML question needs a Simlet_Mqus row.
CREATE TABLE Simlet_Mqus (Qid INTEGER, Noofqus INTEGER NOT NULL);
CREATE TABLE Simlet_SubQus (SubQid INTEGER, SubQname MEMO NOT NULL, SQtype TEXT NOT NULL, Qid INTEGER,
  score INTEGER NOT NULL DEFAULT 0);
CREATE TABLE Simlet_Ans (AnsId INTEGER, Answer MEMO NOT NULL, Qid INTEGER, SubQid INTEGER,
  CorrectAns YESNO NOT NULL DEFAULT 0, AnsSel INTEGER NOT NULL DEFAULT 0);

-- SIM (router simulator). Exp_Conf: 'NA' or a file in the program folder named x.con / x.exp.
-- Simuresfilename: 'NA' or the base name of App_path()\Simures\<name>.txt (set by the program).
CREATE TABLE Simulator_Confpath (Qid INTEGER, Simuqname MEMO NOT NULL, Exp_Conf TEXT NOT NULL DEFAULT 'NA',
  Simuresfilename TEXT COLLATE NOCASE NOT NULL DEFAULT 'NA');
-- Expected commands; prompt = DevName & CmdPmt; words starting "<" take CmdVal1..4.
CREATE TABLE Simulator_commands ("Index" INTEGER, QId INTEGER, DevName TEXT NOT NULL, CmdPmt TEXT NOT NULL,
  Command TEXT COLLATE NOCASE NOT NULL, Response MEMO NOT NULL DEFAULT 'NA', ResPmt TEXT NOT NULL DEFAULT 'NA',
  CmdVal1 TEXT NOT NULL DEFAULT 'NA', CmdVal2 TEXT NOT NULL DEFAULT 'NA', CmdVal3 TEXT NOT NULL DEFAULT 'NA',
  CmdVal4 TEXT NOT NULL DEFAULT 'NA', CmdTyped YESNO NOT NULL DEFAULT 0);

-- DT2: drag Question labels onto Answer boxes; AnsSrno 1..n; correct when AnsSel = AnsSrno on AnsCor rows.
CREATE TABLE DragNDrop (Qid INTEGER, AnsSrno INTEGER, Question MEMO NOT NULL, Answer MEMO NOT NULL,
  AnsCor YESNO NOT NULL DEFAULT 0, Quesctlvisible YESNO NOT NULL DEFAULT 0, Ansctlvisible YESNO NOT NULL DEFAULT 0,
  AnsSel INTEGER NOT NULL DEFAULT 0, AnsRand INTEGER NOT NULL DEFAULT 0);
-- DT3: drag texts into slots; position 1 = Question (draggable, 'NA' = none); Answer 'NA' = no slot;
-- AnsSel = text dropped (NULL = empty). Slot rows (Answer <> 'NA') take AnsInd 1..k first.
CREATE TABLE DragNDrop1 (Qid INTEGER, Question MEMO COLLATE NOCASE NOT NULL, Answer MEMO COLLATE NOCASE NOT NULL,
  AnsInd INTEGER, AnsSel MEMO);
-- DT1: drag answers onto places in an image. Dispcoranssrno <> 0 marks target rows (AnsSrNo 1..k,
-- holding their own AnsSrNo); 0 = distractor.
CREATE TABLE DragDropType1 (Qid INTEGER, AnsSrNo INTEGER, Answer MEMO NOT NULL, AnsCtlVisible YESNO NOT NULL DEFAULT 0,
  Dispcoranssrno INTEGER NOT NULL DEFAULT 0, AnsSel INTEGER NOT NULL DEFAULT 0, AnsRnd INTEGER NOT NULL DEFAULT 0);
-- DT1 question text and image (program folder); conf_filepath 'NA' or a simulator config file.
CREATE TABLE Type1ImagePath (Qid INTEGER, QName MEMO NOT NULL, ImgPathType1 TEXT NOT NULL,
  conf_filepath TEXT NOT NULL DEFAULT 'NA');
-- DT1 drop targets in image pixels ('Label' rows, in target order); a 'PictureBox' row gives the image size.
CREATE TABLE coordinates (Qid INTEGER, Ctltype TEXT COLLATE NOCASE NOT NULL, CtlVisible YESNO NOT NULL DEFAULT 0,
  CtlTop INTEGER NOT NULL, CtlLeft INTEGER NOT NULL, CtlWidth INTEGER NOT NULL, CtlHeight INTEGER NOT NULL);

-- SIM1 (wireless access point). waptypeques by position: 0 qid, 1 correct answer, 2 user answer
-- ('UA' = unanswered), 3 qtitle ('accwireless'/'accmacfilter'), 4 strategy
-- ('ssidname','ssidbr','secmode','swb','macadd').
CREATE TABLE waptypeques (qid INTEGER, corans MEMO NOT NULL, userans MEMO NOT NULL DEFAULT 'UA', qtitle TEXT NOT NULL,
  strategy TEXT NOT NULL);
-- AP settings, columns 0..8 by position. userstatus 0 = given rows, 1 = the candidate's rows;
-- AnsCor 1 = the expected configuration.
CREATE TABLE accpoint_wireless (wireless_conf TEXT, wireless_netmode TEXT, wireless_netname TEXT,
  wireless_channel TEXT, wireless_broadcast TEXT, wireless_secmode TEXT, wireless_macfilter TEXT, hostname TEXT,
  wireless_secpass TEXT, qid INTEGER, userstatus YESNO NOT NULL DEFAULT 0, AnsCor YESNO NOT NULL DEFAULT 0);
-- MAC filter list: position 1 = client MAC, 3 = permit, 4 = deny ('True'/'False').
CREATE TABLE accpoint_macfilter (devname TEXT, clientmacaddr TEXT COLLATE NOCASE NOT NULL DEFAULT 'NA', macname TEXT,
  permit TEXT, deny TEXT, qid INTEGER, userstatus YESNO NOT NULL DEFAULT 0, AnsCor YESNO NOT NULL DEFAULT 0);
CREATE TABLE accpoint_setup_autoconfdhcp (qid INTEGER, userstatus YESNO NOT NULL DEFAULT 0);
CREATE TABLE accpoint_setup_staticip (qid INTEGER, userstatus YESNO NOT NULL DEFAULT 0);
-- SIM2 (no question screen in the program): position 4 = 'yes' when correct, 6 = user answer ('NA' = none).
CREATE TABLE simulator1qus (qid INTEGER, c1 TEXT, c2 TEXT, c3 TEXT, result TEXT, c5 TEXT, userans TEXT NOT NULL DEFAULT 'NA');

-- Unused by the reachable code (modqusset).
CREATE TABLE tbl_qusset (q_set1 INTEGER, q_set2 INTEGER, q_set3 INTEGER, q_set4 INTEGER, q_set5 INTEGER, q_set6 INTEGER);
