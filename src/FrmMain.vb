' Runs the main MDI window of the billing program. On load it reads the encrypted SQL Server
' settings for the current ComID from the PGCON database, builds the SITDAT connection string and
' stores it in Module1, and opens FrmDBconfig instead when that connection fails. It then runs the
' table methods, each of which creates or extends one group of tables on its own connection and
' logs its errors rather than rethrowing them, followed by one batch that adds columns missing
' from existing tables. Menu handlers open each work form as an MDI child, arrange or close the
' children, or rerun the load after a new company login. A background image dropped on the form is
' copied into the startup folder, where SetBackGround finds it on later loads; both scale it to
' the primary screen's working area.
Imports BaseClass
Imports System.IO
Public Class FrmMain
    Dim c As New Cls_conn
    ''' <summary>
    ''' Cls_file writer behind the daily log: the table methods and the outer Catch of FrmMain_Load
    ''' pass it the startup folder, the log file name and one line made of the current time, a label
    ''' and the exception's source and message.
    ''' </summary>
    Dim wr As New Cls_file
    ''' <summary>
    ''' FILEIO bound to FMSCONN.ini in the executable's folder; the path is fixed when the form is
    ''' constructed, before FrmMain_Load runs.
    ''' </summary>
    Dim F As New FILEIO(My.Application.Info.DirectoryPath & "\" & "FMSCONN.ini")
    ''' <summary>
    ''' Brings TEMP_HEAD_AR to the layout below in one batch: create it if missing, then add columns
    ''' an existing table lacks. Each step is guarded by an existence check, so it can run on every
    ''' start without error when the table is already current, and a freshly created table passes
    ''' straight through both ALTER steps.
    ''' </summary>
    Public Sub tabletemphead()
        Dim sqlcre As String = ""
        Try
            ' The T-SQL pieces are joined with line breaks into one batch and sent in a single
            ' Execute; the begin/end block and semicolons keep the create and the two ALTERs as
            ' separate statements.
            sqlcre = " if not exists (select * from sys.tables where name='TEMP_HEAD_AR')" & Environment.NewLine
            sqlcre &= "  begin " & Environment.NewLine
            sqlcre &= " CREATE TABLE [dbo].[TEMP_HEAD_AR] (" & Environment.NewLine
            sqlcre &= " [ARID] [char] (50)  NOT NULL ," & Environment.NewLine
            sqlcre &= " [DATEOPEN] [char] (10)  NULL ," & Environment.NewLine
            sqlcre &= " [ADDNAME] [char] (50)  NULL ," & Environment.NewLine
            sqlcre &= " [ADDDETAIL] [char] (250)  NULL ," & Environment.NewLine
            sqlcre &= " [TERM] [char] (60)  NULL ," & Environment.NewLine
            sqlcre &= " [COMMENT] [char] (250)  NULL ," & Environment.NewLine
            sqlcre &= " [GROUPNAME] [char] (6)  NULL ," & Environment.NewLine
            sqlcre &= " [DATECHQ] [char] (10) NULL ," & Environment.NewLine
            ' VPOST is decimal(1,0), so it holds a single whole digit from -9 to 9.
            sqlcre &= " [VPOST] decimal(1, 0) NULL, " & Environment.NewLine
            sqlcre &= " [COMMENT2] [char] (250)  NULL ," & Environment.NewLine
            sqlcre &= " [COMMENT3] [char] (250)  NULL ," & Environment.NewLine
            sqlcre &= " [COMMENT4] [char] (250)  NULL ," & Environment.NewLine
            sqlcre &= " [COMMENT5] [char] (250)  NULL " & Environment.NewLine
            sqlcre &= " ) ON [PRIMARY];" & Environment.NewLine
            sqlcre &= "  end ; " & Environment.NewLine
            ' Adds DATECHQ to an existing table that lacks it; when the CREATE above has just run,
            ' the column exists and this step is skipped.
            sqlcre &= " if not exists ( SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & Environment.NewLine
            sqlcre &= " WHERE TABLE_NAME = 'TEMP_HEAD_AR' " & Environment.NewLine
            sqlcre &= " AND  COLUMN_NAME = 'DATECHQ') " & Environment.NewLine
            sqlcre &= " ALTER TABLE TEMP_HEAD_AR " & Environment.NewLine
            sqlcre &= " ADD  DATECHQ [char] (10) NULL ;" & Environment.NewLine

            ' The four comment columns are added together and only when none of them exists: a
            ' table missing all four gets all four, while a table holding any one of them is left
            ' unchanged by this step.
            sqlcre &= " if not exists ( SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & Environment.NewLine
            sqlcre &= " WHERE TABLE_NAME = 'TEMP_HEAD_AR' " & Environment.NewLine
            sqlcre &= " AND (COLUMN_NAME = 'COMMENT2'OR COLUMN_NAME = 'COMMENT3'OR COLUMN_NAME = 'COMMENT4' OR COLUMN_NAME = 'COMMENT5') ) " & Environment.NewLine
            sqlcre &= " ALTER TABLE TEMP_HEAD_AR " & Environment.NewLine
            sqlcre &= " ADD  [COMMENT2] [char] (250)  NULL ,[COMMENT3] [char] (250)  NULL ,[COMMENT4] [char] (250)  NULL ,[COMMENT5] [char] (250)  NULL  ;" & Environment.NewLine

            ' Each table method opens its own connection from the module-level SITDAT. FrmMain_Load
            ' must have stored Module1.SITDAT before calling it, or the open fails and is only
            ' logged.
            Dim cn As New ADODB.Connection
            cn.Open(SITDAT)
            ' The inner Try/Finally closes the connection whether Execute succeeds or fails; a
            ' failure then reaches the outer Catch. If Open itself throws, the inner Try is never
            ' entered and there is nothing to close.
            Try
                cn.Execute(sqlcre)
            Finally
                cn.Close()
            End Try

        Catch ex As Exception
            ' The log file name is "log" plus the year, month and day, month and day two digits
            ' each, so month 3 and day 5 add "0305" after the year. Any failure ends here and is not rethrown, so
            ' FrmMain_Load carries on with the next table step.
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "TABLE TEMP_HEAD_AR " & ex.Source & ":" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Creates TEMP_PASTE_REVERSE and TEMP_RECEIVE_REVERSE in one batch, each under its own
    ''' existence check, so one can be created while the other already exists. There are no ALTER
    ''' steps, so an existing table keeps whatever columns it has.
    ''' </summary>
    Public Sub tablereverse()
        Dim sqlcre As String = ""
        Try
            sqlcre = " if not exists (select * from sys.tables where name='TEMP_PASTE_REVERSE')" & Environment.NewLine
            sqlcre &= "  begin " & Environment.NewLine
            sqlcre &= " CREATE TABLE [dbo].[TEMP_PASTE_REVERSE] (" & Environment.NewLine
            sqlcre &= " [PASTEID] [char] (50)  NOT NULL ," & Environment.NewLine
            sqlcre &= " [INVID] [char] (50)  NULL ," & Environment.NewLine
            sqlcre &= " [POID] [char] (22)  NULL ," & Environment.NewLine
            sqlcre &= " [DATEINV] [char] (10)  NULL ," & Environment.NewLine
            sqlcre &= " [DUEDATE] [char] (10)  NULL ," & Environment.NewLine
            sqlcre &= " [AMOUNT] [decimal](18, 2) NULL ," & Environment.NewLine
            sqlcre &= " [CUSID] [char] (50)  NULL)" & Environment.NewLine
            sqlcre &= "  end ; " & Environment.NewLine

            ' Same columns as TEMP_PASTE_REVERSE plus RECEIVEID, which is also NOT NULL, and an
            ' integer TTYPE.
            sqlcre &= " if not exists (select * from sys.tables where name='TEMP_RECEIVE_REVERSE')" & Environment.NewLine
            sqlcre &= "  begin " & Environment.NewLine
            sqlcre &= " CREATE TABLE [dbo].[TEMP_RECEIVE_REVERSE] (" & Environment.NewLine
            sqlcre &= " [RECEIVEID] [char] (50)  NOT NULL ," & Environment.NewLine
            sqlcre &= " [PASTEID] [char] (50)  NOT NULL ," & Environment.NewLine
            sqlcre &= " [INVID] [char] (50)  NULL ," & Environment.NewLine
            sqlcre &= " [POID] [char] (22)  NULL ," & Environment.NewLine
            sqlcre &= " [DATEINV] [char] (10)  NULL ," & Environment.NewLine
            sqlcre &= " [DUEDATE] [char] (10)  NULL ," & Environment.NewLine
            sqlcre &= " [AMOUNT] [decimal](18, 2) NULL ," & Environment.NewLine
            sqlcre &= " [CUSID] [char] (50)  NULL," & Environment.NewLine
            sqlcre &= " [TTYPE] INT NULL )" & Environment.NewLine
            sqlcre &= "  end ; " & Environment.NewLine
            Dim cn As New ADODB.Connection
            cn.Open(SITDAT)
            Try
                cn.Execute(sqlcre)
            Finally
                cn.Close()
            End Try

        Catch ex As Exception
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "TABLE TEMP_HEAD_AR " & ex.Source & ":" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Creates CONFIG_COMMENT with five nullable 250-character comment columns and no key column;
    ''' an existing table is not touched.
    ''' </summary>
    Public Sub tableConfig_Comment()

        Dim sqlcre As String = ""


        Try


            sqlcre = " if not exists (select * from sys.tables where name='CONFIG_COMMENT')" & Environment.NewLine
            sqlcre &= "  begin " & Environment.NewLine
            sqlcre &= " CREATE TABLE [dbo].[CONFIG_COMMENT] (" & Environment.NewLine
            sqlcre &= " [COM1] [char] (250)  NULL ," & Environment.NewLine
            sqlcre &= " [COM2] [char] (250)  NULL ," & Environment.NewLine
            sqlcre &= " [COM3] [char] (250)  NULL ," & Environment.NewLine
            sqlcre &= " [COM4] [char] (250)  NULL ," & Environment.NewLine
            sqlcre &= " [COM5] [char] (250)  NULL  " & Environment.NewLine
            sqlcre &= " ) end ; " & Environment.NewLine
            Dim cn As New ADODB.Connection
            cn.Open(SITDAT)
            Try
                cn.Execute(sqlcre)
            Finally
                cn.Close()
            End Try

        Catch ex As Exception
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "TABLE DETAIL_PASTE " & ex.Source & ":" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Creates TEMP_DETAIL_AR only when missing, with no later column additions. ARID, INVID and
    ''' CUSTID are NOT NULL, so inserts must supply them; the amount columns are decimal(18,2), so a
    ''' value such as 12.345 is stored at two decimal places.
    ''' </summary>
    Public Sub tabletempdetail()


        Dim sqlcre As String = ""


        Try


            sqlcre = " if not exists (select * from sys.tables where name='TEMP_DETAIL_AR')" & Environment.NewLine

            sqlcre &= "  begin " & Environment.NewLine
            sqlcre &= " CREATE TABLE [dbo].[TEMP_DETAIL_AR] (" & Environment.NewLine
            sqlcre &= " [ARID] [char] (50)  NOT NULL ," & Environment.NewLine
            sqlcre &= " [INVID] [char] (22)  NOT NULL ," & Environment.NewLine
            sqlcre &= " [TYPE] [char] (2)  NULL ," & Environment.NewLine
            sqlcre &= " [POID] [char] (22)  NULL ," & Environment.NewLine
            sqlcre &= " [DATEINV] [char] (10)  NULL ," & Environment.NewLine
            sqlcre &= " [DUEDATE] [char] (10)  NULL ," & Environment.NewLine
            sqlcre &= " [DESC1] [char] (250)  NULL ," & Environment.NewLine
            sqlcre &= " [VAT] [decimal](18, 2) NULL ," & Environment.NewLine
            sqlcre &= " [AMOUNTVAT] [decimal](18, 2) NULL ," & Environment.NewLine
            sqlcre &= " [AMOUNT] [decimal](18, 2) NULL ," & Environment.NewLine
            sqlcre &= " [AMOUNTDUE] [decimal](18, 2) NULL ," & Environment.NewLine
            sqlcre &= " [CUSTID] [char] (15)  NOT NULL ," & Environment.NewLine
            sqlcre &= " [CUSNAME] [char] (200)  NULL " & Environment.NewLine
            sqlcre &= " ) ON [PRIMARY]" & Environment.NewLine
            sqlcre &= "  end ; " & Environment.NewLine


            Dim cn As New ADODB.Connection
            cn.Open(SITDAT)
            Try
                cn.Execute(sqlcre)
            Finally
                cn.Close()
            End Try

        Catch ex As Exception
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "TABLE TEMP_DETAIL_AR " & ex.Source & ":" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Creates HEAD_PASTE with TAXID, ID and TTYPE already in place, then adds COMMENT2 to COMMENT5
    ''' under the same all-or-nothing check used for TEMP_HEAD_AR.
    ''' </summary>
    Public Sub tablehead_paste()


        Dim sqlcre As String = ""


        Try

            sqlcre = " if not exists (select * from sys.tables where name='HEAD_PASTE')" & Environment.NewLine

            sqlcre &= "  begin " & Environment.NewLine
            sqlcre &= " CREATE TABLE [dbo].[HEAD_PASTE] (" & Environment.NewLine
            sqlcre &= " [BILLID] [char] (50)  NOT NULL ," & Environment.NewLine
            sqlcre &= " [ARID] [char] (50)  NOT NULL ," & Environment.NewLine
            sqlcre &= " [DATEOPEN] [char] (10)  NULL ," & Environment.NewLine
            sqlcre &= " [GROUPNAME] [char] (6)  NULL ," & Environment.NewLine
            sqlcre &= " [ADDNAME] [char] (50)  NULL ," & Environment.NewLine
            sqlcre &= " [ADDDETAIL] [char] (250) NULL ," & Environment.NewLine
            sqlcre &= " [TERM] [char] (60)  NULL ," & Environment.NewLine
            sqlcre &= " [COMMENT] [char] (250)  NULL ," & Environment.NewLine
            sqlcre &= " [DATECHQ] [char] (10) NULL," & Environment.NewLine
            sqlcre &= " [TAXID]	[char](50) NULL, " & Environment.NewLine
            sqlcre &= " [ID]		[decimal](18, 0) ," & Environment.NewLine
            sqlcre &= " [VPOST] decimal(1, 0) NULL ," & Environment.NewLine
            sqlcre &= " [TTYPE] INT NULL " & Environment.NewLine
            ' This piece has no line break, but the next one begins with spaces, so ON [PRIMARY]
            ' and end stay separate words in the batch.
            sqlcre += " ) ON [PRIMARY]"

            sqlcre &= "  end ; " & Environment.NewLine

            sqlcre &= " if not exists ( SELECT * FROM INFORMATION_SCHEMA.COLUMNS " & Environment.NewLine
            sqlcre &= " WHERE TABLE_NAME = 'HEAD_PASTE' " & Environment.NewLine
            sqlcre &= " AND (COLUMN_NAME = 'COMMENT2'OR COLUMN_NAME = 'COMMENT3'OR COLUMN_NAME = 'COMMENT4' OR COLUMN_NAME = 'COMMENT5') ) " & Environment.NewLine
            sqlcre &= " ALTER TABLE HEAD_PASTE " & Environment.NewLine
            sqlcre &= " ADD  [COMMENT2] [char] (250)  NULL ,[COMMENT3] [char] (250)  NULL ,[COMMENT4] [char] (250)  NULL ,[COMMENT5] [char] (250)  NULL  ;" & Environment.NewLine


            Dim cn As New ADODB.Connection
            cn.Open(SITDAT)
            Try
                cn.Execute(sqlcre)
            Finally
                cn.Close()
            End Try

        Catch ex As Exception
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "TABLE HEAD_PASTE " & ex.Source & ":" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Creates DETAIL_PASTE only when it is missing. TAXID and ID on an existing table are added
    ''' later by the batch in FrmMain_Load.
    ''' </summary>
    Public Sub tabledetail_paste()

        Dim sqlcre As String = ""


        Try

            sqlcre = " if not exists (select * from sys.tables where name='DETAIL_PASTE')" & Environment.NewLine

            sqlcre &= "  begin " & Environment.NewLine
            sqlcre &= " CREATE TABLE [dbo].[DETAIL_PASTE] (" & Environment.NewLine
            sqlcre &= " [BILLID] [char] (50)  NOT NULL ," & Environment.NewLine
            sqlcre &= " [INVID] [char] (22)  NOT NULL ," & Environment.NewLine
            sqlcre &= " [TYPE] [char] (2)  NULL ," & Environment.NewLine
            sqlcre &= " [POID] [char] (22)  NULL ," & Environment.NewLine
            sqlcre &= " [DATEINV] [char] (10)  NULL ," & Environment.NewLine
            sqlcre &= " [DUEDATE] [char] (10)  NULL ," & Environment.NewLine
            sqlcre &= " [DESC1] [char] (250)  NULL ," & Environment.NewLine
            sqlcre &= " [VAT] [decimal](18, 2) NULL ," & Environment.NewLine
            sqlcre &= " [AMOUNTVAT] [decimal](18, 2) NULL ," & Environment.NewLine
            sqlcre &= " [AMOUNT] [decimal](18, 2) NULL ," & Environment.NewLine
            ' DETAIL_PASTE has AMOUNT1 beside AMOUNT, which TEMP_DETAIL_AR lacks, and its CUSTID
            ' is 30 characters where TEMP_DETAIL_AR allows 15.
            sqlcre &= " [AMOUNT1] [decimal](18, 2) NULL ," & Environment.NewLine
            sqlcre &= " [AMOUNTDUE] [decimal](18, 2) NULL , " & Environment.NewLine
            sqlcre &= " [CUSTID] [char] (30)  NOT NULL ," & Environment.NewLine
            sqlcre &= " [CUSNAME] [char] (200)  NULL, " & Environment.NewLine
            sqlcre &= " [TAXID]	[char](50) NULL, " & Environment.NewLine
            sqlcre &= " [ID]		[decimal](18, 0) " & Environment.NewLine
            sqlcre &= " ) ON [PRIMARY]" & Environment.NewLine
            sqlcre &= "  end ; " & Environment.NewLine


            Dim cn As New ADODB.Connection
            cn.Open(SITDAT)
            Try
                cn.Execute(sqlcre)
            Finally
                cn.Close()
            End Try

        Catch ex As Exception
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "TABLE DETAIL_PASTE " & ex.Source & ":" & ex.Message)
        End Try

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Set to True only just before Application.Exit in FrmMain_Load, so that shutdown skips the
    ''' confirmation question below.
    ''' </summary>
    Dim fixClose As Boolean = False
    Private Sub FrmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' A Yes answer lets the close go on and any other answer cancels it. Both Exit menu items
        ' also pass through here, since they call Me.Close.
        If fixClose = False Then
            If MessageBox.Show("Do you really want to exit?", "ProjectBill", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Else
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs at start and again from OpenCompanyToolStripMenuItem_Click. The order matters: the
    ''' settings row gives the connection string, Module1.SITDAT must be stored before the table
    ''' methods open their own connections, and the column batch needs cn open.
    ''' </summary>
    Private Sub FrmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            version = "VERSION 2.0"

            Dim cn_PG As New ADODB.Connection
            Dim dt As New DataTable
            ' PGCON names the settings database. cn_PG stays open through the retry path below so
            ' PJBILLFORMAT can be read a second time, and it is closed only after that.
            cn_PG.Open(PGCON)
            ' Reads the settings row whose ID equals ComID and uses only its first row; if no row
            ' matches, dt.Rows(0) throws and the outer Catch logs it, so nothing after this runs.
            dt = New BaseODBCIO("select * from PJBILLFORMAT where ID='" & ComID & "'", cn_PG).options.QueryDT

            ' SERVER, DBNAME, USERID and PASSWORD are stored encrypted. Each is decrypted with the
            ' same fixed key into a module-level value that the connection string and the status
            ' bar text use later.
            server = Encription.AES_Decrypt(dt.Rows(0)("SERVER"), "ABCDEFG")
            database = Encription.AES_Decrypt(dt.Rows(0)("DBNAME"), "ABCDEFG")
            Userid = Encription.AES_Decrypt(dt.Rows(0)("USERID"), "ABCDEFG")
            password = Encription.AES_Decrypt(dt.Rows(0)("PASSWORD"), "ABCDEFG")


            ' This local shadows the module value only inside this method; the assignment to
            ' Module1.SITDAT is what the table methods read.
            Dim SITDAT As String
            ' Built from the four decrypted values. The retry path rebuilds the same format, so a
            ' change to it has to be made in both places.
            SITDAT = "Provider=SQLOLEDB.1;Password=" & password & ";Persist Security Info=True;User ID= " & Userid & ";Initial Catalog=" & database & ";Data Source=" & server
            Module1.SITDAT = SITDAT


            ' CInt converts the stored ReceiptBillType; a null in that column throws before any
            ' connection is tried, and the outer Catch logs it.
            ReceiptBillType = CInt(dt.Rows(0)("ReceiptBillType"))
            Dim cn As New ADODB.Connection
            Try

                ' cn is the connection kept for the column batch further down; a failure to open
                ' it leads to the settings dialog rather than to the log.
                cn.Open(SITDAT)


            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show("connection database ไม่สำเร็จ " & vbCr & "กรุณา Setting Database ใหม่ค่ะ")
                ' FrmDBconfig opens in New mode for the current ComID. A Yes result is read as a
                ' saved row, and the settings are read again through the still-open cn_PG.
                Dim db As New FrmDBconfig
                db.CMD = "New"
                db.Index = ComID
                If db.ShowDialog() = Windows.Forms.DialogResult.Yes Then
                    dt = New BaseODBCIO("select * from PJBILLFORMAT where ID='" & ComID & "'", cn_PG).options.QueryDT

                    server = Encription.AES_Decrypt(dt.Rows(0)("SERVER"), "ABCDEFG")
                    database = Encription.AES_Decrypt(dt.Rows(0)("DBNAME"), "ABCDEFG")
                    Userid = Encription.AES_Decrypt(dt.Rows(0)("USERID"), "ABCDEFG")
                    password = Encription.AES_Decrypt(dt.Rows(0)("PASSWORD"), "ABCDEFG")

                    SITDAT = "Provider=SQLOLEDB.1;Password=" & password & ";Persist Security Info=True;User ID= " & Userid & ";Initial Catalog=" & database & ";Data Source=" & server
                    Module1.SITDAT = SITDAT
                    Try
                        ' A separate connection tests the new string first, and cn is opened only
                        ' if that succeeds. A failure at either step sets fixClose and asks the
                        ' application to exit.
                        Dim conn As New ADODB.Connection
                        conn.Open(Module1.SITDAT)
                        conn.Close()
                        cn.Open(SITDAT)
                    Catch ex1 As Exception
                        fixClose = True
                        Application.Exit()
                    End Try
                Else
                    ' Cancelling the dialog also ends the program without the exit question.
                    fixClose = True
                    Application.Exit()
                End If
            End Try
            ' Reached after both the first read and the retry path, so the settings connection is
            ' closed in both cases.
            cn_PG.Close()



            ' Each table method logs and swallows its own errors, so one failed step does not stop
            ' the ones after it.
            tabletemphead()
            tabletempdetail()
            tablehead_paste()
            tabledetail_paste()
            tablereverse()
            tableConfig_Comment()
            LoadScriptDBBILL("")


            Dim fc As String = ""


            ' One batch adds columns that existing tables lack. name like without wildcards
            ' matches the exact table name, and each ALTER runs only when its column is absent, so
            ' running the batch again changes nothing.
            fc = " if exists(select * from sys.tables where  name like 'TEMP_HEAD_AR') " & Environment.NewLine
            fc &= " begin " & Environment.NewLine
            fc &= " 	  if not exists(select * from sys.tables where  name like 'TEMP_HEAD_AR'and object_id in (select object_id from sys.columns where name ='ADDDETAIL'))  " & Environment.NewLine
            fc &= " 	 ALTER TABLE dbo.TEMP_HEAD_AR ADD  " & Environment.NewLine
            fc &= "  		[ADDDETAIL] [char](250) NULL  " & Environment.NewLine

            fc &= " 	 if not exists(select * from sys.tables where  name like 'TEMP_HEAD_AR'and object_id in (select object_id from sys.columns where name ='ADDNAME'))  " & Environment.NewLine
            fc &= " 	 ALTER TABLE dbo.TEMP_HEAD_AR ADD  " & Environment.NewLine
            fc &= "  		[ADDNAME] [char](50) NULL  " & Environment.NewLine

            fc &= " 	 if not exists(select * from sys.tables where  name like 'TEMP_HEAD_AR'and object_id in (select object_id from sys.columns where name ='GROUPNAME'))  " & Environment.NewLine
            fc &= " 	 ALTER TABLE dbo.TEMP_HEAD_AR ADD  " & Environment.NewLine
            fc &= "  		[GROUPNAME] [char](6) NULL  " & Environment.NewLine

            fc &= " 	 if not exists(select * from sys.tables where  name like 'TEMP_HEAD_AR'and object_id in (select object_id from sys.columns where name ='vpost'))  " & Environment.NewLine
            fc &= " 	 ALTER TABLE dbo.TEMP_HEAD_AR ADD  " & Environment.NewLine
            fc &= "  		vpost decimal(1, 0) NULL  " & Environment.NewLine
            fc &= "  end " & Environment.NewLine

            fc &= "  if exists(select * from sys.tables where  name like 'HEAD_PASTE') " & Environment.NewLine
            fc &= "  begin " & Environment.NewLine
            fc &= " 	 if not exists(select * from sys.tables where  name like 'HEAD_PASTE'and object_id in (select object_id from sys.columns where name ='ADDDETAIL'))  " & Environment.NewLine
            fc &= " 	 ALTER TABLE dbo.HEAD_PASTE ADD  " & Environment.NewLine
            fc &= "  		[ADDDETAIL] [char](250) NULL  " & Environment.NewLine
            fc &= " 	 -------------------------------  " & Environment.NewLine
            fc &= " 	 if not exists(select * from sys.tables where  name like 'HEAD_PASTE'and object_id in (select object_id from sys.columns where name ='ADDNAME'))  " & Environment.NewLine
            fc &= " 	 ALTER TABLE dbo.HEAD_PASTE ADD  " & Environment.NewLine
            fc &= "  		[ADDNAME] [char](50) NULL  " & Environment.NewLine
            fc &= " 	 -------------------------------  " & Environment.NewLine
            fc &= " 	 if not exists(select * from sys.tables where  name like 'HEAD_PASTE'and object_id in (select object_id from sys.columns where name ='VPOST'))  " & Environment.NewLine
            fc &= " 	 ALTER TABLE dbo.HEAD_PASTE ADD  " & Environment.NewLine
            fc &= "  		VPOST decimal(1, 0) NULL  " & Environment.NewLine
            fc &= " 	 -------------------------------  " & Environment.NewLine
            fc &= " 	 if not exists(select * from sys.tables where  name like 'HEAD_PASTE'and object_id in (select object_id from sys.columns where name ='GROUPNAME'))  " & Environment.NewLine
            fc &= " 	 ALTER TABLE dbo.HEAD_PASTE ADD  " & Environment.NewLine
            fc &= "  		[GROUPNAME] [char](6) NULL  " & Environment.NewLine
            fc &= " 	 -------------------------------  " & Environment.NewLine
            fc &= " end " & Environment.NewLine

            ' TAXID and ID are added together but checked on ID alone, so a table that has ID and
            ' lacks TAXID is not changed. The HEAD_PASTE ID step sits inside this DETAIL_PASTE
            ' block, so it runs only when DETAIL_PASTE exists.
            fc &= "  if exists(select * from sys.tables where  name like 'DETAIL_PASTE') " & Environment.NewLine
            fc &= "  begin " & Environment.NewLine
            fc &= "      if not exists(select * from sys.columns where name ='ID' and object_id =( select object_id  from sys.tables where name ='DETAIL_PASTE')) " & Environment.NewLine
            fc &= "      ALTER TABLE dbo.DETAIL_PASTE ADD " & Environment.NewLine
            fc &= "         TAXID	char(50) NULL, " & Environment.NewLine
            fc &= "         ID		decimal(18, 0) " & Environment.NewLine
            fc &= " 	 -------------------------------  " & Environment.NewLine
            fc &= "      if not exists(select * from sys.columns where name ='ID' and object_id =( select object_id  from sys.tables where name ='HEAD_PASTE')) " & Environment.NewLine
            fc &= "      ALTER TABLE dbo.HEAD_PASTE ADD " & Environment.NewLine
            fc &= "         TAXID	char(50) NULL, " & Environment.NewLine
            fc &= "         ID		decimal(18, 0) " & Environment.NewLine
            fc &= " end " & Environment.NewLine
            ' Unlike the table methods, this step rethrows after closing cn. The outer Catch then
            ' logs the error, and the title, status bar and background are not set.
            Try
                cn.Execute(fc)
            Catch ex2 As Exception
                ' cn may not be open if the retry path failed, so it is closed only when its state
                ' says open.
                If cn.State = ADODB.ObjectStateEnum.adStateOpen Then cn.Close()
                Throw
            End Try

            Me.Text = " Program Paste Bill and Receipt Bill " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build
            Dim T As String = ""
            ' Each value is trimmed and wrapped in brackets followed by a comma, so a server value
            ' of "SRV01  " shows as SQL Server:[SRV01],.
            T &= "Company :[" & cscom.Trim & "],"
            T &= "    SQL Server:[" & server.Trim & "],"
            T &= "    DB Accpac:[" & database.Trim & "],"
            T &= "    User DB:[" & Userid.Trim & "],"
            T &= "    User:[" & UserLoginname & "],"

            ToolStripStatusLabel1.Text = T

            ' On success cn is closed here, so no connection opened during the load stays open
            ' afterwards.
            cn.Close()
            ' The form is placed at the top-left and sized to the primary screen's working area,
            ' the same box SetBackGround scales images into.
            Me.Location = New System.Drawing.Point(0, 0)
            Me.Size = New System.Drawing.Size(Screen.PrimaryScreen.WorkingArea.Width, Screen.PrimaryScreen.WorkingArea.Height)

            SetBackGround()


        Catch ex As Exception
            wr.writefile(Application.StartupPath & "\\", "log" & Date.Today.Year & Date.Today.Month.ToString("00") & Date.Today.Day.ToString("00") & ".txt", Date.Now.ToString & "FROM1 " & ex.Source & ":" & ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Looks in the startup folder for the image saved by FrmMain_DragDrop and sets it, scaled to
    ''' fit the screen, as the form background. If no such file exists, the form keeps its current
    ''' background.
    ''' </summary>
    Public Sub SetBackGround()
        ' GetFiles returns full paths; each entry is reduced to its bare file name in place before
        ' the comparison.
        Dim Files() As String = Directory.GetFiles(Application.StartupPath)
        Dim fn As String = ""
        For i As Integer = 0 To Files.Length - 1
            Files(i) = Path.GetFileName(Files(i))
            ' Cutting the last four characters removes a dot and a three-letter extension, so
            ' tmpBackgroundImage.jpg and tmpBackgroundImage.png both match and the first one
            ' listed wins. A four-letter extension such as .jpeg leaves "tmpBackgroundImage." and
            ' does not match.
            If Files(i).Substring(0, Files(i).Length - 4) = "tmpBackgroundImage" Then
                fn = Path.Combine(Application.StartupPath, Files(i))
                Exit For
            End If
        Next
        If fn = "" Then
        Else
            Dim orgImg As System.Drawing.Image
            Dim NewImg As System.Drawing.Bitmap

            orgImg = System.Drawing.Image.FromFile(fn)
            Dim w As Integer
            Dim h As Integer
            w = orgImg.Width
            h = orgImg.Height
            ' Height is checked first, and the other side shrinks in proportion: 1200x1000 in an
            ' 800-high area gives 960x800. The width branch runs only when the height already fits.
            If orgImg.Height > Screen.PrimaryScreen.WorkingArea.Height Then
                h = Screen.PrimaryScreen.WorkingArea.Height
                w = orgImg.Width * h / orgImg.Height
            ElseIf orgImg.Width > Screen.PrimaryScreen.WorkingArea.Width Then
                w = Screen.PrimaryScreen.WorkingArea.Width
                ' Width case: a 2000x900 image in a 1600-wide area becomes 1600x720, since 900 *
                ' 1600 / 2000 is 720.
                h = orgImg.Height * w / orgImg.Width
            Else
            End If
            NewImg = New System.Drawing.Bitmap(w, h)
            Dim graph As System.Drawing.Graphics
            graph = System.Drawing.Graphics.FromImage(NewImg)
            graph.DrawImage(orgImg, 0, 0, NewImg.Width + 1, NewImg.Height + 1)
            graph.Dispose()
            ' The form gets its own copy of the bitmap, so NewImg can be disposed a few lines
            ' later without clearing the background.
            Me.BackgroundImage = New Bitmap(NewImg)
            Dim ms As New MemoryStream()
            NewImg.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
            NewImg.Dispose()
            ms.Close()
            ' Image.FromFile keeps the file open until the image is disposed; releasing it here
            ' lets a later drop overwrite the same file.
            orgImg.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Unlike the startup retry, this opens FrmDBconfig as a modeless MDI child without setting CMD
    ''' or Index.
    ''' </summary>
    Private Sub SetDatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetDatabaseToolStripMenuItem.Click
        Dim db As New FrmDBconfig
        db.MdiParent = Me
        db.Show()
    End Sub

    ''' <summary>
    ''' This handler and the similar menu handlers below create a new child form on every click, so
    ''' clicking twice shows two windows of the same kind.
    ''' </summary>
    Private Sub PasteBillToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteBillToolStripMenuItem.Click
        Dim pst As New FrmBatchPaste
        pst.MdiParent = Me
        pst.Show()
    End Sub

    Private Sub ReceiptBillToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReceiptBillToolStripMenuItem.Click
        Dim Rec As New FrmBatchReceive
        Rec.MdiParent = Me
        Rec.Show()
    End Sub

    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens the Report Paste Bill window as a child of this one.
    ''' </summary>
    Private Sub ReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportToolStripMenuItem.Click
        Dim pst As New FrmReportP
        pst.MdiParent = Me
        pst.Show()
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Dim pst As New FrmConfig
        pst.MdiParent = Me
        pst.Show()
    End Sub

    Private Sub CheckDateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckDateToolStripMenuItem.Click
        Dim pst1 As New FrmDateReceive
        pst1.MdiParent = Me
        pst1.Show()
    End Sub

    ''' <summary>
    ''' Help1 and Help2 share this handler. The clicked item's Text is used as the help file name,
    ''' so renaming a menu item needs a file of the matching name under HELP.
    ''' </summary>
    Private Sub Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Help1.Click, Help2.Click

        Try
            ' The PDF help is tried first; any exception from building or showing it falls back to
            ' the MHT file with the same base name.
            Dim hlp As New frmHelp(Application.StartupPath & "\HELP\" & CType(sender, ToolStripMenuItem).Text & ".pdf", "PDF")
            hlp.Show()
        Catch ex As Exception
            ' If the installer file is present in the startup folder it is started, and the MHT
            ' help is shown whether or not it ran.
            If System.IO.File.Exists(Application.StartupPath & "\" & "AdbeRdr1000_en_US.exe") = True Then
                Process.Start(Application.StartupPath & "\" & "AdbeRdr1000_en_US.exe")
            End If

            Dim hlp As New frmHelp(Application.StartupPath & "\HELP\" & CType(sender, ToolStripMenuItem).Text & ".MHT", "MHT")
            hlp.Show()


        End Try

    End Sub

    Private Sub OpenCompanyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenCompanyToolStripMenuItem.Click
        ' FrmLogin is shown modally with this form as owner, and only an OK result resets the
        ' window.
        Dim frm As New FrmLogin
        frm.ShowDialog(Me)
        If frm.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Children are closed before the load runs again, so any window opened afterwards
            ' starts from the values that load sets.
            For Each child As Form In Me.MdiChildren
                child.Close()
            Next
            ' FrmMain_Load does not use sender or e, so passing Nothing is accepted.
            FrmMain_Load(Nothing, Nothing)
        End If
    End Sub

    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CascadeToolStripMenuItem.Click
        LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileHorizontalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub TileVerticalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TileVerticalToolStripMenuItem.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub

    ''' <summary>
    ''' This handler and the other layout and window-state handlers act only on current MDI
    ''' children; windows shown without MdiParent, such as frmHelp, are not affected.
    ''' </summary>
    Private Sub MinimizeAllFormToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinimizeAllFormToolStripMenuItem.Click
        For Each frm As Form In Me.MdiChildren
            frm.WindowState = FormWindowState.Minimized
        Next
    End Sub

    Private Sub MaxToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxToolStripMenuItem.Click
        For Each frm As Form In Me.MdiChildren
            frm.WindowState = FormWindowState.Maximized
        Next
    End Sub

    Private Sub CloseAllFormToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllFormToolStripMenuItem.Click
        For Each frm As Form In Me.MdiChildren
            frm.Close()
        Next
    End Sub

    ''' <summary>
    ''' Refresh repaints the whole form on each resize, so the background image is drawn again over
    ''' the new area.
    ''' </summary>
    Private Sub FrmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.Refresh()
    End Sub

    Private Sub ReportReceiveBillToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportReceiveBillToolStripMenuItem.Click
        Dim pst As New FrmReportR
        pst.MdiParent = Me
        pst.Show()
    End Sub

    Private Sub ReportInvoiceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportInvoiceToolStripMenuItem.Click
        Dim pst As New FrmInvoiceList_P
        pst.MdiParent = Me
        pst.Show()
    End Sub

    Private Sub InvoiceListByPasteBillingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InvoiceListByPasteBillingToolStripMenuItem.Click
        Dim pst As New FrmInvoiceList_R
        pst.MdiParent = Me
        pst.Show()
    End Sub

    Private Sub UserManagemntToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserManagemntToolStripMenuItem.Click
        Dim pst As New FrmConfigUser
        pst.MdiParent = Me
        pst.Show()
    End Sub

    Private Sub ReversePasteBillToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReversePasteBillToolStripMenuItem.Click
        Dim pst As New FrmReversePaste
        pst.MdiParent = Me
        pst.Show()
    End Sub

    Private Sub ReverseReceiveBillToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReverseReceiveBillToolStripMenuItem.Click
        Dim pst As New FrmReverseReceive
        pst.MdiParent = Me
        pst.Show()
    End Sub
    ''' <summary>
    ''' Uses only the first dropped path. It is copied into the startup folder under the fixed name
    ''' that SetBackGround searches for, overwriting any earlier copy, so the image also comes back
    ''' on later loads.
    ''' </summary>
    Private Sub FrmMain_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim ofile As Object = e.Data.GetData(DataFormats.FileDrop)
        Dim ifilename As String = ofile(0)  ' get the first file name (multiple files can be copied!!!
        ' The extension is taken as the last three characters: photo.png becomes
        ' tmpBackgroundImage.png, and photo.jpeg becomes tmpBackgroundImage.peg, which still
        ' matches SetBackGround's four-character cut.
        Dim fname As String = Path.Combine(System.Windows.Forms.Application.StartupPath, "tmpBackgroundImage." & ifilename.Substring(ifilename.Length - 3))
        System.IO.File.Copy(ifilename, fname, True)

        Dim orgImg As System.Drawing.Image
        Dim NewImg As System.Drawing.Bitmap

        ' The image is read from the copy, not from the dropped path, and is then scaled by the
        ' same rules as in SetBackGround.
        orgImg = System.Drawing.Image.FromFile(fname)
        Dim w As Integer
        Dim h As Integer
        w = orgImg.Width
        h = orgImg.Height
        If orgImg.Height > Screen.PrimaryScreen.WorkingArea.Height Then
            h = Screen.PrimaryScreen.WorkingArea.Height
            w = orgImg.Width * h / orgImg.Height
        ElseIf orgImg.Width > Screen.PrimaryScreen.WorkingArea.Width Then
            w = Screen.PrimaryScreen.WorkingArea.Width
            h = orgImg.Height * w / orgImg.Width
        Else
        End If
        NewImg = New System.Drawing.Bitmap(w, h)
        Dim graph As System.Drawing.Graphics
        graph = System.Drawing.Graphics.FromImage(NewImg)
        graph.DrawImage(orgImg, 0, 0, NewImg.Width + 1, NewImg.Height + 1)
        graph.Dispose()
        Me.BackgroundImage = New Bitmap(NewImg)
        Dim ms As New MemoryStream()
        NewImg.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
        NewImg.Dispose()
        ms.Close()
        ' Disposing here releases the copied file for the next drop or for SetBackGround.
        orgImg.Dispose()
    End Sub
    ''' <summary>
    ''' Accepts the drag only if the first item of a file drop loads as an image, and the test image
    ''' is disposed at once so the file is not held. Anything else, including a drag with no file
    ''' list, ends in the Catch and is refused.
    ''' </summary>
    Private Sub FrmMain_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter

        Try
            Dim ofile As Object = e.Data.GetData(DataFormats.FileDrop)
            Dim ifilename As String = ofile(0)
            Dim img As Image = Image.FromFile(ifilename)
            img.Dispose()
            e.Effect = DragDropEffects.Copy
        Catch ex As Exception
            e.Effect = DragDropEffects.None
        End Try
    End Sub

    Private Sub SetCommentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetCommentToolStripMenuItem.Click
        Dim Set_Com As New FrmConfig_Comment
        Set_Com.MdiParent = Me
        Set_Com.Show()
    End Sub
End Class
