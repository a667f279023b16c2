''' <summary>
''' Brings an existing database and its stored settings up to the schema level held in DBUPDATEID.
''' Update reads the level last recorded in Cfg, creates any missing base tables on every call, and
''' then runs each numbered block whose threshold is above that level, in ascending order. Some
''' blocks hand work to UpdateOBal or ConvertPartnerGroups. At the end it rebuilds a trigger with
''' CreateTriggers and a summary view with CreateViews, then records the new level. Every statement
''' goes through the shared Conn connection, and settings are read and written through Cfg. Update,
''' CreateViews and CreateTriggers skip failing statements, so a partly applied schema does not stop
''' the statements that follow.
''' </summary>
Public Class cUpdateDB
    ''' <summary>
    ''' Target level written to Cfg("DBUPDATEID") at the end of Update. A store recorded below this
    ''' value runs every block with a lower threshold, so a new block needs a threshold no greater
    ''' than this constant, and the constant must be raised with it.
    ''' </summary>
    Const DBUPDATEID = 193
    Public Sub New()
    End Sub
    Public Sub Update()
        ' With Resume Next, a statement that fails, such as adding a column that already exists,
        ' is skipped and the next one runs. An error inside UpdateOBal or ConvertPartnerGroups,
        ' which set no handler of their own, abandons the rest of that sub, and execution resumes
        ' after the call here.
        On Error Resume Next
        ' Val reads the leading digits of the stored setting, and text with no leading digits
        ' gives 0, which runs every numbered block. For example, a stored "185" gives V = 185, so
        ' only the blocks at 186, 187, 188, 189, 190 and 191 run, plus the block tied to
        ' DBUPDATEID.
        Dim V As Integer = CInt(Val(Cfg("DBUPDATEID")))
        ' The existence-guarded creations below do not depend on V, so they run on every call and
        ' create only tables that are missing.
        If Not TableExists(Conn, "SYNC_DELETED") Then
            ExecuteImmediate(Conn, "CREATE TABLE SYNC_DELETED (TABLENAME VARCHAR(50) NOT NULL, UUID CHAR(32) NOT NULL)", Nothing)
        End If
        ' A new USERS table is seeded with one row, USERID 991, and a comma-separated permission
        ' list. The seed runs only in the same call that creates the table, so rows that already
        ' exist are never overwritten.
        If Not TableExists(Conn, "USERS") Then
            ExecuteImmediate(Conn, "CREATE TABLE USERS ( USERID INT NOT NULL, USERNAME VARCHAR(20) NOT NULL, FULLNAME VARCHAR(50), PWD VARCHAR(20) NOT NULL, PERMSTR VARCHAR(500) NOT NULL, CONSTRAINT PK_USERS PRIMARY KEY (USERID), CONSTRAINT UNQ_USERS_1 UNIQUE (USERNAME) )", Nothing)
            ExecuteImmediate(Conn, "INSERT INTO USERS ( USERID,USERNAME,FULLNAME,PWD,PERMSTR ) VALUES ( 991,'admin','Administrator','admin','MPRT,MPRT.V,MPRT.A,MPRT.M,MPRT.D,MPAR,MPAR.V,MPAR.A,MPAR.M,MPAR.D,MOTH,MOTH.V,MOTH.A,MOTH.M,MOTH.D,TMAT,TMAT.V,TMAT.A,TMAT.M,TMAT.D,TLGR,TLGR.V,TLGR.A,TLGR.M,TLGR.D,RMAT,RMAT.V,RLGR,RLGR.V' )", Nothing)
        End If
        ' The foreign key is added in a second statement after the table is created. It refers to
        ' PARTYMASTER, which must already exist, or that one statement fails and is skipped.
        If Not TableExists(Conn, "MFINALS") Then
            ExecuteImmediate(Conn, "CREATE TABLE MFINALS(PARTYID Integer NOT NULL,MDATE Date NOT NULL,BALANCE Decimal(10,2) NOT NULL,CONSTRAINT PK_MFINALS PRIMARY KEY(PARTYID,MDATE))", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MFINALS ADD CONSTRAINT FK_MFINALS_PARTY FOREIGN KEY (PARTYID) REFERENCES PARTYMASTER (PARTYID)", Nothing)
        End If
        ' The team row with ID 201 is inserted only while a count of it returns 0, so repeated
        ' calls never add a second copy.
        If GetQryResultN(Conn, "SELECT COUNT(TEAMID) FROM TEAMMASTER WHERE TEAMID=201", Nothing) = 0 Then
            ExecuteImmediate(Conn, "INSERT INTO TEAMMASTER (TEAMID,TEAMNAME) VALUES (201,'DRAW')", Nothing)
        End If
        If Not TableExists(Conn, "MATCHBOOK") Then
            ExecuteImmediate(Conn, "CREATE TABLE MATCHBOOK ( MATCHID INT NOT NULL, MATCHDAY INT NOT NULL, PARTYID INT NOT NULL, AMT1 DECIMAL(10,4), AMT2 DECIMAL(10,4), AMT3 DECIMAL(10,4), CONSTRAINT PK_MATCHBOOK PRIMARY KEY (MATCHID,MATCHDAY,PARTYID) )", Nothing)
        End If
        If Not TableExists(Conn, "MATCHTALLY") Then
            ExecuteImmediate(Conn, "CREATE TABLE MATCHTALLY ( MATCHID INT NOT NULL, PARTYID INT NOT NULL, TALLY_OK CHAR(1), CONSTRAINT PK_MATCHTALLY PRIMARY KEY (MATCHID,PARTYID) )", Nothing)
        End If
        If Not TableExists(Conn, "EMAILLIST") Then
            ExecuteImmediate(Conn, "CREATE TABLE EMAILLIST ( ID INT NOT NULL, EMAIL VARCHAR(100), CONSTRAINT PK_EMAIL_LIST PRIMARY KEY (ID) )", Nothing)
        End If
        If Not TableExists(Conn, "MATCHPPT") Then
            ExecuteImmediate(Conn, "CREATE TABLE MATCHPPT (MATCHID INT Not NULL, PARTYID INT Not NULL, SELF_PATTI_PER Decimal(8, 4), PT1_PARTYID INT, PT2_PARTYID INT, PT3_PARTYID INT, PT4_PARTYID INT, PT1_PER Decimal(8, 4), PT2_PER Decimal(8, 4), PT3_PER decimal(8,4), PT4_PER decimal(8,4), PT_TOT_PER DECIMAL(8,4),PPT1_PARTYID INT, PPT2_PARTYID INT, PPT1_PER decimal(8,4), PPT2_PER decimal(8,4), PPT_TOT_PER DECIMAL(8,4),TRFACTO INT, TRFCOMMTO INT, TRFCOMMTO_2 INT, CONSTRAINT PK_MATCHPPT PRIMARY KEY (MATCHID, PARTYID))", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHPPT ADD CONSTRAINT FK_MATCHPPT_1 FOREIGN KEY (MATCHID) REFERENCES MATCHMAIN (MATCHID)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHPPT ADD CONSTRAINT FK_MATCHPPT_2 FOREIGN KEY (PARTYID) REFERENCES PARTYMASTER (PARTYID)", Nothing)
        End If
        ' A new MCOUNTER is filled from the distinct MATCHID and MATCHDATE pairs already in
        ' MATCHMAIN. DISTINCT keeps the inserted pairs unique, which the (TID, TDATE) primary key
        ' requires.
        If Not TableExists(Conn, "MCOUNTER") Then
            ExecuteImmediate(Conn, "CREATE TABLE MCOUNTER (TID INT NOT NULL, TDATE DATE NOT NULL, CONSTRAINT PK_MCOUNTER PRIMARY KEY (TID, TDATE))", Nothing)
            ExecuteImmediate(Conn, "INSERT INTO MCOUNTER (TID,TDATE) SELECT DISTINCT MATCHID,MATCHDATE FROM MATCHMAIN", Nothing)
        End If
        ' Each numbered block runs once for a store recorded below its threshold. The blocks are
        ' kept in ascending order because later blocks update or index columns that earlier blocks
        ' add.
        If V < 107 Then
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD OBAL_TRANSID INT", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD C_COMM DECIMAL(8,4)", Nothing)
        End If
        If V < 108 Then
            ExecuteImmediate(Conn, "ALTER TABLE ACTRANSMASTER ADD CUPID INT", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE CUPMAIN ADD DECLAREDATE DATE", Nothing)
        End If
        ' CPP and, in the next block, EPP are filled only when the stored setting is currently
        ' empty, so values a user has already set are kept.
        If V < 109 Then
            If Cfg("CPP") = "" Then Cfg("CPP") = "CBM"
        End If
        If V < 110 Then
            If Cfg("EPP") = "" Then Cfg("EPP") = "CBM321"
        End If
        ' These four flags are set to "1" without checking their current values, so any earlier
        ' setting is replaced.
        If V < 111 Then
            Cfg("MatchPartyBets") = "1"
            Cfg("ShowPlayerBets") = "1"
            Cfg("ShowMeterBets") = "1"
            Cfg("ShowKhaddaBets") = "1"
        End If
        If V < 112 Then
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD MFINALDATE DATE", Nothing)
        End If
        If V < 113 Then
            ' Each update touches only rows whose TRANSSRC is still NULL, so the first matching
            ' rule wins. For example, a row with narration 'TRFR. TO X' and MATCHID 5 gets 3 from
            ' this statement, and the MATCHID rule that follows no longer sees it.
            ExecuteImmediate(Conn, "UPDATE ACTRANSMASTER SET TRANSSRC=3 WHERE TRANSSRC IS NULL AND (NARRATION LIKE 'TRFR. TO %' OR NARRATION LIKE 'TRFR. FROM %')", Nothing)
            ExecuteImmediate(Conn, "UPDATE ACTRANSMASTER SET TRANSSRC=4 WHERE TRANSSRC IS NULL AND (MATCHID<>0)", Nothing)
            ExecuteImmediate(Conn, "UPDATE ACTRANSMASTER SET TRANSSRC=5 WHERE TRANSSRC IS NULL AND (CUPID<>0)", Nothing)
            ExecuteImmediate(Conn, "UPDATE ACTRANSMASTER SET TRANSSRC=9 WHERE TRANSSRC IS NULL AND BOOK='O'", Nothing)
            ExecuteImmediate(Conn, "UPDATE ACTRANSMASTER SET TRANSSRC=1 WHERE TRANSSRC IS NULL AND BOOK='J'", Nothing)
        End If
        If V < 116 Then
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD M_COMM2 DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD M_PER DECIMAL(8,4), ADD S_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD COMM2 DECIMAL(8,4)", Nothing)
            ' Existing parties receive 100 in the two new percentage columns. Rows added later
            ' depend on whatever code inserts them.
            ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET M_PER=100 WHERE M_PER IS NULL", Nothing)
            ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET S_PER=100 WHERE S_PER IS NULL", Nothing)
        End If
        If V < 118 Then
            ' The columns are added first and then back-filled with 0, so existing rows hold zero
            ' rather than NULL in UNDERPARTYID and PATTI_PER.
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD UNDERPARTYID INT,ADD PATTI_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET UNDERPARTYID=0 WHERE UNDERPARTYID IS NULL", Nothing)
            ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET PATTI_PER=0 WHERE PATTI_PER IS NULL", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD HIDDENROW CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "UPDATE MATCHTRANS SET HIDDENROW='N' WHERE HIDDENROW IS NULL", Nothing)
        End If
        If V < 119 Then
            ' If the constraint is absent, the drop fails and Resume Next skips it.
            ExecuteImmediate(Conn, "ALTER TABLE MATCHMAIN DROP CONSTRAINT UNQ_MATCHMAIN_1", Nothing)
        End If
        If V < 120 Then
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD AMT_SHOW DECIMAL(12,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD AMT_SHOW DECIMAL(12,4)", Nothing)
        End If
        If V < 121 Then
            ' Seeds AMT_SHOW from AMOUNT only where it is still NULL, so values already set are
            ' kept.
            ExecuteImmediate(Conn, "UPDATE MATCHTRANS SET AMT_SHOW=AMOUNT WHERE AMT_SHOW IS NULL", Nothing)
            ExecuteImmediate(Conn, "UPDATE SESSIONTRANS SET AMT_SHOW=AMOUNT WHERE AMT_SHOW IS NULL", Nothing)
        End If
        If V < 122 Then
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD AMT1_SHOW DECIMAL(12,4),ADD AMT2_SHOW DECIMAL(12,4),ADD AMT3_SHOW DECIMAL(12,4)", Nothing)
            ' Copies the three amounts only on rows where both AMT1_SHOW and AMT2_SHOW are NULL. A
            ' row with either one already set keeps all three values as they are.
            ExecuteImmediate(Conn, "UPDATE MATCHTRANS SET AMT1_SHOW=AMT1,AMT2_SHOW=AMT2,AMT3_SHOW=AMT3 WHERE AMT1_SHOW IS NULL AND AMT2_SHOW IS NULL", Nothing)
        End If
        If V < 124 Then
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD PATTI_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "UPDATE SESSIONTRANS SET PATTI_PER=0 WHERE PATTI_PER IS NULL", Nothing)
        End If
        If V < 126 Then
            ExecuteImmediate(Conn, "ALTER TABLE CUPTRANS ADD AMT_SHOW DECIMAL(12,4)", Nothing)
            ExecuteImmediate(Conn, "UPDATE CUPTRANS SET AMT_SHOW=AMOUNT WHERE AMT_SHOW IS NULL", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE CUPTRANS ADD HIDDENROW CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "UPDATE CUPTRANS SET HIDDENROW='N' WHERE HIDDENROW IS NULL", Nothing)
        End If
        If V < 127 Then
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD P_PER DECIMAL(8,4), ADD TM_COMM DECIMAL(8,4), ADD TS_COMM DECIMAL(8,4), ADD TM_COMM2 DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD TRFCOMMTO INT, ADD TRFACTO INT ", Nothing)
            ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET P_PER=100 WHERE P_PER IS NULL", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERTRANS ADD RATE_SHOW DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD TCOMM DECIMAL(8,4), ADD TCOMMAMT1 DECIMAL(12,4), ADD TCOMMAMT2 DECIMAL(12,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD TCOMM DECIMAL(8,4), ADD TCOMM2 DECIMAL(8,4), ADD TCOMMAMT DECIMAL(12,4)", Nothing)
        End If
        If V < 128 Then
            ' The column is declared with DEFAULT 'N' and NOT NULL. The following update sets 'N'
            ' on any rows that remain NULL.
            ExecuteImmediate(Conn, "ALTER TABLE MATCHMAIN ADD ABANDON CHAR(1) DEFAULT 'N' NOT NULL", Nothing)
            ExecuteImmediate(Conn, "UPDATE MATCHMAIN SET ABANDON='N' WHERE ABANDON IS NULL", Nothing)
            ' After the default is applied, rows with MATCHTYPE 1 or 2 and WIN_TEAM = 3 are set to
            ' 'Y'.
            ExecuteImmediate(Conn, _
 "UPDATE MATCHMAIN SET ABANDON='Y' WHERE MATCHTYPE IN (1,2) AND WIN_TEAM=3", Nothing)
        End If
        If V < 129 Then
            ExecuteImmediate(Conn, "CREATE TABLE CUPDECLARE (CUPID INT NOT NULL,TEAMID INT NOT NULL,TEAMRESULT CHAR(1) NOT NULL,DDATE DATE NOT NULL,CONSTRAINT PK_CUPDECLARE PRIMARY KEY (CUPID,TEAMID))", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE CUPDECLARE ADD CONSTRAINT FK_CUPDECLARE_CUPID FOREIGN KEY (CUPID) REFERENCES CUPMAIN (CUPID)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE CUPDECLARE ADD CONSTRAINT FK_CUPDECLARE_TEAMID FOREIGN KEY (TEAMID) REFERENCES TEAMMASTER (TEAMID)", Nothing)
        End If
        If V < 130 Then
            ExecuteImmediate(Conn, "ALTER TABLE ACTRANSDETAIL ADD MFINAL CHAR(1)", Nothing)
        End If
        If V < 131 Then
            ExecuteImmediate(Conn, "ALTER TABLE ACTRANSMASTER ADD TEAMID INT", Nothing)
        End If
        If V < 132 Then
            ExecuteImmediate(Conn, "ALTER TABLE TEAMMASTER ADD CONSTRAINT UNQ_TEAMMASTER_1 UNIQUE(TEAMNAME)", Nothing)
        End If

        If V < 135 Then
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD UNDERPARTYID2 INT,ADD PATTI_PER2 DECIMAL(8,4),ADD UNDERPARTYID3 INT,ADD PATTI_PER3 DECIMAL(8,4),ADD UNDERPARTYID4 INT,ADD PATTI_PER4 DECIMAL(8,4)", Nothing)
        End If
        If V < 136 Then
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD K_COMM DECIMAL(8,4),ADD TK_COMM DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE KHADDATRANS ADD COMM DECIMAL(8,4),ADD COMMAMT1 DECIMAL(12,4),ADD COMMAMT2 DECIMAL(12,4),ADD TCOMM DECIMAL(8,4),ADD TCOMMAMT1 DECIMAL(12,4),ADD TCOMMAMT2 DECIMAL(12,4)", Nothing)
        End If
        ' Both settings are written without checking their current values, replacing anything
        ' stored earlier.
        If V < 139 Then
            Cfg("Thousand") = "1000"
            Cfg("Decimal") = "2"
        End If
        If V < 140 Then
            ExecuteImmediate(Conn, "ALTER TABLE TEAMMASTER ADD CONSTRAINT UNQ_TEAMMASTER_1 UNIQUE (TEAMNAME)", Nothing)
        End If
        If V < 141 Then
            ExecuteImmediate(Conn, "ALTER TABLE ACTRANSDETAIL ADD ENTRYOK CHAR(1)", Nothing)
            ' Detail rows that existed before the column was added are marked 'Y'.
            ExecuteImmediate(Conn, "UPDATE ACTRANSDETAIL SET ENTRYOK='Y' WHERE ENTRYOK IS NULL", Nothing)
        End If
        If V < 142 Then
            ExecuteImmediate(Conn, "ALTER TABLE MATCHMAIN ADD GHTML CHAR(1)", Nothing)
        End If
        If V < 143 Then
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD MTR_PER DECIMAL(8,4),ADD K_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE METERTRANS  ADD PATTI_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERTRANS ADD PATTI_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE KHADDATRANS ADD PATTI_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "UPDATE METERTRANS SET PATTI_PER=0 WHERE PATTI_PER IS NULL", Nothing)
            ExecuteImmediate(Conn, "UPDATE PLAYERTRANS SET PATTI_PER=0 WHERE PATTI_PER IS NULL", Nothing)
            ExecuteImmediate(Conn, "UPDATE KHADDATRANS SET PATTI_PER=0 WHERE PATTI_PER IS NULL", Nothing)
        End If
        If V < 144 Then
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD SHOWBOOK CHAR(1)", Nothing)
        End If
        If V < 145 Then
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD BOOKNO SMALLINT", Nothing)
            ' BOOKNO is set to 1 where it is NULL or 0. Rows that already hold another number keep
            ' it.
            ExecuteImmediate(Conn, "UPDATE MATCHTRANS SET BOOKNO=1 WHERE BOOKNO IS NULL OR BOOKNO=0", Nothing)
        End If
        If V < 146 Then
            ExecuteImmediate(Conn, "ALTER TABLE ACTRANSDETAIL ADD TALLYAC CHAR(1)", Nothing)
        End If
        If V < 147 Then
            ExecuteImmediate(Conn, "CREATE INDEX ACTRANSMASTER_TRANSDATE ON ACTRANSMASTER (TRANSDATE)", Nothing)
            ExecuteImmediate(Conn, "CREATE INDEX PARTYMASTER_TYPEID ON PARTYMASTER (TYPEID)", Nothing)
            ExecuteImmediate(Conn, "CREATE INDEX PARTYMASTER_PARTNERID ON PARTYMASTER (PARTNERID)", Nothing)
        End If
        If V < 148 Then
            ' Inserts party 701 with TYPEID 4 and zero balances. The insert has no existence
            ' check, so it depends on this block running once. The block below 163 sets TYPEID 4
            ' on the same party again.
            ExecuteImmediate(Conn, "INSERT INTO PARTYMASTER (PARTYID,PARTY,TYPEID,OBALANCE,CBALANCE) VALUES (701,'CASH',4,0,0)", Nothing)
        End If
        If V < 149 Then
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD P_COMM DECIMAL(8,4), ADD TP_COMM DECIMAL(8,4), ADD TC_COMM DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD TC_COMM DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERTRANS ADD COMM DECIMAL(8,4), ADD COMMAMT1 DECIMAL(12,4), ADD COMMAMT2 DECIMAL(12,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERTRANS ADD TCOMM DECIMAL(8,4), ADD TCOMMAMT1 DECIMAL(12,4), ADD TCOMMAMT2 DECIMAL(12,4)", Nothing)
        End If
        If V < 152 Then
            ExecuteImmediate(Conn, "ALTER TABLE CUPTRANS ADD TCOMM DECIMAL(8,4), ADD TP_COMM DECIMAL(8,4), ADD TCOMMAMT DECIMAL(12,4)", Nothing)
        End If
        If V < 153 Then
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD STATUS CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD STATUS CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERTRANS ADD STATUS CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE KHADDATRANS ADD STATUS CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE CUPTRANS ADD STATUS CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE METERTRANS ADD STATUS CHAR(1)", Nothing)
        End If
        If V < 154 Then
            ' Changes the stored type of three columns in place. The block below 171 later widens
            ' other SESSIONTRANS amounts the same way.
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERTRANS ALTER RUNS TYPE DECIMAL(12,2)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERTRANS ALTER PRUNS TYPE DECIMAL(12,2)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERTRANS ALTER PMG TYPE DECIMAL(12,2)", Nothing)
        End If

        If V < 155 Then
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD TALLY_OK CHAR(1)", Nothing)
        End If
        If V < 156 Then
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD COMMITED DECIMAL(12,4) ", Nothing)
        End If
        If V < 157 Then
            ' UpdateOBal fills PARTYMASTER.OBALANCE from opening-balance transactions. See its own
            ' comments for which rows it leaves unchanged.
            UpdateOBal()
        End If
        If V < 158 Then
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD UNDERPARTYID Int, ADD PATTI_PER Decimal(8,4), ADD UNDERPARTYID2 Int, ADD PATTI_PER2 Decimal(8,4), ADD UNDERPARTYID3 Int, ADD PATTI_PER3 Decimal(8,4), ADD UNDERPARTYID4 Int, ADD PATTI_PER4 Decimal(8,4)", Nothing)
        End If
        If V < 159 Then
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD TALLY_OK CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHMAIN ALTER MATCHNAME TYPE Varchar(120)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHMAIN ALTER COUNTRY TYPE Varchar(64)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHMAIN ALTER GROUND TYPE Varchar(64)", Nothing)
        End If
        If V < 160 Then
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD SRNO INT", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD SRNO INT", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERTRANS ADD SRNO INT", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE KHADDATRANS ADD SRNO INT", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE METERTRANS ADD SRNO INT", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE CUPTRANS ADD SRNO INT", Nothing)
        End If
        If V < 161 Then
            ' The trigger is deactivated and dropped here, but CreateTriggers recreates
            ' PLAYERTRANS_BIU0 at the end of every Update call, so it is present afterwards.
            ExecuteImmediate(Conn, "ALTER TRIGGER PLAYERTRANS_BIU0 INACTIVE", Nothing)
            ExecuteImmediate(Conn, "DROP TRIGGER PLAYERTRANS_BIU0", Nothing)
        End If
        If V < 162 Then
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD EDSTATUS VARCHAR(20)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD EDSTATUS VARCHAR(20)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE METERTRANS ADD EDSTATUS VARCHAR(20)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERTRANS ADD EDSTATUS VARCHAR(20)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE KHADDATRANS ADD EDSTATUS VARCHAR(20)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE CUPTRANS ADD EDSTATUS VARCHAR(20)", Nothing)
        End If
        If V < 163 Then
            ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET TYPEID=4 WHERE PARTYID=701", Nothing)
        End If
        If V < 165 Then
            ExecuteImmediate(Conn, "ALTER TABLE ACTRANSDETAIL ADD FLAG CHAR(1)", Nothing)
        End If
        If V < 166 Then
            ' Adds the same UUID CHAR(32), REVTIME and REVFLAG columns to each listed table. The
            ' UUID has the same width as SYNC_DELETED.UUID created above.
            ExecuteImmediate(Conn, "ALTER TABLE ACTRANSDETAIL ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE ACTRANSMASTER ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE CONFIG ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE CUPDECLARE ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE CUPMAIN ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE CUPTRANS ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE GROUPMASTER ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE KHADDAMAIN ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE KHADDATRANS ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHBOOK ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHMAIN ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTALLY ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE METERMAIN ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE METERTRANS ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MFINALS ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERMAIN ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERMASTER ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERTRANS ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONMAIN ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE TEAMMASTER ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE TRELATE ADD UUID CHAR(32), ADD REVTIME TIMESTAMP, ADD REVFLAG CHAR(1)", Nothing)
        End If
        If V < 167 Then
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERTRANS ADD TALLY_OK CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE KHADDATRANS ADD TALLY_OK CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE METERTRANS ADD TALLY_OK CHAR(1)", Nothing)
        End If
        If V < 169 Then
            ExecuteImmediate(Conn, "CREATE INDEX MATCHTRANS_MATCHID ON MATCHTRANS (MATCHID)", Nothing)
            ExecuteImmediate(Conn, "CREATE INDEX MATCHTRANS_UNDERPARTYID ON MATCHTRANS (UNDERPARTYID)", Nothing)
            ExecuteImmediate(Conn, "CREATE INDEX MATCHTRANS_STATUS ON MATCHTRANS (STATUS)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD CONSTRAINT FK_SESSIONTRANS_2 FOREIGN KEY (PARTYID) REFERENCES PARTYMASTER (PARTYID)", Nothing)
            ExecuteImmediate(Conn, "CREATE INDEX SESSIONTRANS_MATCHID ON SESSIONTRANS (MATCHID)", Nothing)
            ExecuteImmediate(Conn, "CREATE INDEX SESSIONTRANS_RUNS ON SESSIONTRANS (RUNS)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD PATTI_SEL VARCHAR(10)", Nothing)
            ' Existing parties with a NULL PATTI_SEL receive 'MSPKC'.
            ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET PATTI_SEL='MSPKC' WHERE PATTI_SEL IS NULL", Nothing)
        End If
        If V < 170 Then
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD EDTIME TIMESTAMP", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD EDTIME TIMESTAMP", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE KHADDATRANS ADD EDTIME TIMESTAMP", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE METERTRANS ADD EDTIME TIMESTAMP", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERTRANS ADD EDTIME TIMESTAMP", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE CUPTRANS ADD EDTIME TIMESTAMP", Nothing)
        End If
        If V < 171 Then
            ' Widens each SESSIONTRANS amount column to DECIMAL(16,4), one statement per column,
            ' so one failure does not block the others.
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ALTER AMOUNT TYPE DECIMAL(16,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ALTER RATE TYPE DECIMAL(16,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ALTER AMT1 TYPE DECIMAL(16,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ALTER AMT2 TYPE DECIMAL(16,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ALTER COMMAMT1 TYPE DECIMAL(16,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ALTER COMMAMT2 TYPE DECIMAL(16,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ALTER TCOMMAMT1 TYPE DECIMAL(16,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ALTER TCOMMAMT2 TYPE DECIMAL(16,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ALTER RESULTAMT TYPE DECIMAL(16,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ALTER AMT_SHOW TYPE DECIMAL(16,4)", Nothing)
        End If
        If V < 172 Then
            Cfg("SessionPartyBets") = "1"
        End If
        If V < 173 Then
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD PARTY_TYPE CHAR(1)", Nothing)
            ' Both NULL and blank PARTY_TYPE values become 'P'.
            ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET PARTY_TYPE='P' WHERE PARTY_TYPE='' OR PARTY_TYPE IS NULL", Nothing)
        End If
        If V < 176 Then
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD UNDERPARTYID1 Int, ADD PATTI_PER1 Decimal(8,4), ADD UNDERPARTYID2 Int, ADD PATTI_PER2 Decimal(8,4), ADD UNDERPARTYID3 Int, ADD PATTI_PER3 Decimal(8,4), ADD UNDERPARTYID4 Int, ADD PATTI_PER4 Decimal(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD TRFCOMMTO Int", Nothing)
        End If
        If V < 177 Then
            ' ConvertPartnerGroups regroups and may delete partner parties. See its own comments
            ' for the rules it follows.
            ConvertPartnerGroups()
        End If
        If V < 179 Then
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER   ADD TRFCOMMTO_2 INT, ADD TM_COMM_2 DECIMAL(8,4), ADD TM_COMM2_2 DECIMAL(8,4), ADD TS_COMM_2 DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS    ADD TRFCOMMTO_2 INT, ADD TCOMM_2 DECIMAL(8,4), ADD TCOMM2_2 DECIMAL(8,4), ADD TCOMMAMT_2 DECIMAL(16,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS  ADD TRFCOMMTO_2 INT, ADD TCOMM_2 DECIMAL(8,4), ADD TCOMMAMT1_2 DECIMAL(16,4), ADD TCOMMAMT2_2 DECIMAL(16,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS    ADD TRFCOMMTO_2 INT", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS    ADD TCOMMAMT_2 DECIMAL(16,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS  ADD TRFCOMMTO_2 INT", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS  ADD TCOMMAMT1_2 DECIMAL(16,4), ADD TCOMMAMT2_2 DECIMAL(16,4)", Nothing)
        End If
        If V < 183 Then
            ExecuteImmediate(Conn, "ALTER TABLE ACTRANSDETAIL ADD STATUS CHAR(1)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD TP_COMM_2 DECIMAL(8,4), ADD TK_COMM_2 DECIMAL(8,4), ADD TC_COMM_2 DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE KHADDATRANS  ADD TCOMM_2 DECIMAL(8,4), ADD TCOMMAMT1_2 DECIMAL(16,4), ADD TCOMMAMT2_2 DECIMAL(16,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE METERTRANS   ADD TCOMM_2 DECIMAL(8,4), ADD TCOMMAMT1_2 DECIMAL(16,4), ADD TCOMMAMT2_2 DECIMAL(16,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERTRANS  ADD TCOMM_2 DECIMAL(8,4), ADD TCOMMAMT1_2 DECIMAL(16,4), ADD TCOMMAMT2_2 DECIMAL(16,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE CUPTRANS     ADD TCOMM_2 DECIMAL(8,4), ADD TCOMMAMT1_2 DECIMAL(16,4), ADD TCOMMAMT2_2 DECIMAL(16,4)", Nothing)
        End If
        If V < 185 Then
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD SELF_PATTI_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD SELF_PATTI_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD SELF_PATTI_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE KHADDATRANS ADD SELF_PATTI_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE METERTRANS  ADD SELF_PATTI_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERTRANS ADD SELF_PATTI_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE CUPTRANS ADD SELF_PATTI_PER DECIMAL(8,4)", Nothing)

            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD PATTI_PLUS VARCHAR(10)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD PATTI_PLUS VARCHAR(10)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD PATTI_PLUS VARCHAR(10)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE KHADDATRANS ADD PATTI_PLUS VARCHAR(10)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE METERTRANS ADD PATTI_PLUS VARCHAR(10)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERTRANS ADD PATTI_PLUS VARCHAR(10)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE CUPTRANS ADD PATTI_PLUS VARCHAR(10)", Nothing)
        End If
        If V < 186 Then
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD CUP_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET CUP_PER=100 WHERE CUP_PER IS NULL", Nothing)

            ' Blank or NULL PATTI_PLUS values become '0000' before the per-party shift below.
            ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET PATTI_PLUS='0000' WHERE (PATTI_PLUS IS NULL OR PATTI_PLUS='')", Nothing)
            ' Selects parties whose first under-party slot points at the party itself with a
            ' non-zero share. That share is moved to SELF_PATTI_PER and the remaining slots move
            ' up by one.
            Using DT As New DataTable
                FillTable(Conn, "SELECT * FROM PARTYMASTER WHERE UNDERPARTYID=PARTYID AND PATTI_PER<>0", DT, Nothing)
                For Each R As DataRow In DT.Rows
                    ' The five updates run in this order so that each slot is copied from the next
                    ' slot before the next slot is overwritten. For example, slots (self 10, B 20,
                    ' C 30, D 5) become SELF_PATTI_PER 10, then (B 20, C 30, D 5, 0 0).
                    ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET SELF_PATTI_PER=PATTI_PER WHERE PARTYID=" & R("PARTYID"), Nothing)
                    ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET UNDERPARTYID=UNDERPARTYID2,PATTI_PER=PATTI_PER2 WHERE PARTYID=" & R("PARTYID"), Nothing)
                    ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET UNDERPARTYID2=UNDERPARTYID3,PATTI_PER2=PATTI_PER3 WHERE PARTYID=" & R("PARTYID"), Nothing)
                    ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET UNDERPARTYID3=UNDERPARTYID4,PATTI_PER3=PATTI_PER4 WHERE PARTYID=" & R("PARTYID"), Nothing)
                    ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET UNDERPARTYID4=0,PATTI_PER4=0 WHERE PARTYID=" & R("PARTYID"), Nothing)
                Next
            End Using
        End If

        If V < 187 Then
            ' The column is added as NOT NULL, and the following update then fills any NULLs with
            ' the match's MATCHDATE.
            ExecuteImmediate(Conn, "ALTER TABLE MATCHMAIN ADD DECLAREDATE DATE NOT NULL", Nothing)
            ExecuteImmediate(Conn, "UPDATE MATCHMAIN SET DECLAREDATE=MATCHDATE WHERE DECLAREDATE IS NULL", Nothing)
            ' Rounds every stored amount to two decimals, for example 12.3456 to 12.35.
            ExecuteImmediate(Conn, "UPDATE ACTRANSDETAIL SET AMT = ROUND(AMT,2)", Nothing)
        End If

        If V < 188 Then
            ' Clears TRFACTO where it points at the party's own ID.
            ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET TRFACTO=NULL WHERE TRFACTO=PARTYID", Nothing)
        End If

        If V < 189 Then
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD PPT1_PARTYID INT", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD PPT1_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD PPT2_PARTYID INT", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PARTYMASTER ADD PPT2_PER DECIMAL(8,4)", Nothing)

            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD PPT1_PARTYID INT", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD PPT1_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD PPT2_PARTYID INT", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD PPT2_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE MATCHTRANS ADD PPT_TOT_PER DECIMAL(8,4)", Nothing)

            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD PPT1_PARTYID INT", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD PPT1_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD PPT2_PARTYID INT", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD PPT2_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE SESSIONTRANS ADD PPT_TOT_PER DECIMAL(8,4)", Nothing)

            ExecuteImmediate(Conn, "ALTER TABLE KHADDATRANS ADD PPT_TOT_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE METERTRANS ADD PPT_TOT_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE PLAYERTRANS ADD PPT_TOT_PER DECIMAL(8,4)", Nothing)
            ExecuteImmediate(Conn, "ALTER TABLE CUPTRANS ADD PPT_TOT_PER DECIMAL(8,4)", Nothing)
        End If
        If V < 190 Then
            ExecuteImmediate(Conn, "CREATE INDEX IDX_GROUPMASTER1 ON GROUPMASTER (GROUPNAME)", Nothing)
            ExecuteImmediate(Conn, "CREATE INDEX IDX_PARTYMASTER1 ON PARTYMASTER (PARTY)", Nothing)
            ExecuteImmediate(Conn, "CREATE INDEX IDX_TEAMMASTER1 ON TEAMMASTER (TEAMNAME)", Nothing)
            ExecuteImmediate(Conn, "CREATE INDEX IDX_TEAMMASTER2 ON TEAMMASTER (TEAMID)", Nothing)
            ExecuteImmediate(Conn, "CREATE INDEX ACTRANSMASTER_TRANSDATE ON ACTRANSMASTER (TRANSDATE)", Nothing)
        End If
        If V < 191 Then
            ExecuteImmediate(Conn, "DROP TRIGGER SESSIONTRANS_BIU0", Nothing)
            ExecuteImmediate(Conn, "DROP TRIGGER KHADDATRANS_BIU0", Nothing)
            ' No column list is given, so these inserts depend on CONFIG having exactly five
            ' columns in this order.
            ExecuteImmediate(Conn, "INSERT INTO CONFIG VALUES ('CC-SendTo','',null,null,null)", Nothing)
            ExecuteImmediate(Conn, "INSERT INTO CONFIG VALUES ('BCC-SendTo','',null,null,null)", Nothing)
        End If
        ' Applies whenever the stored level is below the current target. The setting is passed to
        ' Cfg.SetDefault instead of being assigned.
        If V < DBUPDATEID Then
            Cfg.SetDefault("ShowPartyLimitChart", "1")
        End If
        ' Both run on every call, whatever the level, so the trigger and the view always match the
        ' definitions in this class after Update.
        CreateTriggers()
        CreateViews()
        ' Written last, after any failures above were skipped. A later call therefore runs only
        ' blocks with thresholds above this value.
        Cfg("DBUPDATEID") = DBUPDATEID
    End Sub
    ''' <summary>
    ''' Copies each opening-balance amount into PARTYMASTER.OBALANCE. Only parties whose OBALANCE is
    ''' 0 are changed, so a non-zero balance is never overwritten. If a party has several
    ''' opening-balance rows, the first non-zero one applied stays.
    ''' </summary>
    Private Sub UpdateOBal()
        Using DT As New DataTable
            ' Joins detail rows to their master so that only transactions whose TRANSSRC equals
            ' eTransSrc.OpeningBalance are read. Column 0 is PARTYID and column 1 is AMT.
            FillTable(Conn, "SELECT A.PARTYID,A.AMT FROM ACTRANSDETAIL A INNER JOIN ACTRANSMASTER B ON A.TRANSID=B.TRANSID WHERE B.TRANSSRC=" & eTransSrc.OpeningBalance, DT, Nothing)
            For Each R As DataRow In DT.Rows
                ' The amount is formatted with the invariant culture, so the SQL always uses a
                ' period as the decimal mark. For example, 1234.5 stays "1234.5" and does not
                ' become "1234,5" under a comma locale.
                ExecuteImmediate(Conn, "UPDATE PARTYMASTER SET OBALANCE=" & Convert.ToString(R(1), System.Globalization.CultureInfo.InvariantCulture) & " WHERE OBALANCE=0 AND PARTYID=" & R(0), Nothing)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Drops the older MATCHSUMMARY views, numbered 2 to 8, and creates MATCHSUMMARY9. Failures
    ''' such as a view that is already missing are skipped by Resume Next.
    ''' </summary>
    Private Sub CreateViews()
        On Error Resume Next
        ' K runs from 2 through 8 inclusive, giving seven DROP statements.
        For K = 2 To 8
            ExecuteImmediate(Conn, "DROP VIEW MATCHSUMMARY" & K, Nothing)
        Next
        ' Each inner SELECT totals one transaction table per match and party and writes its
        ' amounts into its own columns, with zeros elsewhere. The outer SUM merges them into one
        ' row per party and match. For MATCHTRANS, COMMAMT goes to MCOMM when HIDDENROW is not 'Y'
        ' or is NULL, and to PARTY_PATTI when it is 'Y'. For example, a visible 10 and a hidden 5
        ' give MCOMM 10 and PARTY_PATTI 5. COALESCE turns all-NULL sums into 0, and the inner join
        ' drops party IDs that are absent from PARTYMASTER.
        ExecuteImmediate(Conn, "CREATE VIEW MATCHSUMMARY9 (PARTY, MATCHID, PARTYID, SESSION, PLAYER, METER, KHADDA, MATCH, MCOMM, SCOMM, PCOMM, KCOMM, TCOMM, TCOMM_2, PARTY_PATTI)" & vbCrLf & _
"AS" & "    " & vbCrLf & _
 "SELECT P.PARTY,Q.MATCHID,Q.PARTYID," & vbCrLf & _
" coalesce(SUM(Q.SESSION),0) AS SESSION," & vbCrLf & _
" coalesce(SUM(Q.PLAYER),0) AS PLAYER," & vbCrLf & _
" coalesce(SUM(Q.METER),0) AS METER," & vbCrLf & _
" coalesce(SUM(Q.KHADDA),0) AS KHADDA," & vbCrLf & _
" coalesce(SUM(Q.MATCH),0) AS MATCH," & vbCrLf & _
" coalesce(SUM(Q.MCOMM),0) AS MCOMM," & vbCrLf & _
" coalesce(SUM(Q.SCOMM),0) AS SCOMM," & vbCrLf & _
" coalesce(SUM(Q.PCOMM),0) AS PCOMM," & vbCrLf & _
" coalesce(SUM(Q.KCOMM),0) AS KCOMM," & vbCrLf & _
" coalesce(SUM(Q.TCOMM),0) AS TCOMM," & vbCrLf & _
" coalesce(SUM(Q.TCOMM_2),0) AS TCOMM_2," & vbCrLf & _
" coalesce(SUM(Q.PARTY_PATTI),0) AS PARTY_PATTI FROM (" & vbCrLf & _
" SELECT MATCHID,PARTYID,SUM(RESULTAMT) AS SESSION,0 AS PLAYER,0 AS METER,0 AS KHADDA,0 AS MATCH,0 AS MCOMM,SUM(COMMAMT1-COMMAMT2) AS SCOMM,0 AS PCOMM,0 AS KCOMM,SUM(TCOMMAMT1-TCOMMAMT2) AS TCOMM,SUM(TCOMMAMT1_2-TCOMMAMT2_2) AS TCOMM_2,0 AS PARTY_PATTI FROM SESSIONTRANS GROUP BY MATCHID,PARTYID" & vbCrLf & _
 "  union " & vbCrLf & _
" SELECT MATCHID,PARTYID,0,SUM(RESULTAMT),0,0,0,0,0,SUM(COMMAMT1-COMMAMT2),0,SUM(TCOMMAMT1-TCOMMAMT2),SUM(TCOMMAMT1_2-TCOMMAMT2_2),0 FROM PLAYERTRANS GROUP BY MATCHID,PARTYID " & vbCrLf & _
"   union " & vbCrLf & _
" SELECT MATCHID,PARTYID,0,0,SUM(RESULTAMT),0,0,0,0,0,0,0,0,0 FROM METERTRANS GROUP BY MATCHID,PARTYID " & vbCrLf & _
"   union " & vbCrLf & _
" SELECT MATCHID,PARTYID,0,0,0,SUM(RESULTAMT),0,0,0,0,SUM(COMMAMT1-COMMAMT2),SUM(TCOMMAMT1-TCOMMAMT2),SUM(TCOMMAMT1_2-TCOMMAMT2_2),0 FROM KHADDATRANS GROUP BY MATCHID,PARTYID " & vbCrLf & _
"  union " & vbCrLf & _
" SELECT MATCHID,PARTYID,0,0,0,0,SUM(RESULTAMT),SUM(IIF(HIDDENROW<>'Y' OR HIDDENROW IS NULL,COMMAMT,0)),0,0,0,SUM(TCOMMAMT),SUM(TCOMMAMT_2),SUM(IIF(HIDDENROW='Y',COMMAMT,0)) FROM MATCHTRANS GROUP BY MATCHID,PARTYID ) Q " & vbCrLf & _
"INNER JOIN PARTYMASTER P ON Q.PARTYID=P.PARTYID GROUP BY P.PARTY,Q.MATCHID,Q.PARTYID;", Nothing)
    End Sub
    ''' <summary>
    ''' Defines the before-insert-or-update trigger on PLAYERTRANS, either by altering the existing
    ''' trigger or by creating a new one, so every call leaves the same body in place.
    ''' </summary>
    Private Sub CreateTriggers()
        On Error Resume Next
        Dim S As String
        Dim Q As String
        ' Checks the RDB$TRIGGERS catalog to choose between ALTER and CREATE. The rest of the
        ' statement, from ACTIVE onwards, is the same in both cases.
        Q = IIf(TriggerExists("PLAYERTRANS_BIU0"), "ALTER TRIGGER PLAYERTRANS_BIU0", "CREATE TRIGGER PLAYERTRANS_BIU0 FOR PLAYERTRANS")
        ' The trigger first sets every derived amount to 0. RATE then goes to AMT1 when YN = 'Y'
        ' and to AMT2 otherwise. A positive commission is applied only on 'Y' rows, and a negative
        ' one only on 'N' rows, as its negated product. For example, YN 'N', RATE 100 and COMM
        ' -0.02 give AMT2 100 and COMMAMT2 2. YN 'Y' with the same COMM leaves COMMAMT2 at 0.
        ' TCOMM and TCOMM_2 follow the same rule.
        S = Q & " ACTIVE BEFORE INSERT OR UPDATE POSITION 0 AS " & vbCrLf & _
            "BEGIN " & vbCrLf & _
            " NEW.AMT1=0; " & vbCrLf & _
            " NEW.AMT2=0;" & vbCrLf & _
            " NEW.COMMAMT1=0;" & vbCrLf & _
            " NEW.COMMAMT2=0;" & vbCrLf & _
            " NEW.TCOMMAMT1=0;" & vbCrLf & _
            " NEW.TCOMMAMT2=0;" & vbCrLf & _
            " NEW.TCOMMAMT1_2=0;" & vbCrLf & _
            " NEW.TCOMMAMT2_2=0;" & vbCrLf & _
            " IF(NEW.YN='Y') then" & vbCrLf & _
            "  NEW.AMT1=NEW.RATE;" & vbCrLf & _
            " Else" & vbCrLf & _
            "  NEW.AMT2=NEW.RATE;" & vbCrLf & _
            " IF(NEW.COMM>0) then" & vbCrLf & _
            "  IF(NEW.YN='Y') THEN" & vbCrLf & _
            "    NEW.COMMAMT1=(NEW.COMM * NEW.RATE);" & vbCrLf & _
            " IF(NEW.COMM<0) then" & vbCrLf & _
            "  IF(NEW.YN='N') THEN" & vbCrLf & _
            "    NEW.COMMAMT2=0-(NEW.COMM * NEW.RATE);" & vbCrLf & _
            " IF(NEW.TCOMM>0) then" & vbCrLf & _
            "  IF(NEW.YN='Y') THEN" & vbCrLf & _
            "    NEW.TCOMMAMT1=(NEW.TCOMM * NEW.RATE);" & vbCrLf & _
            " IF(NEW.TCOMM<0) then" & vbCrLf & _
            "  IF(NEW.YN='N') THEN" & vbCrLf & _
            "    NEW.TCOMMAMT2=0-(NEW.TCOMM * NEW.RATE);" & vbCrLf & _
            " IF(NEW.TCOMM_2>0) then" & vbCrLf & _
            "  IF(NEW.YN='Y') THEN" & vbCrLf & _
            "    NEW.TCOMMAMT1_2=(NEW.TCOMM_2 * NEW.RATE);" & vbCrLf & _
            " IF(NEW.TCOMM_2<0) then" & vbCrLf & _
            "  IF(NEW.YN='N') THEN" & vbCrLf & _
            "    NEW.TCOMMAMT2_2=0-(NEW.TCOMM_2 * NEW.RATE);" & vbCrLf & _
            "END"
        ExecuteImmediate(Conn, S, Nothing)
    End Sub
    ''' <summary>
    ''' Returns True when the RDB$TRIGGERS catalog has at least one row with exactly this name. The
    ''' name is placed into the SQL literal as given.
    ''' </summary>
    Private Function TriggerExists(ByVal trigger_name As String) As Boolean
        Dim Q = "SELECT COUNT(*) FROM RDB$TRIGGERS WHERE RDB$TRIGGER_NAME='" & trigger_name & "'"
        If GetQryResultN(Conn, Q, Nothing) > 0 Then
            TriggerExists = True
        Else
            TriggerExists = False
        End If
    End Function
    ''' <summary>
    ''' For each partner party with PROFIT_RATE 0, finds or creates a type-1 group with the same
    ''' name. Parties in group 1076 that point at that partner are moved into the new group.
    ''' Partners with no account-detail rows are then deleted.
    ''' </summary>
    Private Sub ConvertPartnerGroups()
        Dim DR As DataRow, sql As String, sql2 As String, sql3 As String, groupID As Integer
        Using DT As New DataTable
            sql = "SELECT DISTINCT PARTYID,PARTY FROM PARTYMASTER WHERE TYPEID=" & eTypes.Partner & " AND PROFIT_RATE=0"
            FillTable(Conn, sql, DT, Nothing)
            For Each DR In DT.Rows
                ' Single quotes in the party name are doubled for the SQL literal, so O'Neil is
                ' written as 'O''Neil'.
                groupID = GetQryResultN(Conn, "SELECT GROUPID FROM GROUPMASTER WHERE GROUPTYPE=1 AND GROUPNAME='" & Replace(DR("PARTY").ToString(), "'", "''") & "'", Nothing)
                ' A result of 0 is treated as no matching group. A fresh ID is then taken from
                ' GetUniqueID and a group row is inserted under the partner's name.
                If groupID = 0 Then
                    groupID = CInt(GetUniqueID(Conn, Nothing, "UniqueID"))
                    sql2 = "INSERT INTO GROUPMASTER (GROUPID,GROUPNAME,GROUPTYPE) VALUES (" & groupID & ",'" & Replace(DR("PARTY").ToString(), "'", "''") & "',1)"
                    ExecuteImmediate(Conn, sql2, Nothing)
                End If
                ' Only parties in GROUPID 1076 whose PARTNERID is this partner are moved, and
                ' their PARTNERID is cleared. Parties in other groups keep their PARTNERID.
                sql3 = "UPDATE PARTYMASTER SET GROUPID=" & groupID & ",PARTNERID=NULL WHERE GROUPID=1076 AND PARTNERID=" & DR("PARTYID")
                ExecuteImmediate(Conn, sql3, Nothing)
            Next

            ' Deletion runs in a second pass, after all the reassignments above, so the moved
            ' parties no longer point at a partner that is about to be deleted. A partner that
            ' still has ACTRANSDETAIL rows is kept.
            For Each DR In DT.Rows
                sql = "SELECT COUNT(*) FROM ACTRANSDETAIL WHERE PARTYID=" & DR("PARTYID")
                If GetQryResultN(Conn, sql, Nothing) = 0 Then
                    sql2 = "DELETE FROM PARTYMASTER WHERE PARTYID=" & DR("PARTYID")
                    ExecuteImmediate(Conn, sql2, Nothing)
                End If
            Next
        End Using
    End Sub

End Class
