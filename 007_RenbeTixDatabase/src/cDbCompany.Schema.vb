' Creates the full table set for a new company database over an open OleDb connection and seeds a
' few starting rows. A single private function runs each CREATE TABLE in turn on one reused
' command. Tables that others reference are created before the tables that reference them. Some
' tables get fixed INSERT rows, and some are followed by a call to a preset routine that receives
' the same connection. A counter is raised through the WayPoint event at each step so a listener
' can track progress. The first exception ends the build, shows a message box and returns False,
' and the wait cursor is restored on both paths.
Imports System.Data.OleDb

Partial Public Class cDbCompany

#Region "  Create Company Private functions  "

    ''' <summary>
    ''' Returns True only when every statement and preset call has finished, and False after the
    ''' first exception. The connection must already be open, because ExecuteNonQuery fails on a
    ''' closed connection. This function never opens, closes or reassigns it, so ByRef changes
    ''' nothing for the caller. No transaction wraps the statements. On failure, every table created
    ''' before the failing step stays in the database, and a second run on the same database would
    ''' fail at its first CREATE TABLE.
    ''' </summary>
    Private Function CreatecCreator(ByRef _cnn As OleDb.OleDbConnection, ByVal _sCompanyName As String, _
                                    ByVal _sVersion As String) As Boolean
        '  handles cursor change and error msg
        Dim _cmd As OleDb.OleDbCommand
        ' Step counter passed to WayPoint. The first raise comes after aCoSetting is created, and
        ' every later raise comes just before the step it counts. A full run ends at 71. For
        ' example, if creating aCkAct throws, the last value a listener saw was 5. If the aCoMemo
        ' statement throws, the last value was 3.
        Dim _i As Integer = 0
        ' The cursor is set before the Try block, and the Finally block resets it. The reset
        ' happens whether the build returns True or False, and also after the message box is
        ' closed.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            Dim _sSQL As String
            ' One command object is reused for all statements, and only CommandText changes
            ' between executions. No parameters are used, so every value must be placed into the
            ' SQL text itself.
            _cmd = New OleDb.OleDbCommand
            _cmd.Connection = _cnn
            ' The aCoSetting table stores rows of Section, Key and Value. Brackets delimit these
            ' three column names. Key and Value are keywords in several SQL dialects, so later
            ' queries against this table should keep the brackets. A Value holds at most 255
            ' characters.
            _sSQL = "CREATE TABLE aCoSetting "
            _sSQL &= "(Id            INT IDENTITY PRIMARY KEY, "
            _sSQL &= "[Section]      VARCHAR(30), "
            _sSQL &= "[Key]          VARCHAR(30), "
            _sSQL &= "[Value]        VARCHAR(255))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' Unlike the later raises, this first WayPoint comes after its table exists and before
            ' the identification rows are inserted.
            _i += 1 : RaiseEvent WayPoint(_i)
            ' Each single quote is doubled so that the name stays inside the quoted SQL literal.
            ' For example, Smith's Bakery becomes Smith''s Bakery in the statement, and the
            ' database stores it back as Smith's Bakery. The parameter is ByVal, so the caller's
            ' string is unchanged. If the name is Nothing, this call throws. The Catch block then
            ' returns False, and aCoSetting is left already created but holding no rows.
            _sCompanyName = _sCompanyName.Replace("'", "''")
            ' The Id column is IDENTITY, so the inserts list only the three data columns and the
            ' database numbers the rows. The doubled quotes are stored as single characters, so
            ' the 255-character limit applies to the name as the caller passed it.
            _cmd.CommandText = "INSERT INTO aCoSetting ([Section], [Key], [Value]) VALUES " & _
                               "('Identification', 'Name', '" & _sCompanyName & "')"
            _cmd.ExecuteNonQuery()
            ' The DBA Name row starts with the same escaped company name as the Name row. Later
            ' edits can make the two rows differ.
            _cmd.CommandText = "INSERT INTO aCoSetting ([Section], [Key], [Value]) VALUES " & _
                               "('Identification', 'DBA Name', '" & _sCompanyName & "')"
            _cmd.ExecuteNonQuery()
            ' The version string gets the same quote doubling as the name, here through the Visual
            ' Basic Replace function rather than the String method.
            _cmd.CommandText = "INSERT INTO aCoSetting ([Section], [Key], [Value]) VALUES " & _
                               "('Identification', 'Version', '" & Replace(_sVersion, "'", "''") & "')"
            _cmd.ExecuteNonQuery()
            ' Guid.NewGuid gives a new value on each call, so two databases built from the same
            ' name and version still get different Remote GUID rows. Its default string form is 36
            ' characters of hex digits and hyphens. It contains no quotes, so it is inserted
            ' without doubling.
            _cmd.CommandText = "INSERT INTO aCoSetting ([Section], [Key], [Value]) VALUES " & _
                    "('Identification', 'Remote GUID', '" & Guid.NewGuid.ToString() & "')"
            _cmd.ExecuteNonQuery()

            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aCoSettingYear table has the same shape as aCoSetting but receives no rows here.
            _sSQL = "CREATE TABLE aCoSettingYear "
            _sSQL &= "(Id            INT IDENTITY PRIMARY KEY, "
            _sSQL &= "[Section]      VARCHAR(30), "
            _sSQL &= "[Key]          VARCHAR(30), "
            _sSQL &= "[Value]        VARCHAR(255))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aCoMemo table keeps the Section and Key layout but stores Value as TEXT. This
            ' removes the 255-character bound that aCoSetting has.
            _sSQL = "CREATE TABLE aCoMemo "
            _sSQL &= "(Id            INT IDENTITY PRIMARY KEY, "
            _sSQL &= "[Section]      VARCHAR(30), "
            _sSQL &= "[Key]          VARCHAR(30), "
            _sSQL &= "[Value]        TEXT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aCoMemoYear table has the same TEXT-valued shape as aCoMemo and starts empty.
            _sSQL = "CREATE TABLE aCoMemoYear "
            _sSQL &= "(Id            INT IDENTITY PRIMARY KEY, "
            _sSQL &= "[Section]      VARCHAR(30), "
            _sSQL &= "[Key]          VARCHAR(30), "
            _sSQL &= "[Value]        TEXT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' ---------------------------
            ' -- create the account table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aCkAct table is referenced through IdCkAct columns by aCoDpo, aEm, aRc, aPy, aPa
            ' and aPmt. It must therefore be created before any of those tables, because a
            ' REFERENCES clause naming a table that does not yet exist makes the CREATE fail. None
            ' of those references cascade, so an aCkAct row cannot be deleted while rows in those
            ' tables still point to it.
            _sSQL = "CREATE TABLE aCkAct "
            _sSQL &= "(Id                     INT IDENTITY PRIMARY KEY, "
            _sSQL &= "Status                  TINYINT, "
            _sSQL &= "SId                     INT, "
            _sSQL &= "RecordType              TINYINT, "
            _sSQL &= "Title                   VARCHAR(30), "
            _sSQL &= "ListPosition            INT, "
            ' The widths VARCHAR(9) and VARCHAR(17) for the bank and account pair repeat in
            ' aCoDpo, aEmDD, aRcDD, aPyDD, aPaDD and aPmt. Changing one width without the others
            ' lets a value fit here but fail when it is copied into a narrower column.
            _sSQL &= "BankACH                 VARCHAR(9), "
            _sSQL &= "Account                 VARCHAR(17), "
            _sSQL &= "LastCheckNumber         INT, "
            _sSQL &= "IdCkStyle               SMALLINT, "
            _sSQL &= "TransactionCode         SMALLINT, "
            ' CHAR(4) is fixed-length. A shorter value is padded with spaces to four characters,
            ' and those spaces come back when the value is read.
            _sSQL &= "Options                 CHAR(4), "
            _sSQL &= "InRegister              BIT, "
            ' DECIMAL(12,2) keeps two places after the point, which leaves ten digits before it.
            ' The largest balance it can hold is 9,999,999,999.99.
            _sSQL &= "Balance                 DECIMAL(12,2), "
            _sSQL &= "PrinterName             VARCHAR(50), "
            _sSQL &= "FontName                VARCHAR(40), "
            _sSQL &= "FontSize                SMALLINT, "
            _sSQL &= "FontStyle               TINYINT, "
            _sSQL &= "UpDown                  SMALLINT, "
            _sSQL &= "LeftRight               SMALLINT, "
            ' IMAGE holds the signature as binary data. The X, Y and Zoom columns that follow are
            ' separate numeric columns, stored beside the image rather than inside it.
            _sSQL &= "Signature               IMAGE, "
            _sSQL &= "SignatureX              SMALLINT, "
            _sSQL &= "SignatureY              SMALLINT, "
            _sSQL &= "SignatureZoom           INT, "
            _sSQL &= "MICRBankName            VARCHAR(40), "
            _sSQL &= "MICRBankStreet1         VARCHAR(35), "
            _sSQL &= "MICRBankStreet2         VARCHAR(35), "
            _sSQL &= "MICRBankCity            VARCHAR(25), "
            _sSQL &= "MICRBankState           VARCHAR(2), "
            _sSQL &= "MICRBankPostalCode      VARCHAR(10), "
            _sSQL &= "MICRBankIncludeCountry  BIT, "
            _sSQL &= "MICRBankCountry         VARCHAR(15), "
            _sSQL &= "MICRABAFraction         VARCHAR(20), "
            _sSQL &= "MICRSignatureLines      TINYINT, "
            _sSQL &= "MICROnUsCheckNo         BIT, "
            _sSQL &= "MICROnUsCheckNoOption   TINYINT, "
            _sSQL &= "MICROnUsPosition        TINYINT, "
            _sSQL &= "CoNmFontName            VARCHAR(40), "
            _sSQL &= "CoNmFontSize            SMALLINT, "
            _sSQL &= "CoNmFontStyle           TINYINT, "
            _sSQL &= "CoAdFontName            VARCHAR(40), "
            _sSQL &= "CoAdFontSize            SMALLINT, "
            _sSQL &= "CoAdFontStyle           TINYINT, "
            _sSQL &= "BkAdFontName            VARCHAR(40), "
            _sSQL &= "BkAdFontSize            SMALLINT, "
            _sSQL &= "BkAdFontStyle           TINYINT, "
            _sSQL &= "LblsFontName            VARCHAR(40), "
            _sSQL &= "LblsFontSize            SMALLINT, "
            _sSQL &= "LblsFontStyle           TINYINT, "
            _sSQL &= "PaperSourceKind         INT, "
            _sSQL &= "PaperSourceName         VARCHAR(40))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' This runs on the same connection right after aCkAct exists and before any table that
            ' references it is created. Any exception it lets escape goes to the Catch block
            ' below, and the remaining tables are not built.
            CreateCkActOverrides(_cnn) ' initializes pre-assigned checks

            ' ---------------------------
            ' -- create ck_act messages table


            _i += 1 : RaiseEvent WayPoint(_i)
            ' Family and IdItem are plain INT and TINYINT columns with no REFERENCES clause. The
            ' database does not check which row they point to. The same Family and IdItem pairing
            ' appears again in aRpItem and aExAccount.
            _sSQL = "CREATE TABLE aCkMsg "
            _sSQL &= "(Id                     INT IDENTITY PRIMARY KEY, "
            _sSQL &= "Family                  TINYINT, "
            _sSQL &= "IdItem                  INT, "
            _sSQL &= "Message                 TEXT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' ---------------------------
            ' -- create co state

            _i += 1 : RaiseEvent WayPoint(_i)
            ' CHAR(2) pads a one-letter abbreviation with a trailing space. Round and MustRound
            ' are separate BIT columns, so both can be set at the same time.
            _sSQL = "CREATE TABLE aCoState "
            _sSQL &= "(Id                     INT IDENTITY PRIMARY KEY, "
            _sSQL &= "Status                  TINYINT, "
            _sSQL &= "Abbreviation            CHAR(2), "
            _sSQL &= "AccountUI               VARCHAR(20), "
            _sSQL &= "AccountWH               VARCHAR(20), "
            _sSQL &= "Round                   BIT, "
            _sSQL &= "MustRound               BIT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' ---------------------------
            ' -- create co custom fields

            _i += 1 : RaiseEvent WayPoint(_i)
            ' EmRc, FieldNumber and FieldType are TINYINT and have no constraints here. Title
            ' allows only 15 characters, which is narrower than the 30-character titles in most
            ' other tables.
            _sSQL = "CREATE TABLE aCoCustom "
            _sSQL &= "(Id             INT IDENTITY PRIMARY KEY, "
            _sSQL &= "EmRc            TINYINT, "
            _sSQL &= "FieldNumber     TINYINT, "
            _sSQL &= "Title           VARCHAR(15), "
            _sSQL &= "Abbreviation    VARCHAR(8), "
            _sSQL &= "FieldType       TINYINT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' This runs once aCoCustom exists, on the same connection. If it throws, the build
            ' stops before aCoLv is created.
            CreateCoCustomOverrides(_cnn)

            ' ---------------------------
            ' -- create the Co Earning table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aCoLv table is referenced by aCoInc, aEmLv and aPyLv, so it comes before all
            ' three. Its SAnchor column is CHAR(1), while aCoInc uses SMALLINT and the other
            ' tables use INT for a column of the same name. Code that moves SAnchor values between
            ' these tables has to convert the type.
            _sSQL = "CREATE TABLE aCoLv "
            _sSQL &= "(Id             INT IDENTITY PRIMARY KEY, "
            _sSQL &= "Status          TINYINT, "
            _sSQL &= "RecordType      TINYINT, "
            _sSQL &= "Title           VARCHAR(30), "
            _sSQL &= "ShortTitle      VARCHAR(8), "
            _sSQL &= "Abbreviation    VARCHAR(3), "
            _sSQL &= "ListPosition    INT, "
            _sSQL &= "Anchor          SMALLINT, "
            _sSQL &= "SAnchor         CHAR(1), "
            _sSQL &= "EarnCalculation TINYINT, "
            _sSQL &= "UseCalculation  TINYINT, "
            _sSQL &= "OvertimeFlag    BIT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' This runs while aCoLv exists but aCoInc does not yet exist.
            CreateCoLvPresets(_cnn)

            ' ----------------------------
            ' -- create the Company earnings includes table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' IdCoLv is not declared NOT NULL. A row may leave it null, and the foreign key is
            ' only checked when a value is present. Without ON DELETE CASCADE, an aCoLv row that
            ' is still referenced here cannot be deleted.
            _sSQL = "CREATE TABLE aCoInc "
            _sSQL &= "(Id            INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdCoLv         INT REFERENCES aCoLv(Id), "
            _sSQL &= "Status         TINYINT, "
            _sSQL &= "SId            INT, "
            _sSQL &= "RecordType     TINYINT, "
            _sSQL &= "Title          VARCHAR(30), "
            _sSQL &= "Abbreviation   VARCHAR(8), "
            _sSQL &= "ListPosition   INT, "
            _sSQL &= "Anchor         SMALLINT, "
            _sSQL &= "SAnchor        SMALLINT, "
            _sSQL &= "Pattern        INT, "
            ' Flags is CHAR(70) here and in aCoDed, aCoCmp, aEmInc, aEmDed, aRcCmp, aPyInc, aPyDed
            ' and aPaCmp. Shorter strings are space-padded to 70 characters, so all these columns
            ' have to keep the same width for flag strings to pass between them unchanged.
            _sSQL &= "Flags          CHAR(70), "
            _sSQL &= "Calculation    SMALLINT, "
            ' A Rate of DECIMAL(12,6) keeps six decimals and six integer digits, so its largest
            ' value is 999,999.999999. A Basis of DECIMAL(12,2) reaches 9,999,999,999.99.
            _sSQL &= "Rate           DECIMAL(12,6), "
            _sSQL &= "Basis          DECIMAL(12,2), "
            _sSQL &= "W2Code         CHAR(2), "
            _sSQL &= "ReportCode     SMALLINT, "
            ' CHAR(36) matches the 36-character default string form of a Guid exactly, so a stored
            ' GUID needs no padding.
            _sSQL &= "IncGUID        CHAR(36))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' This runs after aCoLv and its presets exist. Any aCoInc row that fills IdCoLv must
            ' name an aCoLv Id that already exists.
            CreateCoIncPresets(_cnn)

            ' --  create the Company tax table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aCoDpo table references aCkAct and is referenced by aCoDpoLine and aPmt. Its
            ' Status, RecordType and similar columns are INT, where the same names in aCkAct and
            ' aDp use TINYINT.
            _sSQL = "CREATE TABLE aCoDpo "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdCkAct           INT REFERENCES aCkAct(Id), "
            _sSQL &= "Status            INT, "
            _sSQL &= "SId               INT, "
            _sSQL &= "RecordType        INT, "
            _sSQL &= "Title             VARCHAR(30), "
            _sSQL &= "ListPosition      INT, "
            _sSQL &= "Anchor            INT, "
            _sSQL &= "SAnchor           INT, "
            _sSQL &= "TaxDed            INT, "
            _sSQL &= "ProgramMode       INT, "
            ' TaxState CHAR(2) has no separating space before the next column text, unlike the
            ' other entries. The SQL still parses because a comma ends the column definition.
            _sSQL &= "TaxState          CHAR(2),"
            _sSQL &= "Payee             VARCHAR(30), "
            _sSQL &= "Street1           VARCHAR(30), "
            _sSQL &= "Street2           VARCHAR(30), "
            _sSQL &= "City              VARCHAR(20), "

            _sSQL &= "State             CHAR(2), "
            _sSQL &= "PostalCode        VARCHAR(10), "
            _sSQL &= "IncludeCountry    BIT, "
            _sSQL &= "Country           VARCHAR(20), "
            _sSQL &= "EmailAddress      VARCHAR(50), "
            _sSQL &= "CheckMemoOption   INT, "
            _sSQL &= "CheckMemo         VARCHAR(30), "
            _sSQL &= "CheckMemoUI       VARCHAR(2), "
            _sSQL &= "CheckMemoWH       VARCHAR(2), "
            ' direct deposit
            _sSQL &= "DDBankACH         VARCHAR(9), "
            _sSQL &= "DDAccount         VARCHAR(17), "
            _sSQL &= "DDTransactionCode SMALLINT, "
            _sSQL &= "DDIdNumber        VARCHAR(15), "
            _sSQL &= "DDIsActive        BIT, "
            _sSQL &= "DDUseAddenda      BIT, "
            _sSQL &= "DDRelatedInfo     VARCHAR(80), "
            'message
            _sSQL &= "MsgOption         TINYINT, "
            ' This column definition closes the parenthesis of the CREATE statement. Any new
            ' column must be added before it, and the closing parenthesis moved to the new last
            ' entry.
            _sSQL &= "MsgFile           VARCHAR(255))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' -- create the co dpo_line table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' ON DELETE CASCADE removes an aCoDpo row's lines when that row is deleted. The lines
            ' are also referenced by aCoDed, aCoTax and aPmtLine without cascade. While any of
            ' those still point to a line, deleting the parent aCoDpo row fails as a whole.
            _sSQL = "CREATE TABLE aCoDpoLine "
            _sSQL &= "(Id              INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdCoDpo          INT REFERENCES aCoDpo(Id) ON DELETE CASCADE, "
            _sSQL &= "Status           INT, "
            _sSQL &= "RecordType       INT, "
            _sSQL &= "Title            VARCHAR(30), "
            _sSQL &= "ListPosition     INT, "
            _sSQL &= "ApplyToLiability BIT, "
            _sSQL &= "IsRefund         BIT, "
            _sSQL &= "ReportIfZero     BIT, "
            _sSQL &= "Anchor           INT) "
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' This runs after aCoDpoLine exists and before aCoDed and aCoTax are created. At this
            ' point only the aCoDpo and aCoDpoLine side of that chain is in place.
            CreateCoLineGovernment(_cnn)


            ' -- create co_ded table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' Id here is a plain INT PRIMARY KEY with no IDENTITY. Every insert into aCoDed,
            ' including those from the preset routine below, must supply its own Id, and a
            ' repeated Id is rejected. The same holds for aCoTax further down.
            _sSQL = "CREATE TABLE aCoDed "
            _sSQL &= "(Id            INT PRIMARY KEY, "
            _sSQL &= "IdCoDpoLine    INT REFERENCES aCoDpoLine(Id), "
            _sSQL &= "Status         INT, "
            _sSQL &= "SId            INT, "
            _sSQL &= "RecordType     INT, "
            _sSQL &= "Title          VARCHAR(30), "
            _sSQL &= "Abbreviation   VARCHAR(8), "
            _sSQL &= "ListPosition   INT, "
            _sSQL &= "TaxDed         INT, "
            _sSQL &= "Payer          INT, "
            _sSQL &= "Anchor         INT, "
            _sSQL &= "SAnchor        INT, "
            _sSQL &= "IdHook         INT, "
            _sSQL &= "IsPaired       BIT, "
            _sSQL &= "Pattern        INT, "
            _sSQL &= "PatternType    INT, "
            _sSQL &= "Flags          CHAR(70), "

            _sSQL &= "TaxState       VARCHAR(2), "
            _sSQL &= "StateSetup     BIT, "
            _sSQL &= "IsLocalTax     BIT, "
            _sSQL &= "Calculation    INT, "
            ' There are four separate DECIMAL(12,6) rate columns, each with the 999,999.999999
            ' ceiling. WageBase uses the two-decimal money shape, like Basis.
            _sSQL &= "Rate0          DECIMAL(12,6), "
            _sSQL &= "Rate1          DECIMAL(12,6), "
            _sSQL &= "Rate2          DECIMAL(12,6), "
            _sSQL &= "Rate3          DECIMAL(12,6), "
            _sSQL &= "Basis          DECIMAL(12,2), "
            _sSQL &= "WageBase       DECIMAL(12,2), "
            _sSQL &= "Priority       INT, "
            _sSQL &= "W2Code         VARCHAR(2), "
            _sSQL &= "TaxEntityCode  VARCHAR(5), "
            _sSQL &= "TaxTypeCode    VARCHAR(1), "
            _sSQL &= "ReportCode     INT, "
            _sSQL &= "ModCodeC       INT, "
            _sSQL &= "ModCodeE       INT, "
            ' This has the same 36-character GUID layout as IncGUID in aCoInc.
            _sSQL &= "DedGUID        CHAR(36))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' This runs after aCoDed exists but before aDpRate and the three aJ rate tables are
            ' created. Those tables cascade from aCoDed.
            CreateCoDedPresets(_cnn)

            ' -- create the Company contributions load table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aCoCmp table has an IDENTITY Id and no foreign keys of its own. It is
            ' referenced, without cascade, by aRcCmp, aPaCmp and aPaJbCmp.
            _sSQL = "CREATE TABLE aCoCmp "
            _sSQL &= "(Id            INT IDENTITY PRIMARY KEY, "
            _sSQL &= "Status         INT, "
            _sSQL &= "RecordType     INT, "
            _sSQL &= "Title          VARCHAR(30), "
            _sSQL &= "Abbreviation   VARCHAR(8), "
            _sSQL &= "ListPosition   INT, "
            _sSQL &= "Anchor         INT, "
            _sSQL &= "SAnchor        INT, "
            _sSQL &= "Flags          CHAR(70), "
            _sSQL &= "Calculation    INT, "
            _sSQL &= "Rate           DECIMAL(12,6), "
            _sSQL &= "Basis          DECIMAL(12,2), "
            _sSQL &= "FormType       INT, "
            _sSQL &= "Box            INT, "
            _sSQL &= "ReportCode     INT, "
            _sSQL &= "CmpGUID        CHAR(36))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' This runs once aCoCmp exists and before any table that references it is created.
            CreateCoCmpPresets(_cnn)

            ' -- create the employer matching table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' Like aCoDed, Id here has no IDENTITY, so inserted rows must carry their own unique
            ' Id. IdCoDpoLine points at aCoDpoLine without cascade, and aRcTax and aPaTax
            ' reference this table in turn.
            _sSQL = "CREATE TABLE aCoTax "
            _sSQL &= "(Id            INT PRIMARY KEY, "
            _sSQL &= "IdCoDpoLine    INT REFERENCES aCoDpoLine(Id), "
            _sSQL &= "SId            INT, "
            _sSQL &= "Status         INT, "
            _sSQL &= "RecordType     INT, "
            _sSQL &= "Title          VARCHAR(30), "
            _sSQL &= "Abbreviation   VARCHAR(8), "
            _sSQL &= "ListPosition   INT, "
            _sSQL &= "TaxDed         INT, "
            _sSQL &= "Anchor         INT, "
            _sSQL &= "SAnchor        INT, "
            _sSQL &= "IdHook         INT, "
            _sSQL &= "IsPaired       BIT, "

            _sSQL &= "TaxState       VARCHAR(2), "
            _sSQL &= "Calculation    INT, "
            _sSQL &= "Rate           DECIMAL(12,6), "
            _sSQL &= "Basis          DECIMAL(12,2), "
            ' Cutoff uses the two-decimal shape, so it stores amounts up to 9,999,999,999.99.
            _sSQL &= "Cutoff         DECIMAL(12,2), "
            _sSQL &= "FormType       INT, "
            _sSQL &= "Box            INT, "
            _sSQL &= "ReportCode     INT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' This runs after aCoTax exists, on the same connection. An exception here stops the
            ' build before aDp is created.
            CreateCoTaxPresets(_cnn)


            '--  create the Dp table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aDp table is referenced with cascade by aDpRate, and without cascade by aEm,
            ' aRc, aPy and aPa. Deleting an aDp row therefore also removes its aDpRate rows, but
            ' it fails while any of those other tables still point to that row.
            _sSQL = "CREATE TABLE aDp "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "SId               INT, "
            _sSQL &= "Status            TINYINT, "
            _sSQL &= "RecordType        TINYINT, "
            _sSQL &= "Title             VARCHAR(30), "
            _sSQL &= "Abbreviation      VARCHAR(8), "
            _sSQL &= "ListPosition      INT, "
            _sSQL &= "DpGUID            VARCHAR(36))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' dp presets for family 1
            _i += 1 : RaiseEvent WayPoint(_i)
            ' This seeds one placeholder row titled <None> with ListPosition -1, which sorts ahead
            ' of any non-negative position in an ascending order. The literals contain no quotes,
            ' and the GUID contains only hex digits and hyphens, so nothing here needs escaping.
            _sSQL = "INSERT INTO aDp (SId, Status, RecordType, Title, Abbreviation, ListPosition, DpGUID) " & _
                    "VALUES (1, 1, 1" & _
                    ", '<None>', '<None>', -1, '" & _
                    System.Guid.NewGuid.ToString() & _
                    "')"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' -- create the J1 table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aJ1 table has the same columns as aDp but no GUID column. It must exist before
            ' aJ1Rate, aEm and aRc, which reference it.
            _sSQL = "CREATE TABLE aJ1 "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "SId               INT, "
            _sSQL &= "Status            TINYINT, "
            _sSQL &= "RecordType        TINYINT, "
            _sSQL &= "Title             VARCHAR(30), "
            _sSQL &= "Abbreviation      VARCHAR(8), "
            _sSQL &= "ListPosition      INT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' preset
            _i += 1 : RaiseEvent WayPoint(_i)
            ' aJ1 gets the same <None> placeholder as aDp, with SId 1, Status 1, RecordType 1 and
            ' ListPosition -1, but with no GUID value.
            _sSQL = "INSERT INTO aJ1 (SId, Status, RecordType, Title, Abbreviation, ListPosition) " & _
                    "VALUES (1, 1, 1" & _
                    ", '<None>', '<None>', -1)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' -- create the J2 table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aJ2 table repeats the aJ1 layout, and its own rate table and the aEm and aRc
            ' references depend on it.
            _sSQL = "CREATE TABLE aJ2 "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "SId               INT, "
            _sSQL &= "Status            TINYINT, "
            _sSQL &= "RecordType        TINYINT, "
            _sSQL &= "Title             VARCHAR(30), "
            _sSQL &= "Abbreviation      VARCHAR(8), "
            _sSQL &= "ListPosition      INT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' preset
            _i += 1 : RaiseEvent WayPoint(_i)
            ' This inserts the same single placeholder row as in aJ1.
            _sSQL = "INSERT INTO aJ2 (SId, Status, RecordType, Title, Abbreviation, ListPosition) " & _
                    "VALUES (1, 1, 1" & _
                    ", '<None>', '<None>', -1)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' -- create the J3 table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aJ3 table has the third copy of the same layout and is seeded the same way
            ' below.
            _sSQL = "CREATE TABLE aJ3 "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "SId               INT, "
            _sSQL &= "Status            TINYINT, "
            _sSQL &= "RecordType        TINYINT, "
            _sSQL &= "Title             VARCHAR(30), "
            _sSQL &= "Abbreviation      VARCHAR(8), "
            _sSQL &= "ListPosition      INT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' preset
            _i += 1 : RaiseEvent WayPoint(_i)
            ' This inserts the same single placeholder row as in aJ1 and aJ2.
            _sSQL = "INSERT INTO aJ3 (SId, Status, RecordType, Title, Abbreviation, ListPosition) " & _
                    "VALUES (1, 1, 1" & _
                    ", '<None>', '<None>', -1)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' -- create DpRate table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aDpRate table cascades from both parents. A rate row disappears when either its
            ' aCoDed row or its aDp row is deleted. It can only be created after both aCoDed and
            ' aDp exist.
            _sSQL = "CREATE TABLE aDpRate "
            _sSQL &= "(Id                   INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdCoDed               INT REFERENCES aCoDed(Id) ON DELETE CASCADE, "
            _sSQL &= "IdDp                  INT REFERENCES aDp(Id) ON DELETE CASCADE, "
            _sSQL &= "Rate                  DECIMAL(12,6), "
            _sSQL &= "Status                INT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' -- create J1Rate table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aJ1Rate table follows the same two-parent cascade pattern as aDpRate, with aJ1
            ' as the second parent.
            _sSQL = "CREATE TABLE aJ1Rate "
            _sSQL &= "(Id                   INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdCoDed               INT REFERENCES aCoDed(Id) ON DELETE CASCADE, "
            _sSQL &= "IdJ1                  INT REFERENCES aJ1(Id) ON DELETE CASCADE, "
            _sSQL &= "Rate                  DECIMAL(12,6), "
            _sSQL &= "Status                INT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' -- create J2Rate table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aJ2Rate table has the same two-parent cascade, with aJ2 as the second parent.
            _sSQL = "CREATE TABLE aJ2Rate "
            _sSQL &= "(Id                   INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdCoDed               INT REFERENCES aCoDed(Id) ON DELETE CASCADE, "
            _sSQL &= "IdJ2                  INT REFERENCES aJ2(Id) ON DELETE CASCADE, "
            _sSQL &= "Rate                  DECIMAL(12,6), "
            _sSQL &= "Status                INT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()


            ' -- create J3Rate table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aJ3Rate table has the same two-parent cascade, with aJ3 as the second parent.
            _sSQL = "CREATE TABLE aJ3Rate "
            _sSQL &= "(Id                   INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdCoDed               INT REFERENCES aCoDed(Id) ON DELETE CASCADE, "
            _sSQL &= "IdJ3                  INT REFERENCES aJ3(Id) ON DELETE CASCADE, "
            _sSQL &= "Rate                  DECIMAL(12,6), "
            _sSQL &= "Status                INT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aEm
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aEm table references aCkAct, aDp and aJ1 through aJ3 without cascade, so it has
            ' to follow all five. It is the parent, with cascade, of aEmInc, aEmDed, aEmLv,
            ' aEmCustom, aEmDD, aEmEd, aEmW2 and aPy. Deleting an aEm row removes its rows in all
            ' of these, and through aPy also its rows in the aPy child tables.
            _sSQL = "CREATE TABLE aEm "
            _sSQL &= "(Id                   INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdCkAct               INT REFERENCES aCkAct(Id), "
            _sSQL &= "IdUser                INT, "
            _sSQL &= "Status                INT, "
            _sSQL &= "ListPosition          INT, "
            _sSQL &= "Prefix                VARCHAR(5), "
            _sSQL &= "FirstName             VARCHAR(25), "
            _sSQL &= "MiddleName            VARCHAR(25), "
            _sSQL &= "LastName              VARCHAR(25), "
            _sSQL &= "Suffix                VARCHAR(5), "
            _sSQL &= "EmNumber              VARCHAR(10), "
            _sSQL &= "SSAN                  VARCHAR(11), "
            _sSQL &= "Groups                CHAR(2), "
            _sSQL &= "IdDp                  INT REFERENCES aDp(Id), "
            _sSQL &= "PayByJob              BIT, "
            _sSQL &= "IdJ1                  INT REFERENCES aJ1(Id), "
            _sSQL &= "IdJ2                  INT REFERENCES aJ2(Id), "
            _sSQL &= "IdJ3                  INT REFERENCES aJ3(Id), "
            _sSQL &= "Street1               VARCHAR(30), "
            _sSQL &= "Street2               VARCHAR(30), "
            _sSQL &= "City                  VARCHAR(20), "
            _sSQL &= "State                 VARCHAR(2), "
            _sSQL &= "PostalCode            VARCHAR(10), "
            _sSQL &= "IncludeCountry        BIT, "
            _sSQL &= "Country               VARCHAR(30), "
            _sSQL &= "UseCountryCode        BIT, "
            _sSQL &= "Province              VARCHAR(15), "
            _sSQL &= "CountryCode           VARCHAR(2), "
            _sSQL &= "HomePhone             VARCHAR(16), "
            _sSQL &= "SpouseName            VARCHAR(20), "
            _sSQL &= "EmergencyPhone        VARCHAR(16), "
            _sSQL &= "ContactName           VARCHAR(20), "
            _sSQL &= "MobilePhone           VARCHAR(16), "
            _sSQL &= "EMailAddress          VARCHAR(50), "
            _sSQL &= "Sex                   VARCHAR(1), "
            ' The DATETIME columns are nullable. A date that has not been entered can stay null
            ' rather than needing a placeholder date.
            _sSQL &= "DateOfBirth           DATETIME, "
            _sSQL &= "Race                  VARCHAR(16), "
            _sSQL &= "CkMemo                VARCHAR(30), "
            _sSQL &= "JobTitle              VARCHAR(30), "
            _sSQL &= "Badge                 VARCHAR(10), "
            _sSQL &= "DateHired             DATETIME, "
            _sSQL &= "DateRehired           DATETIME, "
            _sSQL &= "DateRaise             DATETIME, "
            _sSQL &= "DateEval              DATETIME, "
            _sSQL &= "IsTerminated          BIT, "
            _sSQL &= "DateTerminated        DATETIME, "
            _sSQL &= "TerminationReason     VARCHAR(30), "
            ' MonthlyEmployment and Switches are fixed-width CHAR columns, so shorter values are
            ' padded with spaces to four and two characters.
            _sSQL &= "MonthlyEmployment     CHAR(4), "
            _sSQL &= "Frequency             INT, "
            _sSQL &= "Switches              CHAR(2), "
            _sSQL &= "Notes                 TEXT, "
            _sSQL &= "RetireAccount         VARCHAR(30), "
            _sSQL &= "RetireDateEligible    DATETIME, "
            _sSQL &= "RetireDateEnrollment  DATETIME, "
            _sSQL &= "EmGUID                VARCHAR(36))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' -- create the EmInc table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aEmInc table is removed with its aEm row through the cascade. Its IdCoInc
            ' reference has no cascade, so an aCoInc row that is still used here cannot be
            ' deleted. ShiftIdCoInc is a plain INT with no REFERENCES clause, so the database does
            ' not check it.
            _sSQL = "CREATE TABLE aEmInc "
            _sSQL &= "(Id              INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdCoInc          INT REFERENCES aCoInc(Id), "
            _sSQL &= "IdEm             INT REFERENCES aEm(Id) ON DELETE CASCADE, "
            _sSQL &= "Flags            CHAR(70), "
            _sSQL &= "Calculation      INT, "
            _sSQL &= "Rate             DECIMAL(12,6), "
            _sSQL &= "Basis            DECIMAL(12,2), "
            _sSQL &= "ShiftIdCoInc     INT, "
            _sSQL &= "ShiftRate        DECIMAL(12,6), "
            _sSQL &= "ShiftMethod      TINYINT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aEmDed
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aEmDed table references aCoDed, whose Id is supplied by the inserting code
            ' rather than by IDENTITY. IdCoDed therefore has to match an Id that was actually
            ' inserted there.
            _sSQL = "CREATE TABLE aEmDed "
            _sSQL &= "(Id              INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdCoDed          INT REFERENCES aCoDed(Id), "
            _sSQL &= "IdEm             INT REFERENCES aEm(Id) ON DELETE CASCADE, "
            _sSQL &= "Flags            CHAR(70), "
            _sSQL &= "Calculation      SMALLINT, "
            _sSQL &= "Rate             DECIMAL(12,6), "
            _sSQL &= "Basis            DECIMAL(12,2), "
            _sSQL &= "MaritalStatus    TINYINT, "
            _sSQL &= "ExemptionsA      INT, "
            _sSQL &= "ExemptionsB      INT, "
            _sSQL &= "UseCutoff        BIT, "
            _sSQL &= "CarryForward     BIT, "
            _sSQL &= "Cutoff           DECIMAL(12,2))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aEmLv
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The balance and rate columns here keep six decimals, unlike the two-decimal money
            ' columns elsewhere. For example, 0.038462 stores exactly, where DECIMAL(12,2) would
            ' hold only 0.04.
            _sSQL = "CREATE TABLE aEmLv "
            _sSQL &= "(Id                   INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdCoLv                INT REFERENCES aCoLv(Id), "
            _sSQL &= "IdEm                  INT REFERENCES aEm(Id) ON DELETE CASCADE, "
            _sSQL &= "Status                INT, "
            _sSQL &= "UseOrLoseAdjustment   INT, "
            _sSQL &= "BeginningBalance      DECIMAL(12,6), "
            _sSQL &= "Rate                  DECIMAL(12,6), "
            _sSQL &= "MaxBalance            DECIMAL(12,6), "
            _sSQL &= "MaxCarryOver          DECIMAL(12,6), "
            _sSQL &= "AccrueDate            DATETIME)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' employee custom table
            _i += 1 : RaiseEvent WayPoint(_i)
            _sSQL = "CREATE TABLE aEmCustom "
            ' IdEm is both the primary key and the foreign key. That allows at most one custom row
            ' per aEm row, and ON DELETE CASCADE removes it together with that row.
            _sSQL &= "(IdEm           INT PRIMARY KEY REFERENCES aEm(Id) ON DELETE CASCADE, "
            _sSQL &= "Custom0         VARCHAR(30), "
            _sSQL &= "Custom1         VARCHAR(30), "
            _sSQL &= "Custom2         VARCHAR(30), "
            _sSQL &= "Custom3         VARCHAR(30), "
            _sSQL &= "Custom4         VARCHAR(30), "
            _sSQL &= "Custom5         VARCHAR(30), "
            _sSQL &= "Custom6         VARCHAR(30), "
            _sSQL &= "Custom7         VARCHAR(30))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' employee direct deposit
            _i += 1 : RaiseEvent WayPoint(_i)
            ' Rate here keeps only two decimals, unlike the DECIMAL(12,6) Rate columns in aEmInc
            ' and aEmDed.
            _sSQL = "CREATE TABLE aEmDD "
            _sSQL &= "(Id                 INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdEm                INT REFERENCES aEm(Id) ON DELETE CASCADE, "
            _sSQL &= "Status              TINYINT, "
            _sSQL &= "ListPosition        INT, "
            _sSQL &= "BankACH             VARCHAR(9), "
            _sSQL &= "Account             VARCHAR(17), "
            _sSQL &= "Calculation         SMALLINT, "
            _sSQL &= "Rate                DECIMAL(12,2), "
            _sSQL &= "IsActive            BIT, "
            _sSQL &= "TransactionCode     SMALLINT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' Employee education and training table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aEmEd table is an ordered child list of an aEm row, ordered by ListPosition and
            ' removed with that row through the cascade.
            _sSQL = "CREATE TABLE aEmEd "
            _sSQL &= "(Id                 INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdEm                INT REFERENCES aEm(Id) ON DELETE CASCADE, "
            _sSQL &= "Status              TINYINT, "
            _sSQL &= "ListPosition        INT, "
            _sSQL &= "Course              VARCHAR(30), "
            _sSQL &= "DateStart           DATETIME, "
            _sSQL &= "DateComplete        DATETIME, "
            _sSQL &= "DoesExpire          BIT, "
            _sSQL &= "DateExpire          DATETIME, "
            _sSQL &= "StopPay             BIT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aEmW2
            _i += 1 : RaiseEvent WayPoint(_i)
            ' IdEm is not unique here, unlike in aEmCustom, so the schema allows more than one
            ' aEmW2 row per aEm row.
            _sSQL = "CREATE TABLE aEmW2 "
            _sSQL &= "(Id                 INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdEm                INT REFERENCES aEm(Id) ON DELETE CASCADE, "
            _sSQL &= "AllocatedTips       DECIMAL(12,2), "
            _sSQL &= "NonQualPlans        DECIMAL(12,2), "
            _sSQL &= "OverrideRetirement  INT, "
            _sSQL &= "OverrideSickPay     INT, "
            _sSQL &= "Other0              VARCHAR(20), "
            _sSQL &= "Other1              VARCHAR(20), "
            _sSQL &= "Other2              VARCHAR(20), "
            _sSQL &= "Other3              VARCHAR(20), "
            _sSQL &= "SickFedWages        DECIMAL(12,2), "
            _sSQL &= "SickFedTax          DECIMAL(12,2), "
            _sSQL &= "SickSSWAges         DECIMAL(12,2), "
            _sSQL &= "SickSSTax           DECIMAL(12,2), "
            _sSQL &= "SickMedWages        DECIMAL(12,2), "
            _sSQL &= "SickMedTax          DECIMAL(12,2), "
            _sSQL &= "SickStateWages0     DECIMAL(12,2), "
            _sSQL &= "SickStateTax0       DECIMAL(12,2), "
            _sSQL &= "SickLocalWages0     DECIMAL(12,2), "
            _sSQL &= "SickLocalTax0       DECIMAL(12,2), "
            _sSQL &= "SickStateWages1     DECIMAL(12,2), "
            _sSQL &= "SickStateTax1       DECIMAL(12,2), "
            _sSQL &= "SickLocalWages1     DECIMAL(12,2), "
            _sSQL &= "SickLocalTax1       DECIMAL(12,2))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aRc
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aRc table mirrors aEm with a few different widths. Groups is CHAR(3) instead of
            ' CHAR(2), Race is VARCHAR(15) instead of 16, and Country is VARCHAR(20) instead of
            ' 30. A value copied from aEm can be too long for this table.
            _sSQL = "CREATE TABLE aRc "
            _sSQL &= "(Id                   INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdCkAct               INT REFERENCES aCkAct(Id), "
            _sSQL &= "IdUser                INT, "
            _sSQL &= "FormType              TINYINT, "
            _sSQL &= "Status                TINYINT, "
            _sSQL &= "ListPosition          INT, "
            _sSQL &= "Prefix                VARCHAR(5), "
            _sSQL &= "FirstName             VARCHAR(25), "
            _sSQL &= "MiddleName            VARCHAR(25), "
            _sSQL &= "LastName              VARCHAR(25), "
            _sSQL &= "Suffix                VARCHAR(5), "
            _sSQL &= "SSAN                  VARCHAR(11), "
            _sSQL &= "FederalEIN            VARCHAR(10), "
            _sSQL &= "Groups                CHAR(3), "
            _sSQL &= "IdDp                  INT REFERENCES aDp(Id), "
            _sSQL &= "PayByJob              BIT, "
            _sSQL &= "IdJ1                  INT REFERENCES aJ1(Id), "
            _sSQL &= "IdJ2                  INT REFERENCES aJ2(Id), "
            _sSQL &= "IdJ3                  INT REFERENCES aJ3(Id), "
            _sSQL &= "Street1               VARCHAR(30), "
            _sSQL &= "Street2               VARCHAR(30), "
            _sSQL &= "City                  VARCHAR(20), "
            _sSQL &= "State                 VARCHAR(2), "

            _sSQL &= "PostalCode            VARCHAR(10), "
            _sSQL &= "IncludeCountry        BIT, "
            _sSQL &= "Country               VARCHAR(20), "
            _sSQL &= "UseCountryCode        BIT, "
            _sSQL &= "Province              VARCHAR(15), "
            _sSQL &= "CountryCode           VARCHAR(2), "
            _sSQL &= "HomePhone             VARCHAR(16), "
            _sSQL &= "SpouseName            VARCHAR(20), "
            _sSQL &= "EmergencyPhone        VARCHAR(16), "
            _sSQL &= "ContactName           VARCHAR(20), "
            _sSQL &= "MobilePhone           VARCHAR(16), "
            _sSQL &= "EMailAddress          VARCHAR(50), "
            _sSQL &= "Sex                   VARCHAR(1), "
            _sSQL &= "DateOfBirth           DATETIME, "
            _sSQL &= "Race                  VARCHAR(15), "
            _sSQL &= "CkMemo                VARCHAR(30), "
            _sSQL &= "Contract              VARCHAR(30), "
            _sSQL &= "Account               VARCHAR(30), "
            _sSQL &= "DateStart             DATETIME, "
            _sSQL &= "IsTerminated          BIT, "
            _sSQL &= "DateTerminated        DATETIME, "
            _sSQL &= "TerminationReason     VARCHAR(30), "
            _sSQL &= "DDEntryClass          INT, "
            _sSQL &= "Frequency             INT, "
            _sSQL &= "DistributionCodes     VARCHAR(10), "
            _sSQL &= "IsIRASEPSIMPLE        BIT, "
            _sSQL &= "FirstYear             VARCHAR(4), "
            _sSQL &= "Notes                 TEXT, "
            _sSQL &= "RcGUID                VARCHAR(36))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aRcCmp
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aRcCmp table cascades with its aRc row and references aCoCmp without cascade.
            _sSQL = "CREATE TABLE aRcCmp "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdCoCmp           INT REFERENCES aCoCmp(Id), "
            _sSQL &= "IdRc              INT REFERENCES aRc(Id) ON DELETE CASCADE, "
            _sSQL &= "Flags             CHAR(70), "
            _sSQL &= "Calculation       INT, "
            _sSQL &= "Rate              DECIMAL(12,6), "
            _sSQL &= "Basis             DECIMAL(12,2))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aRcTax
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aRcTax table points at aCoTax, whose Id values are supplied by the inserting
            ' code. It is removed with its aRc row.
            _sSQL = "CREATE TABLE aRcTax "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdCoTax           INT REFERENCES aCoTax(Id), "
            _sSQL &= "IdRc              INT REFERENCES aRc(Id) ON DELETE CASCADE, "
            _sSQL &= "Calculation       INT, "
            _sSQL &= "Rate              DECIMAL(12,6), "
            _sSQL &= "Basis             DECIMAL(12,2), "
            _sSQL &= "MaritalStatus     TINYINT, "
            _sSQL &= "ExemptionsA       INT, "
            _sSQL &= "ExemptionsB       INT, "
            _sSQL &= "UseCutoff         BIT, "
            _sSQL &= "CarryForward      BIT, "
            _sSQL &= "Cutoff            DECIMAL(12,2))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()


            ' contractor custom table
            _i += 1 : RaiseEvent WayPoint(_i)
            _sSQL = "CREATE TABLE aRcCustom "
            ' As in aEmCustom, the primary key is the parent Id, so each aRc row can have at most
            ' one custom row.
            _sSQL &= "(IdRc           INT PRIMARY KEY REFERENCES aRc(Id) ON DELETE CASCADE, "
            _sSQL &= "Custom0         VARCHAR(30), "
            _sSQL &= "Custom1         VARCHAR(30), "
            _sSQL &= "Custom2         VARCHAR(30), "
            _sSQL &= "Custom3         VARCHAR(30), "
            _sSQL &= "Custom4         VARCHAR(30), "
            _sSQL &= "Custom5         VARCHAR(30), "
            _sSQL &= "Custom6         VARCHAR(30), "
            _sSQL &= "Custom7         VARCHAR(30))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' contractor direct deposit
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aRcDD table has the same direct-deposit layout as aEmDD, including the
            ' two-decimal Rate, and cascades from aRc.
            _sSQL = "CREATE TABLE aRcDD "
            _sSQL &= "(Id                 INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdRc                INT REFERENCES aRc(Id) ON DELETE CASCADE, "
            _sSQL &= "Status              TINYINT, "
            _sSQL &= "ListPosition        INT, "
            _sSQL &= "BankACH             VARCHAR(9), "
            _sSQL &= "Account             VARCHAR(17), "
            _sSQL &= "Calculation         SMALLINT, "
            _sSQL &= "Rate                DECIMAL(12,2), "
            _sSQL &= "IsActive            BIT, "
            _sSQL &= "TransactionCode     SMALLINT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' Contractor 1099 information
            _i += 1 : RaiseEvent WayPoint(_i)
            ' There is no uniqueness on IdRc, so several rows per aRc row are allowed. The R_
            ' amounts and percentages all keep two decimals.
            _sSQL = "CREATE TABLE aRc1099 "
            _sSQL &= "(Id                       INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdRc                      INT REFERENCES aRc(Id) ON DELETE CASCADE, "
            _sSQL &= "CheckVoid                 BIT, "
            _sSQL &= "CheckCorrected            BIT, "
            _sSQL &= "Check2ndTIN               BIT, "
            _sSQL &= "MISC_DirectSales          BIT, "
            _sSQL &= "MISC_Data                 VARCHAR(30), "
            _sSQL &= "INT_RTN                   VARCHAR(15), "
            _sSQL &= "R_CheckNotDetermined      BIT, "
            _sSQL &= "R_CheckTotalDistribution  BIT, "
            _sSQL &= "R_CapitalGain             DECIMAL(12,2), "
            _sSQL &= "R_Contributions           DECIMAL(12,2), "
            _sSQL &= "R_Appreciation            DECIMAL(12,2), "
            _sSQL &= "R_Other                   DECIMAL(12,2), "
            _sSQL &= "R_OtherPercent            DECIMAL(12,2), "
            _sSQL &= "R_PercentOfTotal          DECIMAL(12,2), "
            _sSQL &= "R_TotalContribution       DECIMAL(12,2))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' Report controller (user interface default)
            _i += 1 : RaiseEvent WayPoint(_i)
            ' Identifier here is INT, while aRpItem and aRpFile hold their matching RpIdentifier
            ' as SMALLINT. Values above 32767 fit this table but not those two.
            _sSQL = "CREATE TABLE aRpController "
            _sSQL &= "(Id                 INT IDENTITY PRIMARY KEY, "
            _sSQL &= "Identifier          INT, "
            _sSQL &= "State               CHAR(2), "
            _sSQL &= "IdRef               INT, "
            _sSQL &= "Title               VARCHAR(100), "
            _sSQL &= "ButtonText          VARCHAR(14), "
            _sSQL &= "TitleFontName       VARCHAR(40), "
            _sSQL &= "TitleFontSize       INT, "
            _sSQL &= "TitleFontStyle      INT, "
            _sSQL &= "HeadingFontName     VARCHAR(40), "
            _sSQL &= "HeadingFontSize     INT, "
            _sSQL &= "HeadingFontStyle    INT, "
            _sSQL &= "BodyFontName        VARCHAR(40), "
            _sSQL &= "BodyFontSize        INT, "
            _sSQL &= "BodyFontStyle       INT, "
            _sSQL &= "PaperSizeKind       INT, "
            _sSQL &= "PaperSourceKind     INT, "
            _sSQL &= "PaperSourceName     VARCHAR(40), "
            _sSQL &= "Landscape           BIT, "
            _sSQL &= "LinesPerRow         TINYINT, "
            _sSQL &= "ColumnsPerPage      TINYINT, "
            _sSQL &= "Copies              INT, "
            _sSQL &= "DateStamp           BIT, "
            _sSQL &= "PrintPageNumber     BIT, "
            _sSQL &= "FormOption          INT, "
            _sSQL &= "FormOptionCont      BIT, "
            _sSQL &= "PagePause           BIT, "
            _sSQL &= "UpDownOffset        INT, "
            _sSQL &= "LeftRightOffset     INT, "
            _sSQL &= "LeftMargin          INT, "
            _sSQL &= "TopMargin           INT, "
            _sSQL &= "RightMargin         INT, "
            _sSQL &= "BottomMargin        INT, "
            _sSQL &= "MiscIntA            INT, "
            _sSQL &= "MiscIntB            INT, "
            _sSQL &= "MiscIntC            INT, "
            _sSQL &= "MiscIntD            INT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' This runs after aRpController exists and before aRpLayout is created.
            CreateRpControllers(_cnn)

            ' display layout
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aRpLayout table shares the Identifier, State and IdRef triple and the font and
            ' paper columns with aRpController. It has no foreign key linking the two.
            _sSQL = "CREATE TABLE aRpLayout "
            _sSQL &= "(Id                 INT IDENTITY PRIMARY KEY, "
            _sSQL &= "Identifier          INT, "
            _sSQL &= "State               CHAR(2), "
            _sSQL &= "IdRef               INT, "
            _sSQL &= "TitleStyle          INT, "
            _sSQL &= "TitleFontName       VARCHAR(40), "
            _sSQL &= "TitleFontSize       INT, "
            _sSQL &= "TitleFontStyle      INT, "
            _sSQL &= "HeadingFontName     VARCHAR(40), "
            _sSQL &= "HeadingFontSize     INT, "
            _sSQL &= "HeadingFontStyle    INT, "
            _sSQL &= "BodyFontName        VARCHAR(40), "
            _sSQL &= "BodyFontSize        INT, "
            _sSQL &= "BodyFontStyle       INT, "
            _sSQL &= "PaperSizeKind       INT, "
            _sSQL &= "PaperSourceKind     INT, "
            _sSQL &= "PaperSourceName     VARCHAR(40), "
            _sSQL &= "Landscape           BIT, "
            _sSQL &= "Copies              INT, "

            _sSQL &= "IncludeDateStamp    BIT, "
            _sSQL &= "IncludePageNumber   BIT, "
            _sSQL &= "LeftMargin          INT, "
            _sSQL &= "RightMargin         INT, "
            _sSQL &= "TopMargin           INT, "
            _sSQL &= "BottomMargin        INT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' This runs once aRpLayout exists, on the same connection.
            CreateRpLayouts(_cnn)

            ' report settings
            _i += 1 : RaiseEvent WayPoint(_i)
            ' Quarter is TINYINT, and the bracketed Key and Value follow the same
            ' keyword-delimiting pattern as aCoSetting, including the 255-character limit.
            _sSQL = "CREATE TABLE aRpSetting "
            _sSQL &= "(Id            INT IDENTITY PRIMARY KEY, "
            _sSQL &= "Identifier     INT, "
            _sSQL &= "State          CHAR(2), "
            _sSQL &= "IdRef          INT, "
            _sSQL &= "Quarter        TINYINT, "
            _sSQL &= "[Key]          VARCHAR(30), "
            _sSQL &= "[Value]        VARCHAR(255))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' This runs once aRpSetting exists and before aRpItem is created.
            CreateRpSettings(_cnn)


            'CREATE TABLE aRpItem
            _i += 1 : RaiseEvent WayPoint(_i)
            ' LinNumber is TINYINT while ColNumber is SMALLINT, so line and column numbers have
            ' different ranges. IdItem here is SMALLINT, where aCkMsg and aExAccount store IdItem
            ' as INT.
            _sSQL = "CREATE TABLE aRpItem "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "RpIdentifier      SMALLINT, "
            _sSQL &= "Family            TINYINT, "
            _sSQL &= "IdItem            SMALLINT, "
            _sSQL &= "LinNumber         TINYINT, "
            _sSQL &= "ColNumber         SMALLINT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' This runs once aRpItem exists, on the same connection.
            CreateRpItems(_cnn)

            'CREATE TABLE aRpBreakout
            _i += 1 : RaiseEvent WayPoint(_i)
            ' ListPosition here is TINYINT, which is narrower than the INT ListPosition used in
            ' the other tables.
            _sSQL = "CREATE TABLE aRpBreakout "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "Family            TINYINT, "
            _sSQL &= "Identifier        SMALLINT, "
            _sSQL &= "Breakout          TINYINT, "
            _sSQL &= "ListPosition      TINYINT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' This runs after aRpBreakout exists and before aRpFile is created.
            CreateRpBreakouts(_cnn)

            ' CREATE TABLE aRpFile
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aRpFile table has one row shape of file and run paths of up to 255 characters,
            ' plus a set of independent BIT options and a TINYINT delimiter.
            _sSQL = "CREATE TABLE aRpFile "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "RpIdentifier      SMALLINT, "
            _sSQL &= "FileSpec          VARCHAR(255), "
            _sSQL &= "RunSpec           VARCHAR(255), "
            _sSQL &= "OptionHeading     BIT, "
            _sSQL &= "OptionTotals      BIT, "
            _sSQL &= "OptionQuotes      BIT, "
            _sSQL &= "Delimiter         TINYINT,"
            _sSQL &= "Advanced          BIT, "
            _sSQL &= "OptionPassFile    BIT, "
            _sSQL &= "OptionUseQuotes   BIT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()
            ' This runs once aRpFile exists. It is the last preset call in the build.
            CreateRpFiles(_cnn)

            'CREATE TABLE aRpStack
            _i += 1 : RaiseEvent WayPoint(_i)
            _sSQL = "CREATE TABLE aRpStack "
            _sSQL &= "(Id              INT IDENTITY PRIMARY KEY, "
            _sSQL &= "Name             VARCHAR(25), "
            _sSQL &= "Period           TINYINT, "
            _sSQL &= "IncludeCover     BIT, "
            _sSQL &= "CoverOptions     CHAR(2))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aRpStackItem
            _i += 1 : RaiseEvent WayPoint(_i)
            ' This table cascades from aRpStack, so deleting a stack removes its items, and the
            ' items are ordered by ListPosition.
            _sSQL = "CREATE TABLE aRpStackItem "
            _sSQL &= "(Id              INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdRpStack        INT REFERENCES aRpStack(Id) ON DELETE CASCADE, "
            _sSQL &= "ListPosition     INT, "
            _sSQL &= "Identifier       INT, "
            _sSQL &= "JobType          TINYINT, "
            _sSQL &= "State            VARCHAR(2), "
            _sSQL &= "IdRef            INT, "
            _sSQL &= "Style            TINYINT, "
            _sSQL &= "Option1          INT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aPy
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aPy table cascades from aEm and is in turn the parent, with cascade, of aPyInc,
            ' aPyLv, aPyDed, aPyDD and aPyJb. A single aEm delete can reach down through aPyJb to
            ' aPyJbInc. Its references to aDp and aCkAct do not cascade.
            _sSQL = "CREATE TABLE aPy "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdEm              INT REFERENCES aEm(Id) ON DELETE CASCADE, "
            _sSQL &= "IdDp              INT REFERENCES aDp(Id), "
            _sSQL &= "IdCkAct           INT REFERENCES aCkAct(Id), "
            _sSQL &= "IdUser            INT, "
            _sSQL &= "PayByJob          BIT, "
            _sSQL &= "PayByTime         BIT, "
            _sSQL &= "Status            TINYINT, "
            _sSQL &= "PayDate           DATETIME, "
            _sSQL &= "CheckNumber       INT, "
            _sSQL &= "Cleared           BIT, "
            _sSQL &= "GrossPay          DECIMAL(12,2), "
            _sSQL &= "DDAmount          DECIMAL(12,2), "
            _sSQL &= "NetPay            DECIMAL(12,2), "
            _sSQL &= "BeginDate         DATETIME, "
            _sSQL &= "EndDate           DATETIME, "
            ' Weeks is DECIMAL(4,2), which gives a largest value of 99.99. A larger week count
            ' does not fit.
            _sSQL &= "Weeks             DECIMAL(4,2), "
            _sSQL &= "Switches          CHAR(2), "
            _sSQL &= "Frequency         SMALLINT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aPyInc
            _i += 1 : RaiseEvent WayPoint(_i)
            _sSQL = "CREATE TABLE aPyInc "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
            _sSQL &= "IdCoInc           INT REFERENCES aCoInc(Id), "
            _sSQL &= "Calculation       SMALLINT, "
            _sSQL &= "NonMonetary       BIT, "
            ' Hours keeps four decimals, Rate six and Amount two, so a value such as 40.2500 hours
            ' at 18.125000 is stored at full precision before rounding to the amount.
            _sSQL &= "Hours             DECIMAL(12,4), "
            _sSQL &= "Rate              DECIMAL(12,6), "
            _sSQL &= "Basis             DECIMAL(12,2), "
            _sSQL &= "Amount            DECIMAL(12,2), "
            _sSQL &= "Flags             CHAR(70))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aPyLv
            _i += 1 : RaiseEvent WayPoint(_i)
            _sSQL = "CREATE TABLE aPyLv "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
            _sSQL &= "IdCoLv            INT REFERENCES aCoLv(Id), "
            _sSQL &= "UseEarn           TINYINT, "
            _sSQL &= "Calculation       SMALLINT, "
            _sSQL &= "AnnualUpdate      TINYINT, "
            _sSQL &= "BeginDate         DATETIME, "
            _sSQL &= "EndDate           DATETIME, "
            _sSQL &= "Rate              DECIMAL(12,4), "
            ' Both Rate and Amount here keep four decimals, unlike the two-decimal Amount columns
            ' in the other aPy child tables.
            _sSQL &= "Amount            DECIMAL(12,4))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aPyDed
            _i += 1 : RaiseEvent WayPoint(_i)
            _sSQL = "CREATE TABLE aPyDed "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
            _sSQL &= "IdCoDed           INT REFERENCES aCoDed(Id), "
            _sSQL &= "Calculation       SMALLINT, "
            _sSQL &= "Pot               DECIMAL(12,2), "
            _sSQL &= "Wagebase          DECIMAL(12,2), "
            _sSQL &= "Rate              DECIMAL(12,6), "
            _sSQL &= "Basis             DECIMAL(12,2), "
            _sSQL &= "Amount            DECIMAL(12,2), "
            _sSQL &= "MaritalStatus     TINYINT, "
            _sSQL &= "ExemptionsA       SMALLINT, "
            _sSQL &= "ExemptionsB       SMALLINT, "
            ' Switches is CHAR(1) here, while aPy and aPa use CHAR(2).
            _sSQL &= "Switches          CHAR(1), "
            _sSQL &= "Flags             CHAR(70))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()


            'CREATE TABLE aPyDD
            _i += 1 : RaiseEvent WayPoint(_i)
            _sSQL = "CREATE TABLE aPyDD "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
            _sSQL &= "ListPosition      INT, "
            _sSQL &= "BankACH           VARCHAR(9), "
            _sSQL &= "Account           VARCHAR(17), "
            _sSQL &= "Calculation       SMALLINT, "
            _sSQL &= "Rate              DECIMAL(12,2), "
            _sSQL &= "Amount            DECIMAL(12,2), "
            _sSQL &= "TransactionCode   SMALLINT, "
            _sSQL &= "Cleared           BIT, "
            _sSQL &= "IsProcessed       BIT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aPyJb
            _i += 1 : RaiseEvent WayPoint(_i)
            ' IdJ1 through IdJ3 are plain INT with no REFERENCES clause. The database does not
            ' check them against aJ1 through aJ3, and deleting those rows does not touch this
            ' table.
            _sSQL = "CREATE TABLE aPyJb "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdPy              INT REFERENCES aPy(Id) ON DELETE CASCADE, "
            _sSQL &= "IdJ1              INT, "
            _sSQL &= "IdJ2              INT, "
            _sSQL &= "IdJ3              INT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aPyJbInc
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aPyJbInc table is the deepest cascade level: aEm, then aPy, then aPyJb, then
            ' this table.
            _sSQL = "CREATE TABLE aPyJbInc "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdPyJb            INT REFERENCES aPyJb(Id) ON DELETE CASCADE, "
            _sSQL &= "IdCoInc           INT REFERENCES aCoInc(Id), "
            _sSQL &= "Calculation       SMALLINT, "
            _sSQL &= "Hours             DECIMAL(12,4), "
            _sSQL &= "Rate              DECIMAL(12,6), "
            _sSQL &= "Amount            DECIMAL(12,2))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aPa
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aPa table mirrors aPy for aRc rows. It cascades from aRc, has a FormType column
            ' and has no Weeks column.
            _sSQL = "CREATE TABLE aPa "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdRc              INT REFERENCES aRc(Id) ON DELETE CASCADE, "
            _sSQL &= "IdDp              INT REFERENCES aDp(Id), "
            _sSQL &= "IdCkAct           INT REFERENCES aCkAct(Id), "
            _sSQL &= "IdUser            INT, "
            _sSQL &= "FormType          TINYINT, "
            _sSQL &= "PayByJob          BIT, "
            _sSQL &= "PayByTime         BIT, "
            _sSQL &= "Status            TINYINT, "
            _sSQL &= "PayDate           DATETIME, "
            _sSQL &= "CheckNumber       INT, "
            _sSQL &= "Cleared           BIT, "
            _sSQL &= "GrossPay          DECIMAL(12,2), "
            _sSQL &= "DDAmount          DECIMAL(12,2), "
            _sSQL &= "NetPay            DECIMAL(12,2), "
            _sSQL &= "BeginDate         DATETIME, "
            _sSQL &= "EndDate           DATETIME, "
            _sSQL &= "Switches          CHAR(2), "
            _sSQL &= "Frequency         SMALLINT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aPaCmp
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aPaCmp table cascades with its aPa row and references aCoCmp without cascade.
            _sSQL = "CREATE TABLE aPaCmp "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdPa              INT REFERENCES aPa(Id) ON DELETE CASCADE, "
            _sSQL &= "IdCoCmp           INT REFERENCES aCoCmp(Id), "
            _sSQL &= "Calculation       SMALLINT, "
            _sSQL &= "NonMonetary       BIT, "
            _sSQL &= "Hours             DECIMAL(12,4), "
            _sSQL &= "Rate              DECIMAL(12,6), "
            _sSQL &= "Basis             DECIMAL(12,2), "
            _sSQL &= "Amount            DECIMAL(12,2), "
            _sSQL &= "Flags             CHAR(70))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()


            'CREATE TABLE aPaTax
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aPaTax table references aCoTax, whose Id values are supplied by the inserting
            ' code, and is removed with its aPa row.
            _sSQL = "CREATE TABLE aPaTax "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdPa              INT REFERENCES aPa(Id) ON DELETE CASCADE, "
            _sSQL &= "IdCoTax           INT REFERENCES aCoTax(Id), "
            _sSQL &= "Calculation       SMALLINT, "
            _sSQL &= "Pot               DECIMAL(12,2), "
            _sSQL &= "Rate              DECIMAL(12,6), "
            _sSQL &= "Basis             DECIMAL(12,2), "
            _sSQL &= "Amount            DECIMAL(12,2), "
            _sSQL &= "MaritalStatus     TINYINT, "
            _sSQL &= "ExemptionsA       SMALLINT, "
            _sSQL &= "ExemptionsB       SMALLINT, "
            _sSQL &= "Switches          CHAR(1), "
            _sSQL &= "Cutoff            DECIMAL(12,2))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aPaDD
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aPaDD table has the same layout as aPyDD, including the two-decimal Rate, and
            ' cascades from aPa.
            _sSQL = "CREATE TABLE aPaDD "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdPa              INT REFERENCES aPa(Id) ON DELETE CASCADE, "
            _sSQL &= "ListPosition      INT, "
            _sSQL &= "BankACH           VARCHAR(9), "
            _sSQL &= "Account           VARCHAR(17), "
            _sSQL &= "Calculation       SMALLINT, "
            _sSQL &= "Rate              DECIMAL(12,2), "
            _sSQL &= "Amount            DECIMAL(12,2), "
            _sSQL &= "TransactionCode   SMALLINT, "
            _sSQL &= "Cleared           BIT, "
            _sSQL &= "IsProcessed       BIT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aPaJb
            _i += 1 : RaiseEvent WayPoint(_i)
            ' As in aPyJb, IdJ1 through IdJ3 carry no foreign keys.
            _sSQL = "CREATE TABLE aPaJb "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdPa              INT REFERENCES aPa(Id) ON DELETE CASCADE, "
            _sSQL &= "IdJ1              INT, "
            _sSQL &= "IdJ2              INT, "
            _sSQL &= "IdJ3              INT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aPaJbCmp
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aPaJbCmp table cascades from aPaJb, completing the aRc, aPa, aPaJb chain.
            _sSQL = "CREATE TABLE aPaJbCmp "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdPaJb            INT REFERENCES aPaJb(Id) ON DELETE CASCADE, "
            _sSQL &= "IdCoCmp           INT REFERENCES aCoCmp(Id), "
            _sSQL &= "Calculation       SMALLINT, "
            _sSQL &= "Hours             DECIMAL(12,4), "
            _sSQL &= "Rate              DECIMAL(12,6), "
            _sSQL &= "Amount            DECIMAL(12,2))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' CREATE TABLE aPmt
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aPmt table references aCoDpo and aCkAct without cascade. It has its own copies
            ' of the bank widths and BIT cleared and processed columns, separate from those on
            ' aCoDpo.
            _sSQL = "CREATE TABLE aPmt "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdCoDpo           INT REFERENCES aCoDpo(Id), "
            _sSQL &= "IdCkAct           INT REFERENCES aCkAct(Id), "
            _sSQL &= "Status            TINYINT, "
            _sSQL &= "MonthApply        TINYINT, "
            _sSQL &= "QuarterApply      TINYINT, "
            _sSQL &= "DateOfPayment     DATETIME, "
            _sSQL &= "CheckNumber       INT, "
            _sSQL &= "ApplyAmount       DECIMAL(12,2), "
            _sSQL &= "PaymentAmount     DECIMAL(12,2), "
            _sSQL &= "Cleared           BIT, "
            _sSQL &= "DDIsActive        BIT, "
            _sSQL &= "DDBankACH         VARCHAR(9), "
            _sSQL &= "DDAccount         VARCHAR(17), "
            _sSQL &= "DDTransactionCode SMALLINT, "
            _sSQL &= "DDAmount          DECIMAL(12,2), "
            _sSQL &= "DDCleared         BIT, "
            _sSQL &= "DDIsProcessed     BIT, "
            _sSQL &= "EFTPSIsActive     BIT, "
            _sSQL &= "EFTPSNumber       VARCHAR(17), "
            _sSQL &= "EFTPSAmount       DECIMAL(12,2), "
            _sSQL &= "EFTPSCleared      BIT, "
            _sSQL &= "EFTPSBatchStatus  INT, "
            _sSQL &= "Switches          CHAR(2))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' CREATE TABLE aPmtLine
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aPmtLine table cascades from aPmt. Its IdCoDpoLine reference has no cascade, so
            ' an aCoDpoLine row with payment lines cannot be deleted.
            _sSQL = "CREATE TABLE aPmtLine "
            _sSQL &= "(Id               INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdPmt             INT REFERENCES aPmt(Id) ON DELETE CASCADE, "
            _sSQL &= "IdCoDpoLine       INT REFERENCES aCoDpoLine(Id), "
            _sSQL &= "ApplyToLiability  BIT, "
            _sSQL &= "IsRefund          BIT, "
            _sSQL &= "DebitOrCredit     TINYINT, "
            _sSQL &= "Amount            DECIMAL(12,2))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' CREATE TABLE aExAccount
            _i += 1 : RaiseEvent WayPoint(_i)
            ' The aExAccount table has no foreign keys. Family, IdItem and the aDp and aJ ids are
            ' plain INT, so nothing stops them from naming missing rows.
            _sSQL = "CREATE TABLE aExAccount "
            _sSQL &= "(Id                INT IDENTITY PRIMARY KEY, "
            _sSQL &= "Identifier         INT, "
            _sSQL &= "Category           INT, "
            _sSQL &= "Family             INT, "
            _sSQL &= "IdItem             INT, "
            _sSQL &= "Account            VARCHAR(100), "
            _sSQL &= "IdDp               INT, "
            _sSQL &= "IdJ1               INT, "
            _sSQL &= "IdJ2               INT, "
            _sSQL &= "IdJ3               INT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' CREATE TABLE aTm
            _i += 1 : RaiseEvent WayPoint(_i)
            ' None of these Id columns has a REFERENCES clause. Rows here are not removed by the
            ' aEm or aPy cascades and must be cleaned up separately.
            _sSQL = "CREATE TABLE aTm "
            _sSQL &= "(Id                INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdEm               INT, "
            _sSQL &= "IdPy               INT, "
            _sSQL &= "IdCoInc            INT, "
            _sSQL &= "IncType            INT, "
            _sSQL &= "EntryMode          INT, "
            _sSQL &= "Status             INT, "
            _sSQL &= "PunchIn            DATETIME, "
            _sSQL &= "PunchOut           DATETIME, "
            _sSQL &= "Hours              DECIMAL(12,4), "
            _sSQL &= "Rate               DECIMAL(12,6), "
            _sSQL &= "IdDp               INT, "
            _sSQL &= "IdJ1               INT, "
            _sSQL &= "IdJ2               INT, "
            _sSQL &= "IdJ3               INT)"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            'CREATE TABLE aProject
            _i += 1 : RaiseEvent WayPoint(_i)
            ' IdDpJb, IdCoDed_1, IdCoDed_2 and LastPayroll are plain INT with no foreign keys.
            _sSQL = "CREATE TABLE aProject "
            _sSQL &= "(Id                   INT IDENTITY PRIMARY KEY, "
            _sSQL &= "ListPosition          INT, "
            _sSQL &= "Contractor            INT, "
            _sSQL &= "Title                 VARCHAR(40), "
            _sSQL &= "Location              VARCHAR(40), "
            _sSQL &= "Contract              VARCHAR(40), "
            _sSQL &= "Records               INT, "
            _sSQL &= "IdDpJb                INT, "
            _sSQL &= "WorkClass             INT, "
            _sSQL &= "IncludeRace           BIT, "
            _sSQL &= "IncludeSex            BIT, "
            _sSQL &= "IdCoDed_1             INT, "
            _sSQL &= "IdCoDed_2             INT, "
            _sSQL &= "IncludeDedList        BIT, "
            _sSQL &= "LastPayroll           INT, "
            _sSQL &= "IncludeCertification  BIT, "
            _sSQL &= "FringeProgram         BIT, "
            _sSQL &= "FringeCash            BIT, "
            _sSQL &= "SignatoryName         VARCHAR(30), "
            _sSQL &= "SignatoryTitle        VARCHAR(30))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' create the Invoice from Company includes table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' IdMaster has no REFERENCES clause. The columns match aInItem except for IdIn and
            ' Description.
            _sSQL = "CREATE TABLE aInCoItem "
            _sSQL &= "(Id                 INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdMaster            INT, "
            _sSQL &= "ListPosition        INT, "
            _sSQL &= "Calculation         INT, "
            _sSQL &= "Quantity            DECIMAL(12,4), "
            _sSQL &= "Rate                DECIMAL(12,6), "
            _sSQL &= "Amount              DECIMAL(12,2), "
            _sSQL &= "IncludeIfZero       BIT, "
            _sSQL &= "IncludeQuantity     BIT, "
            _sSQL &= "IncludeRate         BIT, "
            _sSQL &= "ApplyAsCredit       BIT, "
            _sSQL &= "CanEditDescription  BIT, "
            _sSQL &= "ApplyToTotal        BIT) "
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' create table Invoice
            _i += 1 : RaiseEvent WayPoint(_i)
            ' Subtotal, Credit and Total use the two-decimal money shape, but no constraint ties
            ' Total to the other two.
            _sSQL = "CREATE TABLE aIn "
            _sSQL &= "(Id             INT IDENTITY PRIMARY KEY, "
            _sSQL &= "Status          INT, "
            _sSQL &= "ExternalNote    VARCHAR(166), "
            _sSQL &= "InvoiceNumber   VARCHAR(30), "
            _sSQL &= "Suffix          VARCHAR(20), "
            _sSQL &= "InvoiceDate     DATETIME, "
            _sSQL &= "BeginningDate   DATETIME, "
            _sSQL &= "EndingDate      DATETIME, "
            _sSQL &= "InvoicePeriod   VARCHAR(30), "
            _sSQL &= "IncludeTerms    BIT, "
            _sSQL &= "InvoiceTerms    VARCHAR(166), "
            _sSQL &= "IncludeMemo     BIT, "
            _sSQL &= "InvoiceMemo     VARCHAR(166), "
            _sSQL &= "Subtotal        DECIMAL(12,2), "
            _sSQL &= "Credit          DECIMAL(12,2), "
            _sSQL &= "Total           DECIMAL(12,2))"
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' create the Invoice items table
            _i += 1 : RaiseEvent WayPoint(_i)
            ' Item rows cascade from aIn. IdMaster is unchecked, as it is in aInCoItem.
            _sSQL = "CREATE TABLE aInItem "
            _sSQL &= "(Id                 INT IDENTITY PRIMARY KEY, "
            _sSQL &= "IdIn                INT REFERENCES aIn(Id) ON DELETE CASCADE, "
            _sSQL &= "IdMaster            INT, "
            _sSQL &= "ListPosition        INT, "
            _sSQL &= "Calculation         INT, "
            _sSQL &= "Description         VARCHAR(166), "
            _sSQL &= "Quantity            DECIMAL(12,4), "
            _sSQL &= "Rate                DECIMAL(12,6), "
            _sSQL &= "Amount              DECIMAL(12,2), "
            _sSQL &= "IncludeIfZero       BIT, "
            _sSQL &= "IncludeQuantity     BIT, "
            _sSQL &= "IncludeRate         BIT, "
            _sSQL &= "ApplyAsCredit       BIT, "
            _sSQL &= "CanEditDescription  BIT, "
            _sSQL &= "ApplyToTotal        BIT) "
            _cmd.CommandText = _sSQL
            _cmd.ExecuteNonQuery()

            ' Final step, which brings the counter to 71 on a complete run. It is raised only when
            ' every statement above succeeded.
            _i += 1 : RaiseEvent WayPoint(_i)
            Return True
        Catch exException As System.Exception
            ' The message box shows the full exception text, including the stack trace. The
            ' function then reports failure without undoing the tables already created.
            MsgBox(exException.ToString)
            Return False
        Finally
            ' The Finally block runs on both return paths, so the default cursor comes back even
            ' after the error message.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Function

#End Region

End Class
