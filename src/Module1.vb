' Holds the program-wide state that forms share: connection strings for the bill database (SITDAT)
' and for the database holding PJBILLFORMAT (PGCON), the logged-in user, the current bill and
' receipt, and print and export switches. Alongside it sit helpers. One shows a balloon hint on a
' control and focuses it. Two create missing tables and columns so an older database matches what
' the program expects. The rest pad numbers, move dates between cultures and formats, and run
' parameterised ADO commands.
Imports System.Drawing.Printing
Module Module1

    Public SITDAT, server, database, password, Userid, ProgramServer, ProgramDatabase, ProgramPassword, ProgramUserid As String
    Public PGCON As String
    Public cscom As String
    Public version As String
    ''' <summary>
    ''' Declared without As, so TMPFILE is typed Object and starts as an empty string.
    ''' </summary>
    Public TMPFILE = ""
    Public UserName As String
    Public UserLoginname As String
    Public billno As String
    Public BillType As String
    Public BillStatus As String
    Public ReceiptIndex As Decimal
    Public book, booktax, custid, custname, date1 As String
    Public ComID As Int32
    ''' <summary>
    ''' Built once when the module loads, so callers share one en-US culture instead of the
    ''' machine's culture.
    ''' </summary>
    Public ci As New System.Globalization.CultureInfo("en-US")
    Public DTSet As DataTable
    Public Chk As Boolean
    Public ISEXPORT As Boolean
    Public ExportPatch As String
    Public Printsplit As Boolean
    Public PrintMany As Boolean
    Public ReceiptCustomer As Boolean
    Public ReceiptBillType As Integer
    Public ProgramOpen As Boolean
    ''' <summary>
    ''' _obj is late-bound and must be a Control that sits on a form. Any failure ends the method
    ''' silently through the empty Catch, with no hint and no focus. One case is an MDI container
    ''' form with no active child, where oForm becomes Nothing.
    ''' </summary>
    Public Sub SetFocusControls(ByRef _obj As Object, ByVal pMessageTitle As System.Windows.Forms.ToolTipIcon, _
        ByVal pMessageWarning As String, Optional ByVal PointX As String = "", Optional ByVal PointY As String = "")
        Dim oToolTip As New System.Windows.Forms.ToolTip
        Dim _ControlParent As System.Windows.Forms.Control
        Dim _WorkingArea As Rectangle
        Dim _DurationToolTip As Integer

        Try
            ' The hint is released with the control it points at.
            AddHandler CType(_obj, System.Windows.Forms.Control).Disposed, AddressOf oToolTip.Dispose
            With oToolTip
                .IsBalloon = True
                .ShowAlways = True
                .ToolTipIcon = pMessageTitle
                ' The title is the icon's enum name plus "!", so ToolTipIcon.Warning gives
                ' "Warning!".
                .ToolTipTitle = pMessageTitle.ToString & "!"
            End With

            Dim oForm As Form = _obj.TopLevelControl
            _ControlParent = _obj.Parent
            ' The hint shows for 75 ms per character, clamped to 1500–4000 ms. For example, 10
            ' characters gives 750, raised to 1500; 40 gives 3000; 60 gives 4500, cut to 4000.
            _DurationToolTip = Len(pMessageWarning) * 75

            Select Case _DurationToolTip
                Case Is < 1500 : _DurationToolTip = 1500
                Case Is > 4000 : _DurationToolTip = 4000
            End Select

            ' In an MDI container the hint's form is the active child, and the child must stay
            ' inside its parent's display area. Otherwise the limit is the primary screen's
            ' working area.
            If oForm.IsMdiContainer = True Then
                oForm = oForm.ActiveMdiChild
                _WorkingArea = oForm.Parent.DisplayRectangle
            Else
                _WorkingArea = Screen.PrimaryScreen.WorkingArea
            End If

            ' The form is widened when the control's horizontal centre lies past the client width.
            ' Take a control at X 500 and width 100, on a form of width 536 and client width 520:
            ' 536 + (600 − 520) + 16 gives 632. If the form then runs past the working area's
            ' right edge, it is shifted left to end there.
            If _obj.Location.X + (_obj.Width / 2) > oForm.ClientSize.Width Then
                oForm.Width = oForm.Width + ((_obj.Location.X + _obj.Width) - oForm.ClientSize.Width) + (oForm.Width - oForm.ClientSize.Width)
                If oForm.Location.X + oForm.Width > _WorkingArea.Right Then oForm.Location = New Point(_WorkingArea.Right - oForm.Width, oForm.Location.Y)
            End If

            oToolTip.Show(String.Empty, _obj, 0)

            ' With no point given, the hint aims at the control's centre. Otherwise PointX and
            ' PointY are converted to numbers relative to the control. If only one is given, the
            ' empty one cannot convert, and the Catch ends the method.
            If PointX = "" And PointY = "" Then
                oToolTip.Show(pMessageWarning, _obj, New Point(_obj.Width / 2, _obj.height / 2), _DurationToolTip)
            Else
                oToolTip.Show(pMessageWarning, _obj, New Point(PointX, PointY), _DurationToolTip)
            End If

            _obj.Focus()
            ' Lets pending window messages run so the hint and focus change appear before the
            ' caller continues.
            Application.DoEvents()
        Catch ex As Exception : End Try
    End Sub
    ''' <summary>
    ''' Uses PGCON when no connection string is passed. If Open fails, the error reaches the caller,
    ''' because Open runs before the Try.
    ''' </summary>
    Public Sub LoadScriptDBPG(Optional ByVal conStr As String = "")
        If conStr = "" Then conStr = PGCON
        Dim cn As New ADODB.Connection
        cn.Open(conStr)
        cn.BeginTrans()
        Dim sql As String = ""
        Try

            sql = " if not exists(select * from sys.tables where name='PJBILLFORMAT') " & Environment.NewLine
            sql = sql & " begin " & Environment.NewLine
            sql = sql & " CREATE TABLE [dbo].[PJBILLFORMAT]( " & Environment.NewLine
            sql = sql & "    [ID] [int] IDENTITY(1,1) NOT NULL," & Environment.NewLine
            sql = sql & " 	[COMNAME] [varchar](300) NULL, " & Environment.NewLine
            sql = sql & " 	[SERVER] [varchar](200) NULL, " & Environment.NewLine
            sql = sql & " 	[USERID] [varchar](200) NULL, " & Environment.NewLine
            sql = sql & " 	[PASSWORD] [varchar](200) NULL, " & Environment.NewLine
            sql = sql & " 	[DBNAME] [varchar](50) NULL, " & Environment.NewLine
            sql = sql & " 	[PASTE_PREFIX] [varchar](100) NULL, " & Environment.NewLine
            sql = sql & " 	[PASTE_LEN] [int] NULL, " & Environment.NewLine
            sql = sql & " 	[PASTE_NEXT] [int] NULL, " & Environment.NewLine
            sql = sql & " 	[RECEIPTID1_PREFIX] [varchar](100) NULL, " & Environment.NewLine
            sql = sql & " 	[RECEIPTID1_LEN] [int] NULL, " & Environment.NewLine
            sql = sql & " 	[RECEIPTID1_NEXT] [int] NULL, " & Environment.NewLine
            sql = sql & " 	[RECEIPTID2_PREFIX] [varchar](100) NULL, " & Environment.NewLine
            sql = sql & " 	[RECEIPTID2_LEN] [int] NULL, " & Environment.NewLine
            sql = sql & " 	[RECEIPTID2_NEXT] [int] NULL, " & Environment.NewLine
            sql = sql & " 	[ISEXPORT] [int] NULL, " & Environment.NewLine
            sql = sql & " 	[EXPORTPATCH] [varchar](1000) NULL, " & Environment.NewLine
            sql = sql & " 	[PRINTTYPE] [int] NULL, " & Environment.NewLine
            sql = sql & " 	[RECEIPTCUSTOMER] [int] NULL, " & Environment.NewLine
            sql = sql & " 	[RECEIPTBILLTYPE] [int] NULL, " & Environment.NewLine
            sql = sql & " 	[PASTEPOST] [int] NULL, " & Environment.NewLine
            sql = sql & " 	[RECEIVEPOST] [int] NULL, " & Environment.NewLine
            sql = sql & "    [VATSUS] [varchar](50) NULL," & Environment.NewLine
            sql = sql & "    [LOGIN] [int] null," & Environment.NewLine
            sql = sql & "    [PRINTMANY] [int] NULL," & Environment.NewLine

            sql = sql & "  CONSTRAINT [PK_PJBILLFORMAT_1] PRIMARY KEY CLUSTERED  " & Environment.NewLine
            sql = sql & " ( " & Environment.NewLine
            sql = sql & " 	[ID] ASC " & Environment.NewLine
            sql = sql & " )WITH (PAD_INDEX  = OFF, STATISTICS_NORECOMPUTE  = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS  = ON, ALLOW_PAGE_LOCKS  = ON) ON [PRIMARY] " & Environment.NewLine
            sql = sql & " ) ON [PRIMARY] " & Environment.NewLine
            sql = sql & " end ; " & Environment.NewLine
            ' These guards add LOGIN and PRINTMANY to a PJBILLFORMAT table created before those
            ' columns existed. Because every step checks before it changes anything, repeat runs
            ' leave the schema as it is.
            sql = sql & "if not exists(select * from sys.columns where name ='LOGIN' and object_id =(select object_id from sys.tables where name ='PJBILLFORMAT')) begin alter table dbo.PJBILLFORMAT add [LOGIN] int null end;" & Environment.NewLine
            sql = sql & "if not exists(select * from sys.columns where name ='PRINTMANY' and object_id =(select object_id from sys.tables where name ='PJBILLFORMAT')) begin alter table dbo.PJBILLFORMAT add [PRINTMANY] int null end;" & Environment.NewLine
            ' The whole script runs as one batch inside the transaction. Any error rolls it all
            ' back and is swallowed, so the caller cannot tell whether the schema changed.
            cn.Execute(sql)
            cn.CommitTrans()
        Catch ex As Exception
            cn.RollbackTrans()
        End Try
        cn.Close()
    End Sub
    Public Sub LoadScriptDBBILL(Optional ByVal conStr As String = "")
        ' Falls back to SITDAT, and does nothing if neither string is set.
        If conStr = "" Then conStr = SITDAT
        If conStr = "" Then Exit Sub
        Dim sql As String = ""
        Dim cn As New ADODB.Connection
        cn.Open(conStr)
        cn.BeginTrans()
        Try
            ' Three independent guarded steps: add TTYPE to HEAD_PASTE, create
            ' TEMP_DETAIL_AR_PORTION, and add PORTION to TEMP_DETAIL_AR. Each runs only when its
            ' target is missing.
            sql = "if not exists (select * from sys.columns where name='TTYPE' and object_id =(select object_id from sys.tables where name ='HEAD_PASTE') ) begin ALTER TABLE dbo.HEAD_PASTE ADD 	TTYPE int NULL end; " & Environment.NewLine
            sql = sql & " if not exists(select * from sys.tables where name='TEMP_DETAIL_AR_PORTION') " & Environment.NewLine
            sql = sql & " begin " & Environment.NewLine
            sql = sql & " 	CREATE TABLE [dbo].[TEMP_DETAIL_AR_PORTION]( " & Environment.NewLine
            sql = sql & " 	[INVID] [char](22) NOT NULL, " & Environment.NewLine
            sql = sql & " 	[TYPE] [char](2) NULL, " & Environment.NewLine
            sql = sql & " 	[POID] [char](22) NULL, " & Environment.NewLine
            sql = sql & " 	[DATEINV] [char](10) NULL, " & Environment.NewLine
            sql = sql & " 	[DUEDATE] [char](10) NULL, " & Environment.NewLine
            sql = sql & " 	[DESC1] [char](250) NULL, " & Environment.NewLine
            sql = sql & " 	[AMOUNT] [decimal](18, 2) NULL, " & Environment.NewLine
            sql = sql & " 	[AMOUNTDUE] [decimal](18, 2) NULL, " & Environment.NewLine
            sql = sql & " 	[CUSTID] [char](15) NOT NULL, " & Environment.NewLine
            sql = sql & " 	[CUSNAME] [char](200) NULL " & Environment.NewLine
            sql = sql & " 	) ON [PRIMARY] " & Environment.NewLine
            sql = sql & " end ; " & Environment.NewLine

            sql = sql & " 	if not EXists (select * from sys.columns where object_id =( select object_id  from sys.tables where name ='TEMP_DETAIL_AR') and name ='PORTION') " & Environment.NewLine
            sql = sql & " 	begin " & Environment.NewLine
            sql = sql & " 	    ALTER TABLE dbo.TEMP_DETAIL_AR ADD " & Environment.NewLine
            sql = sql & " 	    PORTION int NULL " & Environment.NewLine
            sql = sql & " 	end " & Environment.NewLine

            ' As with the PG script, everything commits together or rolls back together, and
            ' errors do not reach the caller.
            cn.Execute(sql)
            cn.CommitTrans()
        Catch ex As Exception
            cn.RollbackTrans()
        End Try
        cn.Close()
    End Sub
    ''' <summary>
    ''' Pads with leading zeros to the given number of Digits: SetFormat(42, 5) gives "00042" and -42 gives
    ''' "-00042". Longer values are not cut, so 123456 with 3 gives "123456", and Digits 0 gives
    ''' "42".
    ''' </summary>
    Public Function SetFormat(ByVal Value As Integer, ByVal Digits As Integer) As String
        Dim FormatStr As String = ""
        ' A zero or negative Digits runs no iterations, so both give the default number text.
        For i As Integer = 1 To Digits
            FormatStr = FormatStr & "0"
        Next
        SetFormat = Value.ToString(FormatStr)
    End Function
    Public Function SetCulture(ByVal Value As Date, ByVal CFROM As String, ByVal CTO As String) As Date
        If System.Globalization.DateTimeFormatInfo.CurrentInfo.NativeCalendarName = "" Then
            SetCulture = Date.Parse(Value, New System.Globalization.CultureInfo("en-GB"))
        ElseIf System.Globalization.DateTimeFormatInfo.CurrentInfo.NativeCalendarName = "" Then
            SetCulture = Date.Parse(Value, New System.Globalization.CultureInfo("th-TH"))
        End If
        ' Value's day, month, year and time as written in culture CFROM are read in culture CTO:
        ' 15 December 2026 from "th-TH" (15/12/2569) to "en-US" gives 15 December 2569, and the
        ' same culture on both sides gives Value back.
        SetCulture = Date.ParseExact(Value.ToString("dd/MM/yyyy HH:mm:ss", New System.Globalization.CultureInfo(CFROM)), "dd/MM/yyyy HH:mm:ss", New System.Globalization.CultureInfo(CTO))
    End Function
    ''' <summary>
    ''' Reads Value, after trimming, exactly in Format1 and writes it back in Format2. Any parse
    ''' failure returns the string "0", so callers must check for "0" rather than catch an
    ''' exception.
    ''' </summary>
    Public Function TryDate(ByVal Value As String, ByVal Format1 As String, ByVal Format2 As String) As String
        Try

            Dim sysFormat As New System.Globalization.DateTimeFormatInfo()
            sysFormat.ShortDatePattern = Format1 'Display your date format in short pattern
            ' A new DateTimeFormatInfo is culture-invariant, so parsing uses the Gregorian
            ' calendar. ToString(Format2) uses the current culture, so under a culture with
            ' another calendar, such as th-TH, the output year is in that calendar.
            TryDate = Date.ParseExact(Value.Trim, Format1, sysFormat).ToString(Format2)
        Catch ex As Exception
            TryDate = "0"
        End Try
    End Function
    ''' <summary>
    ''' Runs sql against an already open connection and discards any result. Parameters are unnamed
    ''' and positional, so values must follow the order of the ? placeholders in sql. Errors reach
    ''' the caller, and any transaction is the caller's to manage.
    ''' </summary>
    Public Sub ExecuteWithParams(ByVal conn As ADODB.Connection, ByVal sql As String, ByVal ParamArray values() As String)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = conn
        cmd.CommandText = sql
        For Each v As String In values
            ' Each value is sent as a Unicode string input sized to its length. An empty or
            ' Nothing value still gets size 1, since Len returns 0 for both.
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Math.Max(1, Len(v)), v))
        Next
        cmd.Execute()
    End Sub
End Module
