' Builds and seeds the shared common database. CreateJET copies an empty Jet .mdb image out of the
' assembly's embedded resources to N09.cmn in the given folder. _CreateJETTables then opens that
' file over OleDb, runs CREATE TABLE statements in dependency order, and seeds default rows
' through the _Fill_* helpers, FillInvoiceMasterItems and FillInvoiceDefaultItems. Progress goes
' out through the WayPoint event, driven by one counter field that _CreateJETTables resets and
' _Fill_aCkStyle keeps advancing, so a complete build raises the values 1 through 27. The Shared
' Update_* methods change an existing file through a caller-supplied connection, which each one
' opens and closes itself.
Imports System.Data.OleDb
Imports System.Drawing
Imports RenbeTix.Support
Imports RenbeTix.Check

''' <summary>
''' An instance is needed only for CreateJET and the Fill methods, because only they use the
''' per-instance WayPoint counter and event. CreateEmptyDB, _Fill_aCkStyle_AddBlockElement and the
''' Update_* members are Shared and need no instance.
''' </summary>
Public Class cDbCommon

    ''' <summary>
    ''' Outcome codes returned by CreateJET in place of exceptions. The code in this class returns
    ''' only OK, DBAlreadyExists, NoCmnFile and DBNotInitialized.
    ''' </summary>
    Public Enum CommonDataReturnCode
        ''' <summary>
        ''' OK is pinned to 0, and the members after it take 1 through 10 in declaration order
        ''' (NoMdbFile = 1, NoCmnFile = 2, DBAlreadyExists = 4, DBNotInitialized = 5, DeleteFailed =
        ''' 10). Inserting or reordering members shifts those numbers.
        ''' </summary>
        OK = 0
        NoMdbFile
        NoCmnFile
        NoServer
        DBAlreadyExists
        DBNotInitialized
        CauseUnknown
        BadLogin
        NoAccess
        DBDoesNotExist
        DeleteFailed
        ' The names the program's callers (014 frmMainStartWizard, frmMainDatabaseOption) test.
        Success = OK
        ''' <summary>
        ''' Each alias takes the value of the member it names, so Successful = 0 and
        ''' CannotCreateTemplate = 2. A test against an alias is identical to a test against its
        ''' base member. Enum.ToString on such a value may return any of the names that share it.
        ''' </summary>
        Successful = OK
        ExistingDatabase = DBAlreadyExists
        CommonDatabaseAlreadyExists = DBAlreadyExists
        ComponentMissing = NoCmnFile
        CannotCreateTemplate = NoCmnFile
        InitializationFailed = DBNotInitialized
        CannotCreateCommonDatabase = DBNotInitialized
    End Enum

#Region "Properties"

#Region "Miscellaneous"
    ''' <summary>
    ''' Running count of completed build steps. _CreateJETTables resets it to 0, and both
    ''' _CreateJETTables and _Fill_aCkStyle advance it. Each advance is followed at once by a
    ''' WayPoint event carrying the new value, so the two methods must run in that order on the same
    ''' instance.
    ''' </summary>
    Private mi_WayPoint As Integer = 0

#End Region

#End Region

#Region "Events"

    ''' <summary>
    ''' Raised synchronously on the thread doing the build, with the cumulative step number: 1 to 17
    ''' during table creation, then 18 to 27 while check styles are written. A handler can map
    ''' ai_Data onto a 27-step progress display.
    ''' </summary>
    Public Event WayPoint(ByVal ai_Data As Integer)

#End Region

#Region "Methods Public"

    ''' <summary>
    ''' Entry point for building a new common file in as_CommonFolder. It returns DBAlreadyExists
    ''' without touching anything if N09.cmn is already there, and NoCmnFile if the empty image
    ''' could not be written. Otherwise it returns whatever _CreateJETTables returns, OK or
    ''' DBNotInitialized. A Nothing folder throws at Trim and is not turned into a return code.
    ''' </summary>
    Public Function CreateJET(ByVal as_CommonFolder As String) As CommonDataReturnCode
        ' ***************************************************************************
        ' This function will create a new and empty JET DB (using the StringCNN)
        ' ***************************************************************************

        Dim ls_FileSpec As String = as_CommonFolder.Trim
        ' Strips every trailing backslash so that exactly one separator precedes the file name.
        ' For example, "C:\Data\\ " (with a trailing space) trims to "C:\Data\\", loses both
        ' backslashes, and the suffix then makes "C:\Data\N09.cmn". An empty folder yields
        ' "\N09.cmn", a path at the root of the current drive.
        Do While Microsoft.VisualBasic.Right(ls_FileSpec, 1) = "\"
            ls_FileSpec = Microsoft.VisualBasic.Left(ls_FileSpec, ls_FileSpec.Length - 1)
        Loop
        ' The common file always has this fixed name, so one folder holds at most one common
        ' database. Whether this file exists is the only thing the check that follows tests.
        ls_FileSpec += "\N09.cmn"

        Dim lo_FI As New System.IO.FileInfo(ls_FileSpec)
        ' An existing file is never overwritten or opened. The caller gets DBAlreadyExists, which
        ' the ExistingDatabase and CommonDatabaseAlreadyExists aliases also expose.
        If lo_FI.Exists Then
            Return CommonDataReturnCode.DBAlreadyExists
        Else
            ' CreateEmptyDB swallows its own exceptions, so success is judged only by whether the
            ' file appears afterwards.
            CreateEmptyDB(ls_FileSpec)
            ' FileInfo caches the Exists state from its first query. Without Refresh the next
            ' check would still report False, and a file that was written correctly would be
            ' treated as missing.
            lo_FI.Refresh()
            If lo_FI.Exists Then
                ' Jet 4.0 OLE DB provider connection string pointed at the file just written. The
                ' Jet 4.0 provider is available only to 32-bit processes, so Open fails in a
                ' 64-bit process.
                Dim ls_StringCNN As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source =" + ls_FileSpec
                Return _CreateJETTables(ls_StringCNN)
            Else
                ' Reached when the empty image could not be written, for instance when the
                ' embedded resource is not found or the folder cannot be written to. The result is
                ' NoCmnFile, also exposed as ComponentMissing and CannotCreateTemplate.
                Return CommonDataReturnCode.NoCmnFile
            End If
        End If

    End Function

#End Region

    ''' <summary>
    ''' Builds the whole schema on one connection and seeds it. Tables are created in dependency
    ''' order because each REFERENCES clause needs its parent table to exist: aCompany and aUser
    ''' come before aPermissions, aCkStyle before aCkBlock before aCkElement, and aStackSet before
    ''' aStackSetItem. Any exception ends the build with DBNotInitialized. The partly built file
    ''' stays on disk, so a later CreateJET on the same folder reports DBAlreadyExists.
    ''' </summary>
    Private Function _CreateJETTables(ByVal as_CMNCNN As String) As CommonDataReturnCode
        ' ********************************************************************************
        ' This function will create and add all the necessary tables to the new and
        ' empty JET data base, and seed them with their default data.
        ' ********************************************************************************

        Dim lo_CNN As OleDbConnection = New OleDbConnection(as_CMNCNN)

        Try

            ' ************************************************************************
            ' Open the CNN and initialize the WayPoint Counter
            ' ************************************************************************

            mi_WayPoint = 0
            ' The counter was reset just before this, so a second build on the same instance again
            ' reports from 1. Opening inside the Try means a provider or file failure is also
            ' returned as DBNotInitialized rather than thrown.
            lo_CNN.Open()

            ' ************************************************************************
            ' Set up a couple common items
            ' ************************************************************************

            Dim lo_Cmd As OleDbCommand
            Dim ls_SQLCmd As String

            ' ************************************************************************
            ' Create the Application Settings Table 
            ' ************************************************************************

            lo_Cmd = New OleDbCommand()
            lo_Cmd.Connection = lo_CNN
            ' Key/value settings store for the file. Section, Key and Value are bracketed so that
            ' Jet parses them as column names and not as SQL keywords. No unique index is declared
            ' on Section plus Key, so nothing here prevents duplicate pairs.
            lo_Cmd.CommandText = "CREATE TABLE aSetting " + _
                "(Id            INT IDENTITY PRIMARY KEY, " + _
                "[Section]      VARCHAR(30), " + _
                "[Key]          VARCHAR(30), " + _
                "[Value]        VARCHAR(255))"
            lo_Cmd.ExecuteNonQuery()
            ' Step 1: the settings table exists. Each "mi_WayPoint += 1 : RaiseEvent" pair bumps
            ' the shared counter and reports the new value immediately.
            mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)

            ' ************************************************************************
            ' Set default authorization code and GUID for the cmn file
            ' ************************************************************************
            lo_Cmd.CommandText = "INSERT INTO aSetting ([Section], [Key], " + _
                "[Value]) VALUES ('Program', 'Authorization', '" + _
                CStr(1) + "')"
            ' Seeds Program/Authorization with the text '1'. Value is VARCHAR, so the number is
            ' stored as a string and comes back as one.
            lo_Cmd.ExecuteNonQuery()

            ' Each new file gets its own GUID from Guid.NewGuid in the 36-character hyphenated
            ' form, so two separately built common files can be told apart by this setting.
            lo_Cmd.CommandText = "INSERT INTO aSetting ([Section], [Key], " + _
                "[Value]) VALUES ('Program', 'GUID', '" + _
                System.Guid.NewGuid.ToString + "')"
            lo_Cmd.ExecuteNonQuery()

            ' ************************************************************************
            ' Create the Company Table 
            ' ************************************************************************
            mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)

            ' Company list. FileSpec and OldFileSpec each hold a path of up to 255 characters.
            ' CoGUID is part of the fresh schema here, and Update_08_2_04_Cm adds the same
            ' CHAR(40) column with ALTER TABLE to a file whose aCompany lacks it.
            ls_SQLCmd = "CREATE TABLE aCompany "
            ls_SQLCmd = ls_SQLCmd + "(Id                   INT IDENTITY PRIMARY KEY, "
            ls_SQLCmd = ls_SQLCmd + "ListPosition          INT, "
            ls_SQLCmd = ls_SQLCmd + "Status                INT, "
            ls_SQLCmd = ls_SQLCmd + "Name                  VARCHAR(80), "
            ls_SQLCmd = ls_SQLCmd + "UseEmGroups           BIT, "
            ls_SQLCmd = ls_SQLCmd + "UseRcGroups           BIT, "
            ls_SQLCmd = ls_SQLCmd + "IdDDOriginator        INT, "
            ls_SQLCmd = ls_SQLCmd + "DDInclude             BIT, "
            ls_SQLCmd = ls_SQLCmd + "MMInclude             BIT, "
            ls_SQLCmd = ls_SQLCmd + "FileSpec              VARCHAR(255), "
            ls_SQLCmd = ls_SQLCmd + "OldFileSpec           VARCHAR(255), "
            ls_SQLCmd = ls_SQLCmd + "AddedThisYear         BIT, "
            ls_SQLCmd = ls_SQLCmd + "EFTPSIdRegistration   INT, "
            ls_SQLCmd = ls_SQLCmd + "EFTPSInclude          BIT, "
            ls_SQLCmd = ls_SQLCmd + "Compact               BIT, "
            ' IdDDOriginator and EFTPSIdRegistration in this table are plain INT columns with no
            ' REFERENCES clause. Deleting rows from aDDOriginator or aEFTPSRegistration therefore
            ' leaves company rows untouched.
            ls_SQLCmd = ls_SQLCmd + "CoGUID                CHAR(40))"
            lo_Cmd = New OleDbCommand(ls_SQLCmd, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            ' ************************************************************************
            ' Create the User File Table 
            ' ************************************************************************
            mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
            ' User accounts. Flags is exactly five characters wide, matching the five-character
            ' string built for the Administrator. ControlText allows 16 characters, so the
            ' encrypted value placed there must fit within that width.
            ls_SQLCmd = "CREATE TABLE aUser "
            ls_SQLCmd = ls_SQLCmd + "(Id              INT IDENTITY PRIMARY KEY, "
            ls_SQLCmd = ls_SQLCmd + "ListPosition     INT, "
            ls_SQLCmd = ls_SQLCmd + "LastName         VARCHAR(30), "
            ls_SQLCmd = ls_SQLCmd + "FirstName        VARCHAR(30), "
            ls_SQLCmd = ls_SQLCmd + "MiddleName       VARCHAR(30), "
            ls_SQLCmd = ls_SQLCmd + "LogonName        VARCHAR(30), "
            ls_SQLCmd = ls_SQLCmd + "Flags            CHAR(5), "
            ls_SQLCmd = ls_SQLCmd + "Status           INT, "
            ls_SQLCmd = ls_SQLCmd + "RecordType       INT, "
            ls_SQLCmd = ls_SQLCmd + "ControlText      VARCHAR(16), "
            ls_SQLCmd = ls_SQLCmd + "DateLogon        SMALLDATETIME, "
            ls_SQLCmd = ls_SQLCmd + "PrinterName      VARCHAR(80), "
            ls_SQLCmd = ls_SQLCmd + "PaperSource      INT, "
            ls_SQLCmd = ls_SQLCmd + "PaperSourceName  VARCHAR(40), "
            ls_SQLCmd = ls_SQLCmd + "LastFour0        INT, "
            ls_SQLCmd = ls_SQLCmd + "LastFour1        INT, "
            ls_SQLCmd = ls_SQLCmd + "LastFour2        INT, "
            ls_SQLCmd = ls_SQLCmd + "LastFour3        INT)"
            lo_Cmd = New OleDbCommand(ls_SQLCmd, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            ' ************************************************************************
            ' Add the Administrator UseRecord
            ' ************************************************************************
            mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
            ' A new PrinterSettings describes the system default printer, so the Administrator row
            ' records whatever printer is the default on the machine that builds the file.
            Dim lo_PrinterSettings As New System.Drawing.Printing.PrinterSettings
            Dim ls_PrinterName As String = lo_PrinterSettings.PrinterName
            ' The name is placed between single quotes in the SQL text, so it goes through
            ' cGen.DblApostrophe before being spliced in. Among the spliced values, only the
            ' printer name gets this treatment; the encrypted control text and the date string are
            ' inserted as returned.
            ls_PrinterName = cGen.DblApostrophe(ls_PrinterName)
            ' One INSERT is built by concatenation. The column list and the VALUES list must stay
            ' in step, fifteen entries each. FirstName and MiddleName are not listed, so they stay
            ' Null for this row.
            ls_SQLCmd = "INSERT INTO aUser "
            ls_SQLCmd = ls_SQLCmd + "(ListPosition, "
            ls_SQLCmd = ls_SQLCmd + "LastName, "
            ls_SQLCmd = ls_SQLCmd + "LogonName, "
            ls_SQLCmd = ls_SQLCmd + "Flags, "
            ls_SQLCmd = ls_SQLCmd + "Status, "
            ls_SQLCmd = ls_SQLCmd + "RecordType, "
            ls_SQLCmd = ls_SQLCmd + "ControlText, "
            ls_SQLCmd = ls_SQLCmd + "DateLogon, "
            ls_SQLCmd = ls_SQLCmd + "PrinterName, "
            ls_SQLCmd = ls_SQLCmd + "PaperSource, "
            ls_SQLCmd = ls_SQLCmd + "PaperSourceName, "
            ls_SQLCmd = ls_SQLCmd + "LastFour0, "
            ls_SQLCmd = ls_SQLCmd + "LastFour1, "
            ls_SQLCmd = ls_SQLCmd + "LastFour2, "
            ls_SQLCmd = ls_SQLCmd + "LastFour3) "
            ls_SQLCmd = ls_SQLCmd + "VALUES ("

            ' ListPosition
            ls_SQLCmd = ls_SQLCmd + "0, "

            ' LastName
            ls_SQLCmd = ls_SQLCmd + "'Administrator', "

            ' LogonName
            ls_SQLCmd = ls_SQLCmd + "'Administrator', "

            ' Flags
            Dim ls_Flags As String = "FFFFF"
            ' Starts from the five-character string and applies cGen.BitSet or cGen.BitReset per
            ' numbered position: 1 to 7, 10 and 11 are set, 8, 12 and 13 are reset, and 9 is left
            ' as the starting value has it. The result of each call replaces ls_Flags, so the
            ' calls build on one another in order.
            ls_Flags = cGen.BitSet(ls_Flags, 1)
            ls_Flags = cGen.BitSet(ls_Flags, 2)
            ls_Flags = cGen.BitSet(ls_Flags, 3)
            ls_Flags = cGen.BitSet(ls_Flags, 4)
            ls_Flags = cGen.BitSet(ls_Flags, 5)
            ls_Flags = cGen.BitSet(ls_Flags, 6)
            ls_Flags = cGen.BitSet(ls_Flags, 7)
            ls_Flags = cGen.BitReset(ls_Flags, 8)
            ls_Flags = cGen.BitSet(ls_Flags, 10)
            ls_Flags = cGen.BitSet(ls_Flags, 11)
            ls_Flags = cGen.BitReset(ls_Flags, 12)
            ls_Flags = cGen.BitReset(ls_Flags, 13)
            ' Quoted as text because Flags is a CHAR(5) column.
            ls_SQLCmd = ls_SQLCmd + "'" + ls_Flags + "', "

            ' Status
            ls_SQLCmd = ls_SQLCmd + CStr(cEnum.Status.Active) + ", "

            ' RecordType: the Administrator is a protected system user (frmUserSel deletes only
            ' User records, frmUserMod locks Protected ones).
            ls_SQLCmd = ls_SQLCmd + CStr(cEnum.RecordType.Protected) + ", "

            ' ControlText
            ls_SQLCmd = ls_SQLCmd + "'" + cGen.EncryptString("Password") + "', "

            ' DateLogon
            ls_SQLCmd = ls_SQLCmd + "'" + CStr(DateTime.Now) + "', "

            ' PrinterName
            ls_SQLCmd = ls_SQLCmd + "'" + ls_PrinterName + "', "

            ' PaperSource
            ls_SQLCmd = ls_SQLCmd + "0, "

            ' PaperSourceName
            ls_SQLCmd = ls_SQLCmd + "'Auto Select', "

            ' LastFour0
            ls_SQLCmd = ls_SQLCmd + "0, "

            ' LastFour1
            ls_SQLCmd = ls_SQLCmd + "0, "

            ' LastFour2
            ls_SQLCmd = ls_SQLCmd + "0, "

            ' LastFour3
            ls_SQLCmd = ls_SQLCmd + "0)"

            ' Executes the single INSERT, leaving the Administrator as the only row in aUser when
            ' aPermissions is created with a reference to this table.
            lo_Cmd = New OleDbCommand(ls_SQLCmd, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            ' ************************************************************************
            ' Create the User Access Table 
            ' ************************************************************************
            mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
            ' One permission row per company and user pairing. Both foreign keys cascade on
            ' delete, so removing a company or a user also removes its permission rows. Flags is a
            ' 64-character string.
            ls_SQLCmd = "CREATE TABLE aPermissions "
            ls_SQLCmd = ls_SQLCmd + "(ID            INT IDENTITY PRIMARY KEY, "
            ls_SQLCmd = ls_SQLCmd + "IdCompany      INT REFERENCES aCompany(Id) ON DELETE CASCADE, "
            ls_SQLCmd = ls_SQLCmd + "IdUser         INT REFERENCES aUser(Id) ON DELETE CASCADE, "
            ls_SQLCmd = ls_SQLCmd + "Flags          CHAR(64))"
            lo_Cmd = New OleDbCommand(ls_SQLCmd, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            ' ************************************************************************
            ' Create the aDDOriginator Table
            ' ************************************************************************
            mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
            ' Direct-deposit originator settings. The VARCHAR widths cap the stored values: names
            ' at 23 characters, ACH numbers at 9 and FEIN at 10. The Include and Exclude columns
            ' are BIT flags.
            ls_SQLCmd = "CREATE TABLE aDDOriginator "
            ls_SQLCmd = ls_SQLCmd + "(Id                 INT IDENTITY PRIMARY KEY, "
            ls_SQLCmd = ls_SQLCmd + "SId                 INT, "
            ls_SQLCmd = ls_SQLCmd + "Status              TINYINT, "
            ls_SQLCmd = ls_SQLCmd + "OriginatorName      VARCHAR(23), "
            ls_SQLCmd = ls_SQLCmd + "OriginatorACH       VARCHAR(9), "
            ls_SQLCmd = ls_SQLCmd + "OriginatorFEIN      VARCHAR(10), "
            ls_SQLCmd = ls_SQLCmd + "OriginatorOption    TINYINT, "
            ls_SQLCmd = ls_SQLCmd + "DestinationName     VARCHAR(23), "
            ls_SQLCmd = ls_SQLCmd + "DestinationACH      VARCHAR(9), "
            ls_SQLCmd = ls_SQLCmd + "DDFileSpec          VARCHAR(255), "
            ls_SQLCmd = ls_SQLCmd + "IdModifier          VARCHAR(2), "
            ls_SQLCmd = ls_SQLCmd + "IncludePayroll      BIT, "
            ls_SQLCmd = ls_SQLCmd + "IncludeDeposit      BIT, "
            ls_SQLCmd = ls_SQLCmd + "IncludePayment      BIT, "
            ls_SQLCmd = ls_SQLCmd + "IncludeForm1099MISC BIT, "
            ls_SQLCmd = ls_SQLCmd + "IncludeForm1099DIV  BIT, "
            ls_SQLCmd = ls_SQLCmd + "IncludeForm1099INT  BIT, "
            ls_SQLCmd = ls_SQLCmd + "IncludeForm1099R    BIT, "
            ls_SQLCmd = ls_SQLCmd + "ExcludeProcessed    BIT, "
            ls_SQLCmd = ls_SQLCmd + "UseHeaderFile       BIT, "
            ls_SQLCmd = ls_SQLCmd + "HeaderFileSpec      VARCHAR(255))"
            lo_Cmd = New OleDbCommand(ls_SQLCmd, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            ' ************************************************************************
            ' Add Registration Record Table
            ' ************************************************************************
            mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
            ' EFTPS registration records. RegistrationID is capped at 9 characters and MasterPIN
            ' at 4. No other table declares a reference to this one.
            ls_SQLCmd = "CREATE TABLE aEFTPSRegistration "
            ls_SQLCmd = ls_SQLCmd + "(Id                 INT IDENTITY PRIMARY KEY, "
            ls_SQLCmd = ls_SQLCmd + "ListPosition        INT, "
            ls_SQLCmd = ls_SQLCmd + "Title               VARCHAR(50), "
            ls_SQLCmd = ls_SQLCmd + "RegistrationID      VARCHAR(9), "
            ls_SQLCmd = ls_SQLCmd + "MasterPIN           VARCHAR(4))"
            lo_Cmd = New OleDbCommand(ls_SQLCmd, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            ' ************************************************************************
            ' Create the Check Style Tables
            ' ************************************************************************
            mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
            ' Check layout header. Slot0 to Slot2 hold one value per slot, and each aCkBlock row
            ' names the slot it occupies. _Fill_aCkStyle seeds this table through cCkStyle.Save
            ' only after every other table exists.
            ls_SQLCmd = "CREATE Table aCkStyle "
            ls_SQLCmd += "(Id             INT IDENTITY PRIMARY KEY, "
            ls_SQLCmd += "Anchor          INT, "
            ls_SQLCmd += "Title           VARCHAR(30), "
            ls_SQLCmd += "RecordType      INT, "
            ls_SQLCmd += "SStyle          VARCHAR(5), "
            ls_SQLCmd += "Slot0           INT, "
            ls_SQLCmd += "Slot1           INT, "
            ls_SQLCmd += "Slot2           INT, "
            ls_SQLCmd += "IsMICR          BIT, "
            ls_SQLCmd += "HasMessage      BIT)"
            lo_Cmd = New OleDbCommand(ls_SQLCmd, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
            ' Blocks belong to a style and cascade away with it. Identifier is a TINYINT, so it
            ' holds values 0 to 255 only.
            ls_SQLCmd = "CREATE TAble aCkBlock "
            ls_SQLCmd += "(Id             INT IDENTITY PRIMARY KEY, "
            ls_SQLCmd += "IdCkStyle       INT REFERENCES aCkStyle(Id) ON DELETE CASCADE, "
            ls_SQLCmd += "Identifier      TINYINT, "
            ls_SQLCmd += "Slot            INT)"
            lo_Cmd = New OleDbCommand(ls_SQLCmd, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
            ' Elements belong to a block and cascade with it. Deleting one aCkStyle row therefore
            ' removes its blocks and, through them, all of their elements.
            ls_SQLCmd = "CREATE Table aCkElement "
            ls_SQLCmd += "(Id             INT IDENTITY PRIMARY KEY, "
            ls_SQLCmd += "IdCkBlock       INT REFERENCES aCkBlock(Id) ON DELETE CASCADE, "
            ls_SQLCmd += "Identifier      INT, "
            ls_SQLCmd += "XPosition       INT, "
            ls_SQLCmd += "YPosition       INT)"
            lo_Cmd = New OleDbCommand(ls_SQLCmd, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            ' ************************************************************************
            ' Create the Report Controller Table
            ' ************************************************************************
            mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
            ' Report settings, one row per report, with font, paper, margin, offset and copy
            ' settings in flat columns. A single template row is seeded right after the table is
            ' created.
            ls_SQLCmd = "CREATE TABLE aRpController "
            ls_SQLCmd += "(Id                 INT IDENTITY PRIMARY KEY, "
            ls_SQLCmd += "Identifier          INT, "
            ls_SQLCmd += "State               CHAR(2), "
            ls_SQLCmd += "IdRef               INT, "
            ls_SQLCmd += "Title               VARCHAR(30), "
            ls_SQLCmd += "ButtonText          VARCHAR(14), "
            ls_SQLCmd += "TitleFontName       VARCHAR(20), "
            ls_SQLCmd += "TitleFontSize       INT, "
            ls_SQLCmd += "TitleFontStyle      INT, "
            ls_SQLCmd += "HeadingFontName     VARCHAR(20), "
            ls_SQLCmd += "HeadingFontSize     INT, "
            ls_SQLCmd += "HeadingFontStyle    INT, "
            ls_SQLCmd += "BodyFontName        VARCHAR(20), "
            ls_SQLCmd += "BodyFontSize        INT, "
            ls_SQLCmd += "BodyFontStyle       INT, "
            ls_SQLCmd += "PaperSizeKind       INT, "
            ls_SQLCmd += "PaperSourceKind     INT, "
            ls_SQLCmd += "PaperSourceName     VARCHAR(20), "
            ls_SQLCmd += "Landscape           BIT, "
            ls_SQLCmd += "LinesPerRow         TINYINT, "
            ls_SQLCmd += "ColumnsPerPage      TINYINT, "
            ls_SQLCmd += "Copies              INT, "
            ls_SQLCmd += "DateStamp           BIT, "
            ls_SQLCmd += "PrintPageNumber     BIT, "
            ls_SQLCmd += "FormOption          INT, "
            ls_SQLCmd += "FormOptionCont      BIT, "
            ls_SQLCmd += "PagePause           BIT, "
            ls_SQLCmd += "UpDownOffset        INT, "
            ls_SQLCmd += "LeftRightOffset     INT, "
            ls_SQLCmd += "LeftMargin          INT, "
            ls_SQLCmd += "TopMargin           INT, "
            ls_SQLCmd += "RightMargin         INT, "
            ls_SQLCmd += "BottomMargin        INT, "
            ls_SQLCmd += "MiscIntA            INT, "
            ls_SQLCmd += "MiscIntB            INT, "
            ls_SQLCmd += "MiscIntC            INT, "
            ls_SQLCmd += "MiscIntD            INT)"
            ' lo_Cmd here is still the command built for aCkElement and is already bound to
            ' lo_CNN, so only CommandText changes. The same reuse repeats for the next four
            ' tables.
            lo_Cmd.CommandText = ls_SQLCmd
            lo_Cmd.ExecuteNonQuery()
            ' Seeded while lo_CNN is open. A data adapter given an open connection uses it as is
            ' and leaves it open.
            _Fill_aRpController(lo_CNN)

            ' ************************************************************************
            ' Create the Report List Table
            ' ************************************************************************
            mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)

            ' Report item placement by report identifier, item family, item, line and column.
            ' RpIdentifier and IdItem are SMALLINT (-32768 to 32767), Family and LinNumber are
            ' TINYINT (0 to 255).
            ls_SQLCmd = "CREATE TABLE aRpItem "
            ls_SQLCmd += "(Id               INT IDENTITY PRIMARY KEY, "
            ls_SQLCmd += "RpIdentifier      SMALLINT, "
            ls_SQLCmd += "Family            TINYINT, "
            ls_SQLCmd += "IdItem            SMALLINT, "
            ls_SQLCmd += "LinNumber         TINYINT, "
            ls_SQLCmd += "ColNumber         SMALLINT)"
            lo_Cmd.CommandText = ls_SQLCmd
            lo_Cmd.ExecuteNonQuery()
            _Fill_aRpItem(lo_CNN)

            ' ************************************************************************
            ' Create the aInMasterItem Table
            ' ************************************************************************
            mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
            ' Master catalog of invoice lines. Quantity, Rate and Amount are DECIMAL with 4, 6 and
            ' 2 decimal places respectively, each with 12 digits in total. Description allows 166
            ' characters.
            ls_SQLCmd = "CREATE TABLE aInMasterItem "
            ls_SQLCmd += "(Id                 INT IDENTITY PRIMARY KEY, "
            ls_SQLCmd += "UId                 INT, "
            ls_SQLCmd += "Description         VARCHAR(166), "
            ls_SQLCmd += "ListPosition        INT, "
            ls_SQLCmd += "Status              TINYINT, "
            ls_SQLCmd += "Calculation         INT, "
            ls_SQLCmd += "Quantity            DECIMAL(12,4), "
            ls_SQLCmd += "Rate                DECIMAL(12,6), "
            ls_SQLCmd += "Amount              DECIMAL(12,2), "
            ls_SQLCmd += "IncludeIfZero       BIT, "
            ls_SQLCmd += "IncludeQuantity     BIT, "
            ls_SQLCmd += "IncludeRate         BIT, "
            ls_SQLCmd += "ApplyAsCredit       BIT, "
            ls_SQLCmd += "CanEditDescription  BIT, "
            ls_SQLCmd += "ApplyToTotal        BIT) "
            lo_Cmd.CommandText = ls_SQLCmd
            lo_Cmd.ExecuteNonQuery()
            ' Seeded before aInDefaultItem exists, because the default rows name master rows by
            ' the Id they receive here.
            FillInvoiceMasterItems(lo_CNN)

            ' ************************************************************************
            ' Create the aInDefaultItem Table
            ' ************************************************************************
            mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
            ' Default invoice lines. Each row names a master row through IdMaster, a plain INT
            ' with no constraint, and carries its own copy of the calculation and include flags.
            ls_SQLCmd = "CREATE TABLE aInDefaultItem "
            ls_SQLCmd += "(Id                 INT IDENTITY PRIMARY KEY, "
            ls_SQLCmd += "IdMaster            INT, "
            ls_SQLCmd += "ListPosition        INT, "
            ls_SQLCmd += "Calculation         INT, "
            ls_SQLCmd += "Quantity            DECIMAL(12,4), "
            ls_SQLCmd += "Rate                DECIMAL(12,6), "
            ls_SQLCmd += "Amount              DECIMAL(12,2), "
            ls_SQLCmd += "IncludeIfZero       BIT, "
            ls_SQLCmd += "IncludeQuantity     BIT, "
            ls_SQLCmd += "IncludeRate         BIT, "
            ls_SQLCmd += "ApplyAsCredit       BIT, "
            ls_SQLCmd += "CanEditDescription  BIT, "
            ls_SQLCmd += "ApplyToTotal        BIT) "
            lo_Cmd.CommandText = ls_SQLCmd
            lo_Cmd.ExecuteNonQuery()
            FillInvoiceDefaultItems(lo_CNN)

            ' ************************************************************************
            ' Create the Report Image Table
            ' ************************************************************************
            mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
            ' Tagged images. Graphic is an IMAGE column, which Jet stores as long binary data. No
            ' rows are seeded.
            ls_SQLCmd = "CREATE TABLE aGraphic "
            ls_SQLCmd += "(Id                 INT IDENTITY PRIMARY KEY, "
            ls_SQLCmd += "Tag                 VARCHAR(20), "
            ls_SQLCmd += "Graphic             IMAGE)"
            lo_Cmd.CommandText = ls_SQLCmd
            lo_Cmd.ExecuteNonQuery()

            ' ************************************************************************
            ' Create the aStackSet Table
            ' ************************************************************************
            ls_SQLCmd = "CREATE TABLE aStackSet "
            ' No WayPoint event is raised between the aGraphic step and the aStackSetItem step, so
            ' this table is built without a step of its own.
            ls_SQLCmd += "(Id                 INT IDENTITY PRIMARY KEY, "
            ls_SQLCmd += "ListPosition        INT, "
            ls_SQLCmd += "Name                VARCHAR(25), "
            ls_SQLCmd += "SortAlpha           BIT, "
            ls_SQLCmd += "Period              TINYINT)"
            lo_Cmd = New OleDbCommand(ls_SQLCmd, lo_CNN)
            lo_Cmd.ExecuteNonQuery()

            ' ************************************************************************
            ' Create the aStackSetItem Table
            ' ************************************************************************
            mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
            ' Items cascade with their stack set. IdCo and IdCoStack are plain INT columns, so
            ' nothing cascades into this table from aCompany.
            ls_SQLCmd = "CREATE TABLE aStackSetItem "
            ls_SQLCmd += "(Id                 INT IDENTITY PRIMARY Key, "
            ls_SQLCmd += "ListPosition        INT, "
            ls_SQLCmd += "IdStackSet          INT REFERENCES aStackSet(Id) ON DELETE CASCADE, "
            ls_SQLCmd += "IdCo                INT, "
            ls_SQLCmd += "IdCoStack           INT, "
            ls_SQLCmd += "CoStackName         VARCHAR(25))"
            lo_Cmd = New OleDbCommand(ls_SQLCmd, lo_CNN)
            lo_Cmd.ExecuteNonQuery()
            ' Step 17, the last one from table creation. _Fill_aCkStyle continues the same counter
            ' from here.
            mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)

            ' The connection is closed before the check styles are written, and _Fill_aCkStyle
            ' passes this same connection object to every cCkStyle.Save call.
            lo_CNN.Close()

            ' ************************************************************************
            ' Finally, fill the newly created db with hard-coded data
            ' ************************************************************************
            _Fill_aCkStyle(lo_CNN)

            ' Reached only when every step above completed. Dispose releases the provider
            ' connection before OK is returned.
            lo_CNN.Dispose()
            lo_CNN = Nothing

            Return CommonDataReturnCode.OK

        Catch ex As Exception

            ' The connection may be open, after a failure during a CREATE or a seed, or closed,
            ' after a failure in Open or inside _Fill_aCkStyle. It is closed only in the first
            ' case.
            If lo_CNN.State <> ConnectionState.Closed Then lo_CNN.Close()
            lo_CNN = Nothing
            ' Shows the full exception text, including the stack trace, in a modal message box.
            ' The method blocks until the user dismisses it and then reports failure.
            MsgBox(ex.ToString)
            ' DBNotInitialized is also exposed as InitializationFailed and
            ' CannotCreateCommonDatabase. No transaction is used, so tables and rows already
            ' created stay in the file.
            Return CommonDataReturnCode.DBNotInitialized

        End Try

    End Function

    ''' <summary>
    ''' Writes the single Template row of aRpController through a data adapter. Fill on the empty
    ''' table loads only the column schema, the row is built against that schema, and Update sends
    ''' an INSERT generated by the command builder. The builder needs the SELECT to include the
    ''' primary key, which SELECT * does here.
    ''' </summary>
    Private Sub _Fill_aRpController(ByRef ao_CNN As OleDbConnection)

        Dim lo_CmdBldr As OleDbCommandBuilder
        Dim lo_DA As New OleDbDataAdapter
        Dim lo_DR As DataRow
        Dim lo_DT As DataTable

        lo_DA.SelectCommand = New OleDbCommand( _
            "SELECT * FROM aRpController", ao_CNN)
        ' The builder attaches itself to lo_DA and supplies the insert command when Update runs.
        ' The variable is never read again, but creating it is what lets Update insert.
        lo_CmdBldr = New OleDbCommandBuilder(lo_DA)

        ' ***********************************************************
        ' populate the aRpController table
        ' ***********************************************************

        lo_DT = New DataTable
        ' Returns zero rows on a fresh table but gives lo_DT every column, so the named Item
        ' assignments resolve. A misspelled column name throws ArgumentException.
        lo_DA.Fill(lo_DT)

        lo_DR = lo_DT.NewRow
        ' Identifier holds the report kind. This row carries the Template value, with State "**",
        ' IdRef 0 and empty Title and ButtonText.
        lo_DR.Item("Identifier") = cEnum.RpIdentifier.Template
        lo_DR.Item("State") = "**"
        lo_DR.Item("IdRef") = 0
        lo_DR.Item("Title") = ""
        lo_DR.Item("ButtonText") = ""
        lo_DR.Item("TitleFontName") = "Arial"
        lo_DR.Item("TitleFontSize") = 12
        lo_DR.Item("TitleFontStyle") = 1
        lo_DR.Item("HeadingFontName") = "Arial"
        lo_DR.Item("HeadingFontSize") = 10
        lo_DR.Item("HeadingFontStyle") = 1
        lo_DR.Item("BodyFontName") = "Arial"
        lo_DR.Item("BodyFontSize") = 10
        lo_DR.Item("BodyFontStyle") = 0
        ' PaperKind.Letter is an enum, so its integer value is what lands in the INT column.
        lo_DR.Item("PaperSizeKind") = Printing.PaperKind.Letter
        lo_DR.Item("PaperSourceKind") = 15
        lo_DR.Item("PaperSourceName") = ""
        lo_DR.Item("Landscape") = 0
        lo_DR.Item("LinesPerRow") = 1
        lo_DR.Item("ColumnsPerPage") = 6
        lo_DR.Item("Copies") = 1
        lo_DR.Item("DateStamp") = 0
        lo_DR.Item("PrintPageNumber") = 1
        lo_DR.Item("FormOption") = cEnum.RpFormOption.ContinuousPrint
        lo_DR.Item("FormOptionCont") = 0
        lo_DR.Item("PagePause") = 0
        lo_DR.Item("UpDownOffset") = 0
        lo_DR.Item("LeftRightOffset") = 0
        lo_DR.Item("LeftMargin") = 75
        lo_DR.Item("TopMargin") = 25
        lo_DR.Item("RightMargin") = 25
        lo_DR.Item("BottomMargin") = 25
        lo_DR.Item("MiscIntA") = 0
        lo_DR.Item("MiscIntB") = 0
        lo_DR.Item("MiscIntC") = 0
        lo_DR.Item("MiscIntD") = 0
        lo_DT.Rows.Add(lo_DR)
        ' Update inserts the one Added row, and Jet assigns its Id.
        lo_DA.Update(lo_DT)


    End Sub

    Private Sub _Fill_aRpItem(ByVal ao_CNN As OleDbConnection)

        Dim lo_Cmd As New OleDbCommand
        Dim lo_CmdBldr As OleDbCommandBuilder
        Dim lo_DA As New OleDbDataAdapter
        Dim lo_DR As DataRow
        Dim lo_DT As DataTable

        lo_Cmd.Connection = ao_CNN
        lo_Cmd.CommandText = "SELECT * FROM aRpItem"
        lo_DA.SelectCommand = lo_Cmd
        lo_CmdBldr = New OleDbCommandBuilder(lo_DA)

        ' **********************************************************************
        ' Seed the Report List table
        ' **********************************************************************

        lo_DT = New DataTable
        lo_DA.Fill(lo_DT)

        lo_DR = lo_DT.NewRow
        lo_DR.Item("RpIdentifier") = cEnum.RpIdentifier.IN_Master
        lo_DR.Item("Family") = cEnum.RpItemFamily.Management
        lo_DR.Item("IdItem") = cEnum.RpManagementItem.Description1
        lo_DR.Item("LinNumber") = 0
        lo_DR.Item("ColNumber") = 1
        lo_DT.Rows.Add(lo_DR)

        lo_DR = lo_DT.NewRow
        lo_DR.Item("RpIdentifier") = cEnum.RpIdentifier.IN_Master
        lo_DR.Item("Family") = cEnum.RpItemFamily.Label
        lo_DR.Item("IdItem") = cEnum.RpLabelItem.Total
        lo_DR.Item("LinNumber") = 0
        lo_DR.Item("ColNumber") = 2
        lo_DT.Rows.Add(lo_DR)

        ' Both rows go out in one Update call, in the order they were added.
        lo_DA.Update(lo_DT)

    End Sub

    ''' <summary>
    ''' Builds ten built-in check styles in memory and persists each one with Save on the given
    ''' connection. Each cCkStyle holds cCkBlock objects, and each block holds positioned cCkElement
    ''' objects. Every style uses RecordType.Standard. Each block picks one of slots 0, 1 and 2, so
    ''' the arrangement of Check and Stub blocks across the slots distinguishes the layouts.
    ''' Counting from 17, WayPoint fires before styles 2 to 10 and once at the end, finishing at 27.
    ''' </summary>
    Private Sub _Fill_aCkStyle(ByVal ao_CNN As OleDbConnection)
        Dim lo_Style As cCkStyle
        Dim lo_Block As cCkBlock
        Dim lo_Element As cCkElement

        ' ***************************************************************
        ' Style 1
        ' *************************************************************** 
        lo_Style = New cCkStyle
        ' Style 1: check in slot 0 and standard stubs in slots 1 and 2, with no MICR line. No
        ' WayPoint precedes it, because the last table step already reported.
        lo_Style.Anchor = cEnum.CkStyleAnchor.OneThreeStub
        lo_Style.Title = "No 876 Laser or Ink-Jet"
        lo_Style.RecordType = cEnum.RecordType.Standard
        lo_Style.SStyle = "PR876"
        ' Every style except the Z-fold one uses slot values 0, 350 and 700; the Z-fold style uses
        ' 0, 367 and 733.
        lo_Style.Slot0 = 0
        lo_Style.Slot1 = 350
        lo_Style.Slot2 = 700
        lo_Style.IsMICR = False
        lo_Style.HasMessage = False

        ' Check block elements are created one at a time, given X and Y within the block, and
        ' appended to the block's ElementAL.
        lo_Block = New cCkBlock(cEnum.CkBlock.Check)
        lo_Block.Slot = 0

        lo_Element = New cCkElement(cEnum.CkElement.ComName)
        lo_Element.X = 200
        lo_Element.Y = 8
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Amount)
        lo_Element.X = 780
        lo_Element.Y = 1
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DatePaid)
        lo_Element.X = 780
        lo_Element.Y = 58
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.PayTo)
        lo_Element.X = 100
        lo_Element.Y = 108
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DigitsX)
        lo_Element.X = 780
        lo_Element.Y = 108
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words1)
        lo_Element.X = 30
        lo_Element.Y = 142
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words2)
        lo_Element.X = 100
        lo_Element.Y = 192
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.MemoX)
        lo_Element.X = 30
        lo_Element.Y = 266
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.AuthSigX)
        lo_Element.X = 410
        lo_Element.Y = 221
        lo_Block.ElementAL.Add(lo_Element)
        ' Each finished block is appended to BlockAL before lo_Block is pointed at a new block, so
        ' reusing the variable leaves the blocks already added intact.
        lo_Style.BlockAL.Add(lo_Block)

        lo_Block = New cCkBlock(cEnum.CkBlock.Stub)
        lo_Block.Slot = 1
        ' False builds the plain stub layout of eight elements, without the ComNameTop element.
        _Fill_aCkStyle_AddBlockElement(lo_Block, False)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Block = New cCkBlock(cEnum.CkBlock.Stub)
        lo_Block.Slot = 2
        _Fill_aCkStyle_AddBlockElement(lo_Block, False)
        lo_Style.BlockAL.Add(lo_Block)

        ' Each style is saved as soon as it is complete, on the connection in whatever state
        ' _CreateJETTables passed it.
        lo_Style.Save(ao_CNN)

        ' ***************************************************************
        ' Style 2
        ' *************************************************************** 
        mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
        ' Style 2 repeats the style 1 check block but has only one stub, in slot 1, and no block
        ' in slot 2.
        lo_Style = New cCkStyle
        lo_Style.Anchor = cEnum.CkStyleAnchor.OneThreeStub
        lo_Style.Title = "No 876 One Stub"
        lo_Style.RecordType = cEnum.RecordType.Standard
        lo_Style.SStyle = "PS876"
        lo_Style.Slot0 = 0
        lo_Style.Slot1 = 350
        lo_Style.Slot2 = 700
        lo_Style.IsMICR = False
        lo_Style.HasMessage = False

        lo_Block = New cCkBlock(cEnum.CkBlock.Check)
        lo_Block.Slot = 0

        lo_Element = New cCkElement(cEnum.CkElement.ComName)
        lo_Element.X = 200
        lo_Element.Y = 8
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Amount)
        lo_Element.X = 780
        lo_Element.Y = 1
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DatePaid)
        lo_Element.X = 780
        lo_Element.Y = 58
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.PayTo)
        lo_Element.X = 100
        lo_Element.Y = 108
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DigitsX)
        lo_Element.X = 780
        lo_Element.Y = 108
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words1)
        lo_Element.X = 30
        lo_Element.Y = 142
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words2)
        lo_Element.X = 100
        lo_Element.Y = 192
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.MemoX)
        lo_Element.X = 30
        lo_Element.Y = 266
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.AuthSigX)
        lo_Element.X = 410
        lo_Element.Y = 221
        lo_Block.ElementAL.Add(lo_Element)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Block = New cCkBlock(cEnum.CkBlock.Stub)
        lo_Block.Slot = 1
        _Fill_aCkStyle_AddBlockElement(lo_Block, False)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Style.Save(ao_CNN)

        ' ***************************************************************
        ' Style 3
        ' *************************************************************** 
        mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
        lo_Style = New cCkStyle
        ' Style 3 reverses the order: stub in slot 0, check in slot 1, second stub in slot 2. Its
        ' check layout also differs from styles 1 and 2, using Digits in place of DigitsX and no
        ' PayTo element.
        lo_Style.Anchor = cEnum.CkStyleAnchor.ThreeOneStub
        lo_Style.Title = "No 877 Laser or Ink-Jet"
        lo_Style.RecordType = cEnum.RecordType.Standard
        lo_Style.SStyle = "PR877"
        lo_Style.Slot0 = 0
        lo_Style.Slot1 = 350
        lo_Style.Slot2 = 700
        lo_Style.IsMICR = False
        lo_Style.HasMessage = False

        lo_Block = New cCkBlock(cEnum.CkBlock.Stub)
        lo_Block.Slot = 0
        _Fill_aCkStyle_AddBlockElement(lo_Block, False)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Block = New cCkBlock(cEnum.CkBlock.Check)
        lo_Block.Slot = 1

        lo_Element = New cCkElement(cEnum.CkElement.ComName)
        lo_Element.X = 200
        lo_Element.Y = 8
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Amount)
        lo_Element.X = 780
        lo_Element.Y = 1
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words1)
        lo_Element.X = 50
        lo_Element.Y = 100
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DatePaid)
        lo_Element.X = 560
        lo_Element.Y = 150
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Digits)
        lo_Element.X = 760
        lo_Element.Y = 150
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words2)
        lo_Element.X = 71
        lo_Element.Y = 193
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.MemoX)
        lo_Element.X = 71
        lo_Element.Y = 265
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.AuthSigX)
        lo_Element.X = 410
        lo_Element.Y = 192
        lo_Block.ElementAL.Add(lo_Element)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Block = New cCkBlock(cEnum.CkBlock.Stub)
        lo_Block.Slot = 2
        _Fill_aCkStyle_AddBlockElement(lo_Block, False)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Style.Save(ao_CNN)


        ' ***************************************************************
        ' Style 4
        ' *************************************************************** 
        mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
        lo_Style = New cCkStyle
        ' Style 4 has a stub in slot 0, the style 3 check layout in slot 1, and nothing in slot 2.
        lo_Style.Anchor = cEnum.CkStyleAnchor.ThreeStubOnly
        lo_Style.Title = "No 877 One Stub"
        lo_Style.RecordType = cEnum.RecordType.Standard
        lo_Style.SStyle = "PS876"
        lo_Style.Slot0 = 0
        lo_Style.Slot1 = 350
        lo_Style.Slot2 = 700
        lo_Style.IsMICR = False
        lo_Style.HasMessage = False

        lo_Block = New cCkBlock(cEnum.CkBlock.Stub)
        lo_Block.Slot = 0
        _Fill_aCkStyle_AddBlockElement(lo_Block, False)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Block = New cCkBlock(cEnum.CkBlock.Check)
        lo_Block.Slot = 1

        lo_Element = New cCkElement(cEnum.CkElement.ComName)
        lo_Element.X = 200
        lo_Element.Y = 8
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Amount)
        lo_Element.X = 780
        lo_Element.Y = 1
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words1)
        lo_Element.X = 50
        lo_Element.Y = 100
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DatePaid)
        lo_Element.X = 560
        lo_Element.Y = 150
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Digits)
        lo_Element.X = 760
        lo_Element.Y = 150
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words2)
        lo_Element.X = 71
        lo_Element.Y = 193
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.MemoX)
        lo_Element.X = 71
        lo_Element.Y = 265
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.AuthSigX)
        lo_Element.X = 410
        lo_Element.Y = 192
        lo_Block.ElementAL.Add(lo_Element)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Style.Save(ao_CNN)


        ' ***************************************************************
        ' Style 5
        ' *************************************************************** 
        mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
        lo_Style = New cCkStyle
        ' Style 5 is the first MICR style. IsMICR is True, and the check block adds
        ' TransitRouting, AmountMICR, the RC caption elements and a MICR element. Its stubs are
        ' built with ab_MICR True and so also get ComNameTop.
        lo_Style.Anchor = cEnum.CkStyleAnchor.One3rdStubMICR
        lo_Style.Title = "No 878 MICR"
        lo_Style.RecordType = cEnum.RecordType.Standard
        lo_Style.SStyle = "PR878"
        lo_Style.Slot0 = 0
        lo_Style.Slot1 = 350
        lo_Style.Slot2 = 700
        lo_Style.IsMICR = True
        lo_Style.HasMessage = False

        lo_Block = New cCkBlock(cEnum.CkBlock.Check)
        lo_Block.Slot = 0

        lo_Element = New cCkElement(cEnum.CkElement.ComName)
        lo_Element.X = 200
        lo_Element.Y = 8
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.TransitRouting)
        lo_Element.X = 482
        lo_Element.Y = 8
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.AmountMICR)
        lo_Element.X = 790
        lo_Element.Y = 8
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words1)
        lo_Element.X = 50
        lo_Element.Y = 110
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DatePaidRC)
        lo_Element.X = 560
        lo_Element.Y = 148
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DatePaid)
        lo_Element.X = 560
        lo_Element.Y = 167
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DigitsRC)
        lo_Element.X = 760
        lo_Element.Y = 148
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Digits)
        lo_Element.X = 760
        lo_Element.Y = 167
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words1RC)
        lo_Element.X = 10
        lo_Element.Y = 190
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words2)
        lo_Element.X = 55
        lo_Element.Y = 190
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words3RC)
        lo_Element.X = 10
        lo_Element.Y = 267
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.MemoX)
        lo_Element.X = 55
        lo_Element.Y = 267
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.AuthSigX)
        lo_Element.X = 480
        lo_Element.Y = 208
        lo_Block.ElementAL.Add(lo_Element)
        lo_Style.BlockAL.Add(lo_Block)
        lo_Element = New cCkElement(cEnum.CkElement.MICR)
        lo_Element.X = 480
        lo_Element.Y = 254
        lo_Block.ElementAL.Add(lo_Element)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Block = New cCkBlock(cEnum.CkBlock.Stub)
        lo_Block.Slot = 1
        _Fill_aCkStyle_AddBlockElement(lo_Block, True)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Block = New cCkBlock(cEnum.CkBlock.Stub)
        lo_Block.Slot = 2
        _Fill_aCkStyle_AddBlockElement(lo_Block, True)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Style.Save(ao_CNN)

        ' ***************************************************************
        ' Style 6
        ' *************************************************************** 
        mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
        lo_Style = New cCkStyle
        ' Style 6 has a MICR stub in slot 0, the style 5 check layout in slot 1, and a MICR stub
        ' in slot 2.
        lo_Style.Anchor = cEnum.CkStyleAnchor.MICR3rdStubOnly
        lo_Style.Title = "No 879 MICR"
        lo_Style.RecordType = cEnum.RecordType.Standard
        lo_Style.SStyle = "PR879"
        lo_Style.Slot0 = 0
        lo_Style.Slot1 = 350
        lo_Style.Slot2 = 700
        lo_Style.IsMICR = True
        lo_Style.HasMessage = False

        lo_Block = New cCkBlock(cEnum.CkBlock.Stub)
        lo_Block.Slot = 0
        _Fill_aCkStyle_AddBlockElement(lo_Block, True)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Block = New cCkBlock(cEnum.CkBlock.Check)
        lo_Block.Slot = 1

        lo_Element = New cCkElement(cEnum.CkElement.ComName)
        lo_Element.X = 200
        lo_Element.Y = 8
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.TransitRouting)
        lo_Element.X = 482
        lo_Element.Y = 8
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.AmountMICR)
        lo_Element.X = 790
        lo_Element.Y = 8
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words1)
        lo_Element.X = 50
        lo_Element.Y = 110
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DatePaidRC)
        lo_Element.X = 560
        lo_Element.Y = 148
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DatePaid)
        lo_Element.X = 560
        lo_Element.Y = 167
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DigitsRC)
        lo_Element.X = 760
        lo_Element.Y = 148
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Digits)
        lo_Element.X = 760
        lo_Element.Y = 167
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words1RC)
        lo_Element.X = 10
        lo_Element.Y = 190
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words2)
        lo_Element.X = 55
        lo_Element.Y = 190
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words3RC)
        lo_Element.X = 10
        lo_Element.Y = 267
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.MemoX)
        lo_Element.X = 55
        lo_Element.Y = 267
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.AuthSigX)
        lo_Element.X = 480
        lo_Element.Y = 208
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.MICR)
        lo_Element.X = 480
        lo_Element.Y = 254
        lo_Block.ElementAL.Add(lo_Element)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Block = New cCkBlock(cEnum.CkBlock.Stub)
        lo_Block.Slot = 2
        _Fill_aCkStyle_AddBlockElement(lo_Block, True)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Style.Save(ao_CNN)

        ' ***************************************************************
        ' Style 7
        ' *************************************************************** 
        mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
        lo_Style = New cCkStyle
        ' Style 7, the Z-fold style, uses three special block kinds in place of Check and Stub,
        ' and slot values of 0, 367 and 733.
        lo_Style.Anchor = cEnum.CkStyleAnchor.Fold31StubMICR
        lo_Style.Title = "No 880 Z-Fold MICR"
        lo_Style.RecordType = cEnum.RecordType.Standard
        lo_Style.SStyle = "PR880"
        lo_Style.Slot0 = 0
        lo_Style.Slot1 = 367
        lo_Style.Slot2 = 733
        lo_Style.IsMICR = True
        lo_Style.HasMessage = False

        ' *************************************************************** 
        ' Z-Fold Top Check
        ' *************************************************************** 

        lo_Block = New cCkBlock(cEnum.CkBlock.ZFoldCheckTop)
        ' The top block uses the stub-style name, payee, date and amount elements at its own
        ' positions, not through _Fill_aCkStyle_AddBlockElement. For example, ComNameBottom sits
        ' at X 745 here, against 797 in the shared stub layout.
        lo_Block.Slot = 0

        lo_Element = New cCkElement(cEnum.CkElement.ComNameBottom)
        lo_Element.X = 745
        lo_Element.Y = 1
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.ComNameBottomLine2)
        lo_Element.X = 745
        lo_Element.Y = 42
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.ComNameBottomCaption)
        lo_Element.X = 1
        lo_Element.Y = 42
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.ComNameTop)
        lo_Element.X = 1
        lo_Element.Y = 1
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.PayToBottom)
        lo_Element.X = 1
        lo_Element.Y = 22
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DateBottom)
        lo_Element.X = 449
        lo_Element.Y = 22
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.AmountBottomCaption)
        lo_Element.X = 745
        lo_Element.Y = 22
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.AmountBottom)
        lo_Element.X = 448
        lo_Element.Y = 22
        lo_Block.ElementAL.Add(lo_Element)
        lo_Style.BlockAL.Add(lo_Block)


        ' *************************************************************** 
        ' Z-Fold Bottom Check
        ' *************************************************************** 

        lo_Block = New cCkBlock(cEnum.CkBlock.ZFoldCheckBottom)
        ' The bottom block carries the same check elements as the other MICR styles, including
        ' TransitRouting, AmountMICR and MICR, at Z-fold positions.
        lo_Block.Slot = 1

        lo_Element = New cCkElement(cEnum.CkElement.ComName)
        lo_Element.X = 166
        lo_Element.Y = 6
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words1)
        lo_Element.X = 8
        lo_Element.Y = 106
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.TransitRouting)
        lo_Element.X = 445
        lo_Element.Y = 6
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.AmountMICR)
        lo_Element.X = 740
        lo_Element.Y = 6
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DatePaidRC)
        lo_Element.X = 577
        lo_Element.Y = 126
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DigitsRC)
        lo_Element.X = 740
        lo_Element.Y = 126
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DatePaid)
        lo_Element.X = 577
        lo_Element.Y = 145
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Digits)
        lo_Element.X = 740
        lo_Element.Y = 145
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words2)
        lo_Element.X = 60
        lo_Element.Y = 145
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words1RC)
        lo_Element.X = 10
        lo_Element.Y = 145
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.MemoX)
        lo_Element.X = 60
        lo_Element.Y = 220
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words3RC)
        lo_Element.X = 10
        lo_Element.Y = 220
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.AuthSigX)
        lo_Element.X = 457
        lo_Element.Y = 180
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.MICR)
        lo_Element.X = 457
        lo_Element.Y = 227
        lo_Block.ElementAL.Add(lo_Element)
        lo_Style.BlockAL.Add(lo_Block)

        ' *************************************************************** 
        ' Z-Fold Top and Bottom Stub
        ' *************************************************************** 

        lo_Block = New cCkBlock(cEnum.CkBlock.ZFoldStub)
        ' The slot 2 block holds only two elements, TCBPClip and BCTPClip.
        lo_Block.Slot = 2

        lo_Element = New cCkElement(cEnum.CkElement.TCBPClip)
        lo_Element.X = 25
        lo_Element.Y = 25
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.BCTPClip)
        lo_Element.X = 300
        lo_Element.Y = 160
        lo_Block.ElementAL.Add(lo_Element)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Style.Save(ao_CNN)

        ' ***************************************************************
        ' Style 8
        ' *************************************************************** 
        mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
        lo_Style = New cCkStyle
        ' Style 8 has a MICR check in slot 0, laid out exactly as in style 5, and one MICR stub in
        ' slot 1.
        lo_Style.Anchor = cEnum.CkStyleAnchor.PDSMICR
        lo_Style.Title = "PDS MICR"
        lo_Style.RecordType = cEnum.RecordType.Standard
        lo_Style.SStyle = "PDSMR"
        lo_Style.Slot0 = 0
        lo_Style.Slot1 = 350
        lo_Style.Slot2 = 700
        lo_Style.IsMICR = True
        lo_Style.HasMessage = False

        lo_Block = New cCkBlock(cEnum.CkBlock.Check)
        lo_Block.Slot = 0

        lo_Element = New cCkElement(cEnum.CkElement.ComName)
        lo_Element.X = 200
        lo_Element.Y = 8
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.TransitRouting)
        lo_Element.X = 482
        lo_Element.Y = 8
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.AmountMICR)
        lo_Element.X = 790
        lo_Element.Y = 8
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words1)
        lo_Element.X = 50
        lo_Element.Y = 110
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DatePaidRC)
        lo_Element.X = 560
        lo_Element.Y = 148
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DatePaid)
        lo_Element.X = 560
        lo_Element.Y = 167
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DigitsRC)
        lo_Element.X = 760
        lo_Element.Y = 148
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Digits)
        lo_Element.X = 760
        lo_Element.Y = 167
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words1RC)
        lo_Element.X = 10
        lo_Element.Y = 190
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words2)
        lo_Element.X = 55
        lo_Element.Y = 190
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words3RC)
        lo_Element.X = 10
        lo_Element.Y = 267
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.MemoX)
        lo_Element.X = 55
        lo_Element.Y = 267
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.AuthSigX)
        lo_Element.X = 480
        lo_Element.Y = 208
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.MICR)
        lo_Element.X = 480
        lo_Element.Y = 254
        lo_Block.ElementAL.Add(lo_Element)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Block = New cCkBlock(cEnum.CkBlock.Stub)
        lo_Block.Slot = 1
        _Fill_aCkStyle_AddBlockElement(lo_Block, True)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Style.Save(ao_CNN)

        ' ***************************************************************
        ' Style 9
        ' *************************************************************** 
        mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
        lo_Style = New cCkStyle
        ' Style 9 is non-MICR, with the style 1 check in slot 0 and one plain stub in slot 1.
        lo_Style.Anchor = cEnum.CkStyleAnchor.PDS
        lo_Style.Title = "PDS Standard"
        lo_Style.RecordType = cEnum.RecordType.Standard
        lo_Style.SStyle = "PDSST"
        lo_Style.Slot0 = 0
        lo_Style.Slot1 = 350
        lo_Style.Slot2 = 700
        lo_Style.IsMICR = False
        lo_Style.HasMessage = False

        lo_Block = New cCkBlock(cEnum.CkBlock.Check)
        lo_Block.Slot = 0

        lo_Element = New cCkElement(cEnum.CkElement.ComName)
        lo_Element.X = 200
        lo_Element.Y = 8
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Amount)
        lo_Element.X = 780
        lo_Element.Y = 1
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DatePaid)
        lo_Element.X = 780
        lo_Element.Y = 58
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.PayTo)
        lo_Element.X = 100
        lo_Element.Y = 108
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DigitsX)
        lo_Element.X = 780
        lo_Element.Y = 108
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words1)
        lo_Element.X = 30
        lo_Element.Y = 142
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.Words2)
        lo_Element.X = 100
        lo_Element.Y = 192
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.MemoX)
        lo_Element.X = 30
        lo_Element.Y = 266
        lo_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.AuthSigX)
        lo_Element.X = 410
        lo_Element.Y = 221
        lo_Block.ElementAL.Add(lo_Element)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Block = New cCkBlock(cEnum.CkBlock.Stub)
        lo_Block.Slot = 1
        _Fill_aCkStyle_AddBlockElement(lo_Block, False)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Style.Save(ao_CNN)

        ' ***************************************************************
        ' Style 10
        ' *************************************************************** 
        mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)
        lo_Style = New cCkStyle
        ' Style 10 has a single stub block in slot 0 and no check block at all.
        lo_Style.Anchor = cEnum.CkStyleAnchor.Stub
        lo_Style.Title = "Stub Only"
        lo_Style.RecordType = cEnum.RecordType.Standard
        lo_Style.SStyle = "CSTUB"
        lo_Style.Slot0 = 0
        lo_Style.Slot1 = 350
        lo_Style.Slot2 = 700
        lo_Style.IsMICR = False
        lo_Style.HasMessage = False

        lo_Block = New cCkBlock(cEnum.CkBlock.Stub)
        lo_Block.Slot = 0
        _Fill_aCkStyle_AddBlockElement(lo_Block, False)
        lo_Style.BlockAL.Add(lo_Block)

        lo_Style.Save(ao_CNN)

        ' Step 27, the final event of a complete build.
        mi_WayPoint += 1 : RaiseEvent WayPoint(mi_WayPoint)

        ' ao_CNN is ByVal, so this clears only the local copy. The caller still holds the same
        ' connection object and disposes it.
        ao_CNN = Nothing

    End Sub

    ''' <summary>
    ''' Appends the shared stub layout to a block: eight elements for company name, payee, amount,
    ''' date and captions, or nine when ab_MICR is True because ComNameTop is added first. It is
    ''' Shared because it touches no instance state. Right-side items sit at X 797 and left-side
    ''' items at X 1 or 2.
    ''' </summary>
    Private Shared Sub _Fill_aCkStyle_AddBlockElement(ByVal ao_Block As cCkBlock, ByVal ab_MICR As Boolean)

        Dim lo_Element As cCkElement

        If ab_MICR Then
            lo_Element = New cCkElement(cEnum.CkElement.ComNameTop)
            lo_Element.X = 2
            lo_Element.Y = 1
            ao_Block.ElementAL.Add(lo_Element)
        End If

        ' The layout uses three rows: Y 1 for the name, Y 22 for payee, amount, date and the
        ' amount caption, and Y 42 for the name caption and the second name line.
        lo_Element = New cCkElement(cEnum.CkElement.ComNameBottom)
        lo_Element.X = 797
        lo_Element.Y = 1
        ao_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.PayToBottom)
        lo_Element.X = 2
        lo_Element.Y = 22
        ao_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.AmountBottom)
        lo_Element.X = 478
        lo_Element.Y = 22
        ao_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.DateBottom)
        lo_Element.X = 480
        lo_Element.Y = 22
        ao_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.AmountBottomCaption)
        lo_Element.X = 797
        lo_Element.Y = 22
        ao_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.ComNameBottomCaption)
        lo_Element.X = 1
        lo_Element.Y = 42
        ao_Block.ElementAL.Add(lo_Element)
        lo_Element = New cCkElement(cEnum.CkElement.ComNameBottomLine2)
        lo_Element.X = 797
        lo_Element.Y = 42
        ao_Block.ElementAL.Add(lo_Element)

    End Sub

    ''' <summary>
    ''' Writes the empty database image embedded in the assembly to ao_FileSpec. Every failure is
    ''' swallowed, whether the resource is not found, the file already exists or an I/O error
    ''' occurs. Callers must therefore check for the file afterwards, as CreateJET does.
    ''' </summary>
    Public Shared Sub CreateEmptyDB(ByVal ao_FileSpec As String)

        Dim lo_ByteArray() As Byte
        Dim lo_EA As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()

        Try

            ' GetManifestResourceStream returns Nothing when no resource has this exact name, and
            ' the BinaryReader then throws on construction, which lands in the empty Catch.
            With New System.IO.BinaryReader(lo_EA.GetManifestResourceStream("RenbeTix.Database.Empty.mdb"))
                ' The whole resource is read in one call, sized from the stream length.
                lo_ByteArray = .ReadBytes(CInt(.BaseStream.Length))
            End With

            ' CreateNew throws IOException if the file already exists, so an existing common file
            ' is never replaced even when this method is called directly.
            Dim lo_FS As New System.IO.FileStream(ao_FileSpec, IO.FileMode.CreateNew)
            With New System.IO.BinaryWriter(lo_FS)
                .Write(lo_ByteArray)
                .Close()
            End With
            ' The writer's Close already closed the stream it wraps, and closing a FileStream a
            ' second time has no further effect.
            lo_FS.Close()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds the CoGUID column to aCompany in an existing common file. Open is called outside the
    ''' Try, so the connection must be closed on entry; an already-open connection makes Open throw
    ''' to the caller. If the column already exists, Jet rejects the ALTER and the empty Catch hides
    ''' it, so repeated calls change nothing further.
    ''' </summary>
    Public Shared Sub Update_08_2_04_Cm(ByVal ao_CmnCNN As OleDbConnection)

        ao_CmnCNN.Open()
        Dim lo_Cmd As New OleDbCommand()

        lo_Cmd.Connection = ao_CmnCNN

        Try

            lo_Cmd.CommandText = "ALTER TABLE aCompany ADD CoGUID CHAR(40)"
            lo_Cmd.ExecuteNonQuery()

        Catch ex As Exception

        Finally

            ' Finally closes the connection on every path that got past Open, leaving it closed as
            ' it was found.
            If ao_CmnCNN.State <> ConnectionState.Closed Then ao_CmnCNN.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Writes one company's CoGUID. OleDb ignores parameter names and binds the ? markers by
    ''' position, so the CoGUID value must be added before the Id value. Failures, including a
    ''' missing CoGUID column, are swallowed, and an Id with no matching row simply updates nothing.
    ''' </summary>
    Public Shared Sub Update_08_2_04_Co(ByVal ao_CmnCNN As OleDbConnection, _
        ByVal ai_Id As Integer, _
        ByVal as_CoGUID As String)

        ' Same rule as Update_08_2_04_Cm: Open is outside the Try, so the connection passed in
        ' must be closed.
        ao_CmnCNN.Open()
        Dim lo_Cmd As New OleDbCommand()

        lo_Cmd.Connection = ao_CmnCNN

        Try

            lo_Cmd.CommandText = "UPDATE aCompany SET CoGUID = ? WHERE Id = ?"
            ' The two-argument If returns the empty string only when as_CoGUID is Nothing, so a
            ' Nothing GUID is stored as an empty string.
            lo_Cmd.Parameters.AddWithValue("@CoGUID", If(as_CoGUID, ""))
            lo_Cmd.Parameters.AddWithValue("@Id", ai_Id)
            lo_Cmd.ExecuteNonQuery()

        Catch ex As Exception

        Finally

            If ao_CmnCNN.State <> ConnectionState.Closed Then ao_CmnCNN.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Drops four tables from an existing common file in the order listed. The first DROP that
    ''' fails, for example on a table that is already gone, jumps to the empty Catch and skips every
    ''' DROP after it.
    ''' </summary>
    Public Shared Sub Update_09_Pre1(ByVal ao_CmnCNN As OleDbConnection)

        ao_CmnCNN.Open()
        Dim lo_Cmd As New OleDbCommand()

        lo_Cmd.Connection = ao_CmnCNN

        Try

            lo_Cmd.CommandText = "DROP TABLE aInvOpt"
            lo_Cmd.ExecuteNonQuery()

            lo_Cmd.CommandText = "DROP TABLE aDefInvItmSetup"
            lo_Cmd.ExecuteNonQuery()

            lo_Cmd.CommandText = "DROP TABLE aMasterBillItem"
            lo_Cmd.ExecuteNonQuery()

            lo_Cmd.CommandText = "DROP TABLE aGlobalNum"
            lo_Cmd.ExecuteNonQuery()

        Catch ex As Exception

        Finally

            ' As in the other Update_* methods, the connection ends up closed on every path after
            ' Open.
            If ao_CmnCNN.State <> ConnectionState.Closed Then ao_CmnCNN.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Seeds aInMasterItem with fifteen catalog rows at ListPosition 0 to 14, all Active with UId 0
    ''' and zero Quantity, Rate and Amount, then sends them in one adapter Update. Any failure is
    ''' swallowed, so an unseeded table does not stop _CreateJETTables. The IdMaster numbers in
    ''' FillInvoiceDefaultItems line up with the order in which these rows are added.
    ''' </summary>
    Public Sub FillInvoiceMasterItems(ByRef ao_CNN As OleDbConnection)

        ' **********************************************************************
        ' Seed the aInMasterItem Table
        ' **********************************************************************

        Dim lo_Cmd As New OleDbCommand
        Dim lo_CmdBldr As OleDbCommandBuilder
        Dim lo_DA As OleDbDataAdapter
        Dim lo_DR As DataRow
        Dim lo_DT As DataTable

        Try

            lo_Cmd.Connection = ao_CNN
            lo_Cmd.CommandText = "SELECT * FROM aInMasterItem"
            lo_DA = New OleDbDataAdapter
            lo_DA.SelectCommand = lo_Cmd
            lo_CmdBldr = New OleDbCommandBuilder(lo_DA)
            lo_DT = New DataTable
            ' Fill on the empty table gives lo_DT its columns. The adapter opens the connection
            ' itself if it is closed, and leaves an open one open.
            lo_DA.Fill(lo_DT)

            lo_DR = lo_DT.NewRow

            ' First master row. Only the three period rows and the blank line have IncludeIfZero
            ' True, and those same four have ApplyToTotal False. Every other row counts toward the
            ' total.
            lo_DR = lo_DT.NewRow
            lo_DR.Item("UId") = 0
            lo_DR.Item("Description") = "Period Covered: "
            lo_DR.Item("ListPosition") = 0
            lo_DR.Item("Status") = cEnum.Status.Active
            lo_DR.Item("Calculation") = cEnum.InCalculation.PeriodCaption
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = True
            lo_DR.Item("IncludeQuantity") = False
            lo_DR.Item("IncludeRate") = False
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = False
            lo_DT.Rows.Add(lo_DR)

            lo_DR = lo_DT.NewRow
            lo_DR.Item("UId") = 0
            lo_DR.Item("Description") = "Period Beginning: "
            lo_DR.Item("ListPosition") = 1
            lo_DR.Item("Status") = cEnum.Status.Active
            lo_DR.Item("Calculation") = cEnum.InCalculation.PeriodBegining
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = True
            lo_DR.Item("IncludeQuantity") = False
            lo_DR.Item("IncludeRate") = False
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = False
            lo_DT.Rows.Add(lo_DR)

            lo_DR = lo_DT.NewRow
            lo_DR.Item("UId") = 0
            lo_DR.Item("Description") = "Period Ending:  "
            lo_DR.Item("ListPosition") = 2
            lo_DR.Item("Status") = cEnum.Status.Active
            lo_DR.Item("Calculation") = cEnum.InCalculation.PeriodEnding
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = True
            lo_DR.Item("IncludeQuantity") = False
            lo_DR.Item("IncludeRate") = False
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = False
            lo_DT.Rows.Add(lo_DR)

            lo_DR = lo_DT.NewRow
            lo_DR.Item("UId") = 0
            lo_DR.Item("Description") = "Balance Brought Forward"
            lo_DR.Item("ListPosition") = 3
            lo_DR.Item("Status") = cEnum.Status.Active
            lo_DR.Item("Calculation") = cEnum.InCalculation.PreviousBalance
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = False
            lo_DR.Item("IncludeQuantity") = False
            lo_DR.Item("IncludeRate") = False
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = True
            lo_DT.Rows.Add(lo_DR)

            ' The hourly row and the six payroll and Form 1099 rows set IncludeQuantity and
            ' IncludeRate True. The balance, basic service, credit, blank and payment rows leave
            ' both False.
            lo_DR = lo_DT.NewRow
            lo_DR.Item("UId") = 0
            lo_DR.Item("Description") = "Hourly Rate"
            lo_DR.Item("ListPosition") = 4
            lo_DR.Item("Status") = cEnum.Status.Active
            lo_DR.Item("Calculation") = cEnum.InCalculation.HourlyRate
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = False
            lo_DR.Item("IncludeQuantity") = True
            lo_DR.Item("IncludeRate") = True
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = True
            lo_DT.Rows.Add(lo_DR)

            lo_DR = lo_DT.NewRow
            lo_DR.Item("UId") = 0
            lo_DR.Item("Description") = "Basic Service"
            lo_DR.Item("ListPosition") = 5
            lo_DR.Item("Status") = cEnum.Status.Active
            lo_DR.Item("Calculation") = cEnum.InCalculation.BasicService
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = False
            lo_DR.Item("IncludeQuantity") = False
            lo_DR.Item("IncludeRate") = False
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = True
            lo_DT.Rows.Add(lo_DR)

            lo_DR = lo_DT.NewRow
            lo_DR.Item("UId") = 0
            lo_DR.Item("Description") = "Payroll Records Processed"
            lo_DR.Item("ListPosition") = 6
            lo_DR.Item("Status") = cEnum.Status.Active
            lo_DR.Item("Calculation") = cEnum.InCalculation.PayrollRecord
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = False
            lo_DR.Item("IncludeQuantity") = True
            lo_DR.Item("IncludeRate") = True
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = True
            lo_DT.Rows.Add(lo_DR)

            lo_DR = lo_DT.NewRow
            lo_DR.Item("UId") = 0
            lo_DR.Item("Description") = "Payroll Checks Printed"
            lo_DR.Item("Status") = cEnum.Status.Active
            lo_DR.Item("ListPosition") = 7
            lo_DR.Item("Calculation") = cEnum.InCalculation.PayrollCheck
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = False
            lo_DR.Item("IncludeQuantity") = True
            lo_DR.Item("IncludeRate") = True
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = True
            lo_DT.Rows.Add(lo_DR)

            lo_DR = lo_DT.NewRow
            lo_DR.Item("UId") = 0
            lo_DR.Item("Description") = "Payroll Direct Deposit Processed"
            lo_DR.Item("ListPosition") = 8
            lo_DR.Item("Status") = cEnum.Status.Active
            lo_DR.Item("Calculation") = cEnum.InCalculation.PayrollDirectDeposit
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = False
            lo_DR.Item("IncludeQuantity") = True
            lo_DR.Item("IncludeRate") = True
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = True
            lo_DT.Rows.Add(lo_DR)

            lo_DR = lo_DT.NewRow
            lo_DR.Item("UId") = 0
            lo_DR.Item("Description") = "Form 1099 Records Processed"
            lo_DR.Item("ListPosition") = 9
            lo_DR.Item("Status") = cEnum.Status.Active
            lo_DR.Item("Calculation") = cEnum.InCalculation.FormRecord
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = False
            lo_DR.Item("IncludeQuantity") = True
            lo_DR.Item("IncludeRate") = True
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = True
            lo_DT.Rows.Add(lo_DR)

            lo_DR = lo_DT.NewRow
            lo_DR.Item("UId") = 0
            lo_DR.Item("Description") = "Form 1099 Checks Printed"
            lo_DR.Item("ListPosition") = 10
            lo_DR.Item("Status") = cEnum.Status.Active
            lo_DR.Item("Calculation") = cEnum.InCalculation.FormCheck
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = False
            lo_DR.Item("IncludeQuantity") = True
            lo_DR.Item("IncludeRate") = True
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = True
            lo_DT.Rows.Add(lo_DR)

            lo_DR = lo_DT.NewRow
            lo_DR.Item("UId") = 0
            lo_DR.Item("Description") = "Form 1099 Direct Deposit Processed"
            lo_DR.Item("ListPosition") = 11
            lo_DR.Item("Status") = cEnum.Status.Active
            lo_DR.Item("Calculation") = cEnum.InCalculation.FormDirectDeposit
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = False
            lo_DR.Item("IncludeQuantity") = True
            lo_DR.Item("IncludeRate") = True
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = True
            lo_DT.Rows.Add(lo_DR)

            ' Credit and Payment Received share the Credit calculation and both set ApplyAsCredit
            ' True. Only Payment Received sets CanEditDescription True.
            lo_DR = lo_DT.NewRow
            lo_DR.Item("UId") = 0
            lo_DR.Item("Description") = "Credit"
            lo_DR.Item("ListPosition") = 12
            lo_DR.Item("Status") = cEnum.Status.Active
            lo_DR.Item("Calculation") = cEnum.InCalculation.Credit
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = False
            lo_DR.Item("IncludeQuantity") = False
            lo_DR.Item("IncludeRate") = False
            lo_DR.Item("ApplyAsCredit") = True
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = True
            lo_DT.Rows.Add(lo_DR)

            lo_DR = lo_DT.NewRow
            lo_DR.Item("UId") = 0
            lo_DR.Item("Description") = "<Blank Line>"
            lo_DR.Item("ListPosition") = 13
            lo_DR.Item("Status") = cEnum.Status.Active
            lo_DR.Item("Calculation") = cEnum.InCalculation.Blank
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = True
            lo_DR.Item("IncludeQuantity") = False
            lo_DR.Item("IncludeRate") = False
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = False
            lo_DT.Rows.Add(lo_DR)

            lo_DR = lo_DT.NewRow
            lo_DR.Item("UId") = 0
            lo_DR.Item("Description") = "Payment Received"
            lo_DR.Item("ListPosition") = 14
            lo_DR.Item("Status") = cEnum.Status.Active
            lo_DR.Item("Calculation") = cEnum.InCalculation.Credit
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = False
            lo_DR.Item("IncludeQuantity") = False
            lo_DR.Item("IncludeRate") = False
            lo_DR.Item("ApplyAsCredit") = True
            lo_DR.Item("CanEditDescription") = True
            lo_DR.Item("ApplyToTotal") = True
            lo_DT.Rows.Add(lo_DR)

            ' One Update inserts all fifteen rows in the order they were added.
            lo_DA.Update(lo_DT)

        Catch ex As Exception

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Seeds aInDefaultItem with seven rows at ListPosition 1 to 7. Each row names a master row by
    ''' its position in the master seed order and carries that row's calculation: 1 is Period
    ''' Covered, 4 Balance Brought Forward, 6 Basic Service, 7 Payroll Records Processed, 14 the
    ''' blank line and 15 Payment Received. Failures are swallowed, as in the master seeding.
    ''' </summary>
    Public Sub FillInvoiceDefaultItems(ByRef ao_CNN As OleDbConnection)

        ' **********************************************************************
        ' Seed the aInDefaultItem Table
        ' **********************************************************************

        Dim lo_Cmd As New OleDbCommand
        Dim lo_CmdBldr As OleDbCommandBuilder
        Dim lo_DA As OleDbDataAdapter
        Dim lo_DR As DataRow
        Dim lo_DT As DataTable

        Try

            lo_Cmd.Connection = ao_CNN
            lo_Cmd.CommandText = "SELECT * FROM aInDefaultItem"
            lo_DA = New OleDbDataAdapter
            lo_DA.SelectCommand = lo_Cmd
            lo_CmdBldr = New OleDbCommandBuilder(lo_DA)
            lo_DT = New DataTable
            lo_DA.Fill(lo_DT)

            lo_DR = lo_DT.NewRow

            lo_DR = lo_DT.NewRow
            lo_DR.Item("IdMaster") = 1
            lo_DR.Item("ListPosition") = 1
            lo_DR.Item("Calculation") = cEnum.InCalculation.PeriodCaption
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = True
            lo_DR.Item("IncludeQuantity") = False
            lo_DR.Item("IncludeRate") = False
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = False
            lo_DT.Rows.Add(lo_DR)

            ' IdMaster 14 is the fourteenth master row added, the blank line. It is used again at
            ' ListPosition 5, so the default list has two blank separators.
            lo_DR = lo_DT.NewRow
            lo_DR.Item("IdMaster") = 14
            lo_DR.Item("ListPosition") = 2
            lo_DR.Item("Calculation") = cEnum.InCalculation.Blank
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = True
            lo_DR.Item("IncludeQuantity") = False
            lo_DR.Item("IncludeRate") = False
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = False
            lo_DT.Rows.Add(lo_DR)

            lo_DR = lo_DT.NewRow
            lo_DR.Item("IdMaster") = 4
            lo_DR.Item("ListPosition") = 3
            lo_DR.Item("Calculation") = cEnum.InCalculation.PreviousBalance
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = False
            lo_DR.Item("IncludeQuantity") = False
            lo_DR.Item("IncludeRate") = False
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = True
            lo_DT.Rows.Add(lo_DR)

            ' IdMaster 15 is Payment Received, the last master row. This default copy differs from
            ' the master in two flags: IncludeIfZero is True here and CanEditDescription is False.
            lo_DR = lo_DT.NewRow
            lo_DR.Item("IdMaster") = 15
            lo_DR.Item("ListPosition") = 4
            lo_DR.Item("Calculation") = cEnum.InCalculation.Credit
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = True
            lo_DR.Item("IncludeQuantity") = False
            lo_DR.Item("IncludeRate") = False
            lo_DR.Item("ApplyAsCredit") = True
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = True
            lo_DT.Rows.Add(lo_DR)

            lo_DR = lo_DT.NewRow
            lo_DR.Item("IdMaster") = 14
            lo_DR.Item("ListPosition") = 5
            lo_DR.Item("Calculation") = cEnum.InCalculation.Blank
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = True
            lo_DR.Item("IncludeQuantity") = False
            lo_DR.Item("IncludeRate") = False
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = False
            lo_DT.Rows.Add(lo_DR)

            lo_DR = lo_DT.NewRow
            lo_DR.Item("IdMaster") = 6
            lo_DR.Item("ListPosition") = 6
            lo_DR.Item("Calculation") = cEnum.InCalculation.BasicService
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = False
            lo_DR.Item("IncludeQuantity") = False
            lo_DR.Item("IncludeRate") = False
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = True
            lo_DT.Rows.Add(lo_DR)

            lo_DR = lo_DT.NewRow
            lo_DR.Item("IdMaster") = 7
            lo_DR.Item("ListPosition") = 7
            lo_DR.Item("Calculation") = cEnum.InCalculation.PayrollRecord
            lo_DR.Item("Quantity") = 0
            lo_DR.Item("Rate") = 0
            lo_DR.Item("Amount") = 0
            lo_DR.Item("IncludeIfZero") = False
            lo_DR.Item("IncludeQuantity") = True
            lo_DR.Item("IncludeRate") = True
            lo_DR.Item("ApplyAsCredit") = False
            lo_DR.Item("CanEditDescription") = False
            lo_DR.Item("ApplyToTotal") = True
            lo_DT.Rows.Add(lo_DR)

            ' All seven rows are inserted with one Update, in the order they were added.
            lo_DA.Update(lo_DT)

        Catch ex As Exception

        Finally

        End Try

    End Sub

End Class
