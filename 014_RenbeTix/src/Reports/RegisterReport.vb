' Produces a check register over the accounts read by the first query in LoadRegisterData. For
' each account it runs one SQL query per switched-on kind of payroll, Form 1099, deposit and
' payment item, active and void, and turns every record read into an RpDataType row. A running sum
' of the active rows becomes a closing Total row for that account. After all accounts are read,
' the list is sorted by the comparer that the Shared meSortOption selects and is laid out as Page
' and Row elements; a page closes when the next body row would pass the layout's break position.
' RunReport and RunReportForDates gate that load on the layout permission captured at
' construction, then show, save or print, and WriteReportFile later reads the same Row elements
' back into a delimited text file.
Imports System.Xml
Imports System.Drawing.Printing
Imports RenbeTix

Namespace Reports
''' <summary>
''' Check register for the active, non-payable accounts marked InRegister, over the chosen date
''' range. LoadRegisterData builds Document and WriteReportFile exports it. Which row kinds appear
''' depends on report default settings read through ReadDefaultSetting.
''' </summary>
Friend Class RegisterReport
  Inherits ReportPrinterBase

  ''' <summary>
  ''' Stays Nothing until OpenReportDisplay first runs, so no ClickCreateFile event can reach
  ''' WriteReportFile before a file form exists. It is Protected, so a derived report shares the
  ''' same field.
  ''' </summary>
  Protected WithEvents bf_File As frmRxToFile

  ''' <summary>
  ''' One report row. LoadRegisterData adds one for each account header, transaction and account
  ''' total. The whole list is sorted once and only then written to the XML.
  ''' </summary>
  Private Structure RpDataType
    Implements IComparable
    ''' <summary>
    ''' This is the index of the account in alsAct, not its database Id, so the blocks keep the
    ''' ListPosition order of the account query.
    ''' </summary>
    Dim Account As Integer
    ''' <summary>
    ''' 1 = account header, 2 = transaction, 3 = account total. Every sort mode except Empty
    ''' compares it right after Account.
    ''' </summary>
    Dim Position As Integer
    ''' <summary>
    ''' Chooses the XML Line kind: eAll writes an Account row, eTotal a Total row, and any other
    ''' value a Data row.
    ''' </summary>
    Dim Source As Support.cEnum.RegisterSource
    Dim Id As Integer
    ''' <summary>
    ''' Holds the text "Yes", "No" or "N/A", not a flag. The XML and the export write it unchanged.
    ''' </summary>
    Dim Cleared As String
    ''' <summary>
    ''' Text, not a number. Depending on the row kind it holds a check number, "None", a
    ''' direct-deposit account, an EFTPS number, "EFTPS" or an empty string.
    ''' </summary>
    Dim Number As String
    ''' <summary>
    ''' Written to the XML as "True" or "False". WriteReportFile reads it back to wrap the amount.
    ''' </summary>
    Dim Void As Boolean
    ''' <summary>
    ''' Header and total rows leave this at the default Date value.
    ''' </summary>
    Dim PayDate As Date
    ''' <summary>
    ''' Also holds the account title on header rows and "Total" on total rows.
    ''' </summary>
    Dim Payee As String
    ''' <summary>
    ''' Decimal, so oTotal adds cents exactly.
    ''' </summary>
    Dim Amount As Decimal
    ''' <summary>
    ''' Both display text and a sort key. "Header" and "Total" mark the rows built here rather than
    ''' read from the database.
    ''' </summary>
    Dim Type As String

    ''' <summary>
    ''' Sort comparer for rcfReport. The mode comes from the Shared meSortOption, so
    ''' LoadRegisterData must set it before calling Sort, and the last value read governs every
    ''' later sort. Every mode compares Account first, so rows never move from one account block
    ''' into another.
    ''' </summary>
    Private Function icompare(ByVal obj As Object) As Integer Implements IComparable.CompareTo
      ' Unboxes the other operand. An object that is not an RpDataType throws InvalidCastException
      ' here.
      Dim btobj As RpDataType = obj
      ' For a meSortOption value that matches none of the four Cases, icompare keeps its default
      ' of 0. Every pair then reports equal, and List.Sort leaves the rows in no defined order.
      Select Case meSortOption
        Case Support.cEnum.RegisterSort.Date  'By date
          ' Within one account, Position 1 (header) always comes before 2 (transactions) and 3
          ' (total), whatever the other fields hold.
          If Me.Account > btobj.Account Then
            icompare = 1
          ElseIf Me.Account = btobj.Account Then
            If Me.Position > btobj.Position Then
              icompare = 1
            ElseIf Me.Position = btobj.Position Then
              ' Numbers compare as Long only when both sides are numeric, so "9" sorts before
              ' "10". "None", an empty Number, a direct-deposit account with letters, or a
              ' numeric/non-numeric pair go to the string branch, where "10" sorts before "9". A
              ' numeric Number must fit in a Long, or CLng throws and the whole Sort fails.
              If IsNumeric(Me.Number) And IsNumeric(btobj.Number) Then
                ' This Date mode puts Number ahead of PayDate. Two checks from different days
                ' order by their numbers, and PayDate only separates rows with equal numbers.
                If CLng(Me.Number) > CLng(btobj.Number) Then
                  ' Worked example: Number "1050" dated the 3rd against "1049" dated the 20th.
                  ' CLng gives 1050 > 1049, so the first row returns 1 and follows the second,
                  ' even though it is earlier in time.
                  icompare = 1
                ElseIf CLng(Me.Number) = CLng(btobj.Number) Then
                  ' Equal numbers can occur because payroll, Form 1099, deposit and payment checks
                  ' are read from separate tables. Two rows both numbered 1001 then order by
                  ' PayDate, and only after that by Type and Payee.
                  If Me.PayDate > btobj.PayDate Then
                    icompare = 1
                  ElseIf Me.PayDate = btobj.PayDate Then
                    ' Type is compared with the VB string operator and Payee with String.Compare,
                    ' which is culture-sensitive. The two comparisons need not agree on the same
                    ' pair of texts.
                    If Me.Type > btobj.Type Then
                      icompare = 1
                    ElseIf Me.Type = btobj.Type Then
                      ' The two-argument String.Compare uses the current culture and treats
                      ' Nothing as less than any text. Equal Payee text returns 0, which leaves
                      ' such rows in no fixed order.
                      icompare = String.Compare(Me.Payee, btobj.Payee)
                    Else
                      icompare = -1
                    End If
                  Else
                    icompare = -1
                  End If
                Else
                  icompare = -1
                End If
              Else
                ' Non-numeric Numbers compare with the VB string operators, so the order follows
                ' the project's Option Compare setting. Example: "123" against "None" compares as
                ' text, and digits come before letters.
                If Me.Number > btobj.Number Then
                  icompare = 1
                ElseIf Me.Number = btobj.Number Then
                  ' Equal text Numbers are common here, since every unnumbered check carries
                  ' "None". Those rows fall through to PayDate, so all "None" rows in one account
                  ' list by date, then by Type and Payee.
                  If Me.PayDate > btobj.PayDate Then
                    icompare = 1
                  ElseIf Me.PayDate = btobj.PayDate Then
                    If Me.Type > btobj.Type Then
                      icompare = 1
                    ElseIf Me.Type = btobj.Type Then
                      icompare = String.Compare(Me.Payee, btobj.Payee)
                    Else
                      icompare = -1
                    End If
                  Else
                    icompare = -1
                  End If
                Else
                  icompare = -1
                End If
              End If
            Else
              icompare = -1
            End If
          Else
            icompare = -1
          End If
        ' Type mode orders by account, position, row type text, pay date, then payee.
        Case Support.cEnum.RegisterSort.Type  'By type
          If Me.Account > btobj.Account Then
            icompare = 1
          ElseIf Me.Account = btobj.Account Then
            If Me.Position > btobj.Position Then
              icompare = 1
            ElseIf Me.Position = btobj.Position Then
              ' Type text decides before the date. With the Type strings LoadRegisterData writes,
              ' an account lists Deposit Check, Deposit Drct Dep, Deposit EFTPS, Form 1099 Check,
              ' Form 1099 Drct Dep, Payment Check, Payment Drct Dep, Payroll Check and Payroll
              ' Drct Dep in that order, each group by date. Either Option Compare setting gives
              ' this same order for these texts.
              If Me.Type > btobj.Type Then
                icompare = 1
              ElseIf Me.Type = btobj.Type Then
                If Me.PayDate > btobj.PayDate Then
                  icompare = 1
                ElseIf Me.PayDate = btobj.PayDate Then
                  ' Number takes no part in this mode, so two checks to the same payee on the same
                  ' day and of the same type compare equal, whatever their check numbers.
                  icompare = String.Compare(Me.Payee, btobj.Payee)
                Else
                  icompare = -1
                End If
              Else
                icompare = -1
              End If
            Else
              icompare = -1
            End If
          Else
            icompare = -1
          End If
        ' Position takes no part in this mode. Rows order only by account, pay date, type and
        ' payee.
        Case Support.cEnum.RegisterSort.Empty
          ' Header and Total rows keep the default Date, which is earlier than any real pay date,
          ' so in this mode both move to the top of their account. Type "Header" sorts before
          ' "Total", giving header, then total, then the transactions by date. A single account
          ' has no header, so its total comes first.
          If Me.Account > btobj.Account Then  'By date
            icompare = 1
          ElseIf Me.Account = btobj.Account Then
            If Me.PayDate > btobj.PayDate Then
              icompare = 1
            ElseIf Me.PayDate = btobj.PayDate Then
              If Me.Type > btobj.Type Then
                icompare = 1
              ElseIf Me.Type = btobj.Type Then
                icompare = String.Compare(Me.Payee, btobj.Payee)
              Else
                icompare = -1
              End If
            Else
              icompare = -1
            End If
          Else
            icompare = -1
          End If
        ' Payee mode: String.Compare on the name decides first, and only equal names go on to pay
        ' date and then type.
        Case Support.cEnum.RegisterSort.Payee  'By name
          If Me.Account > btobj.Account Then
            icompare = 1
          ElseIf Me.Account = btobj.Account Then
            If Me.Position > btobj.Position Then
              icompare = 1
            ElseIf Me.Position = btobj.Position Then
              ' The value is passed on unchanged in the Else branch below. List.Sort reads only
              ' its sign, so a result such as -5 works the same as -1.
              Dim I As Integer = String.Compare(Me.Payee, btobj.Payee)
              If I = 0 Then
                ' Only rows with identical payee text reach this date check. For example, two
                ' checks to one employee order by pay date, and then by Type.
                If Me.PayDate > btobj.PayDate Then
                  icompare = 1
                ElseIf Me.PayDate = btobj.PayDate Then
                  If Me.Type > btobj.Type Then
                    icompare = 1
                  ElseIf Me.Type = btobj.Type Then
                    ' Rows equal on every key return 0. List.Sort is not stable, so such rows can
                    ' come out in any order.
                    icompare = 0
                  Else
                    icompare = -1
                  End If
                Else
                  icompare = -1
                End If
              Else
                icompare = I
              End If
            Else
              icompare = -1
            End If
          Else
            icompare = -1
          End If
      End Select
    End Function
  End Structure

  ''' <summary>
  ''' Layout changes need the same permission that HasPermission checks. Without it, RunReport and
  ''' RunReportForDates skip the data load and call ResetReport instead.
  ''' </summary>
  Public Sub New()
    ' CheckRegister is the same identifier that every ReadDefaultSetting call in LoadRegisterData
    ' passes. OpenReportDisplay and WriteReportFile later hand it to the export form and to
    ' cRpFile.
    Identifier2 = Support.cEnum.RpIdentifier.CheckRegister
    ' ReportTitle takes the Shared msReportName, which is the same text GetReportTitle returns.
    ' The title on an instance therefore matches the one callers read without building an
    ' instance.
    ReportTitle = msReportName
    ' Read once here. Nothing in this class assigns CanChangeLayout again, so a permission granted
    ' or removed later has no effect on this instance until a new RegisterReport is built.
    CanChangeLayout = AppState.Session2.Permissions.Checked(meRequiredPermission)
    AllowableDates2 = Support.cEnum.RpAllowableDates.Month
    DefaultDates2 = Support.cEnum.RpDefaultDates.ThisMonth
    HasData2 = True
    ' HelpTopic and GetReportCode both use msProcedureName, so the help topic and the report code
    ' are the same text.
    HelpTopic = msProcedureName
    ApplyPrinterSettings(False, False, "**", 0)
  End Sub

  ''' <summary>
  ''' Shared fields are initialised before the first instance is built, so the constructor can read
  ''' them.
  ''' </summary>
  Private Shared msReportName As String = "Check Register Report"
  ''' <summary>
  ''' Shared, so a caller can get the title without building an instance. Building one would run the
  ''' constructor's permission check and printer setup.
  ''' </summary>
  Public Shared Function GetReportTitle() As String
    Return msReportName
  End Function

  ''' <summary>
  ''' The constructor's CanChangeLayout and HasPermission both test this one permission.
  ''' </summary>
  Private Shared meRequiredPermission As Support.cEnum.UserPermission = Support.cEnum.UserPermission.Checked
  ''' <summary>
  ''' Reads the session permission at the moment of the call. On an instance built earlier, the
  ''' result can therefore differ from that instance's CanChangeLayout.
  ''' </summary>
  Public Shared Function HasPermission() As Boolean
    Return AppState.Session2.Permissions.Checked(meRequiredPermission)
  End Function

  Private Shared msProcedureName As String = "RpPD_Register"
  ''' <summary>
  ''' Returns the same text that the constructor stores in HelpTopic.
  ''' </summary>
  Public Shared Function GetReportCode() As String
    Return msProcedureName
  End Function

  ''' <summary>
  ''' Shared so the nested structure's comparer can read it. It is set from the saved "Sort Option"
  ''' at the start of every LoadRegisterData.
  ''' </summary>
  Private Shared meSortOption As Support.cEnum.RegisterSort

  ''' <summary>
  ''' Without layout permission there is no date prompt and no data load. Cancelling the prompt pops
  ''' the form stack and shows no window.
  ''' </summary>
  Public Sub RunReport()
    If Not CanChangeLayout Then
      ResetReport()
      ShowDisplayWindow(True)
    Else
      ' Only a DialogResult of OK loads data; Cancel or any other result takes the Pop branch. The
      ' queries in LoadRegisterData read their range from DateStart2 and DateEnd2, not from a
      ' parameter, so the load must follow the prompt.
      If PromptDates("") = System.Windows.Forms.DialogResult.OK Then
        ' The load runs before ShowDisplayWindow, so the window opens on a Document that already
        ' holds the ReportData element.
        LoadRegisterData()
        ShowDisplayWindow(True)
      Else
        AppState.Session2.FormStack.Pop()
      End If
    End If
  End Sub

  ''' <summary>
  ''' DisplayReport True saves the report and False prints it. The given dates, filter and printer
  ''' settings apply only when the user may change the layout.
  ''' </summary>
  Public Sub RunReportForDates(ByVal startDate As Date, ByVal endDate As Date, _
   ByVal rptFilter As String, ByVal prtSttngs As PrinterSettings, ByVal DisplayReport As Boolean)
    If Not CanChangeLayout Then
      ResetReport()
    Else
      ' Runs before LoadRegisterData. Those queries take their range from DateStart2 and DateEnd2
      ' rather than directly from startDate and endDate, so this order must be kept.
      SetDatesAndPrinter(startDate, endDate, rptFilter, prtSttngs)
      LoadRegisterData()
    End If
    ' The save or print runs after either branch. A caller without layout permission therefore
    ' still gets output, built from whatever ResetReport leaves rather than from the given dates.
    If DisplayReport Then
      SaveReport()
    Else
      PrintReport()
    End If
  End Sub

  ''' <summary>
  ''' Builds Document: one ReportData element holding pages of Row elements. Each row has Line,
  ''' Cleared, Number, PayDate, Payee, Type and Void attributes, and its amount as inner text.
  ''' WriteReportFile reads every one of these attributes, so each row kind must set all of them.
  ''' </summary>
  Public Sub LoadRegisterData()
    Dim dr As OleDb.OleDbDataReader
    ' Read once before the account loop, so the setting applies to every payroll and Form 1099
    ' direct-deposit row of the run. Deposit and payment direct-deposit rows do not consult it.
    Dim boIncludeDDNum As Boolean
    ' Rows from all accounts go into this one list in the order the queries return them. The
    ' single Sort after the account loop decides the printed order.
    Dim rcfReport As New List(Of RpDataType)
    ' Name layout that FormatName uses for employee and contractor payees. Deposit and payment
    ' payees come from the Payee column as entered.
    Dim iViewBy As Support.cEnum.FormatName = AppState.Session2.CompanyFormats.GetSetting("Check Options", "Payroll Name Format", Support.cEnum.FormatName.eFirstMiddleInitialLast)

    ' The setting text "1" or "0" converts through CBool. It defaults to showing the account.
    boIncludeDDNum = CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Include DD Account", "1"))
    ' Must be set before rcfReport.Sort, which reads it through the structure's comparer.
    meSortOption = ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Sort Option", Support.cEnum.RegisterSort.Date)

    ' An enum member joined into the SQL with & becomes its underlying number, so Status and
    ' RecordType are compared with integers, not with names.
    With AppState.Session2.CompanyFormats.Cmd
      ' Active accounts that are not payable and have InRegister set, in ListPosition order. That
      ' order becomes the report order because the loop index is stored as Account.
      .CommandText = "SELECT Id, Title, InRegister " & _
       "FROM aCkAct WHERE Status = " & Support.cEnum.Status.Active & _
       " AND RecordType <> " & Support.cEnum.AccountType.ePayable & _
       " AND InRegister <> 0 ORDER BY ListPosition"
    End With
    ' Uses the shared company command. Every reader opened below is closed before the next
    ' ExecuteReader, because an OleDb command cannot execute again while its reader is still open.
    dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
    ' With an empty alsAct the account loop never runs. rcfReport stays empty, no Total row is
    ' made, and the XML gets a single empty page 1.
    Dim alsAct As New List(Of cListItem)
    Do While dr.Read
      ' CBool maps any non-zero InRegister to True, the same test as the SQL's InRegister <> 0, so
      ' each account the query returns is added.
      If CBool(dr("InRegister")) Then
        ' Later code reads Display as the header row's title and Id as the IdCkAct filter in every
        ' transaction query of this account's pass.
        alsAct.Add(New cListItem(CStr(dr("Title")), CInt(dr("Id"))))
      End If
    Loop
    dr.Close()
    Dim datTransaction As RpDataType
    Dim sSql As String
    Dim sSql2 As String
    ' Reset to 0 at the start of each account. Each active row adds to it, including zero and
    ' negative ones, and no void row does. Example: a 300.00 check, a 900.00 payroll direct
    ' deposit and a voided 150.00 check give a total of 1200.00.
    Dim oTotal As Decimal
    ' Each account is gathered completely, header through total, before the next one starts.
    For iAct As Integer = 0 To alsAct.Count - 1
      'Account row
      oTotal = 0
      ' The header row is added only when more than one account is listed. A single account gets
      ' data and total rows with no header.
      If alsAct.Count > 1 Then
        ' A count above 1 means at least two accounts. The header takes its title from Display and
        ' gets no PayDate, Number or Cleared, because the XML step writes empty attributes for
        ' header rows anyway.
        datTransaction = New RpDataType
        datTransaction.Type = "Header"
        datTransaction.Account = iAct
        datTransaction.Position = 1
        datTransaction.Source = Support.cEnum.RegisterSource.eAll
        datTransaction.Payee = alsAct(iAct).Display
        rcfReport.Add(datTransaction)
      End If
      '------------------------------------------------------>Checks
      If AppState.Session2.CompanyFormats.GetSetting("Reports:PD_Register", "Payroll:Act", "1") Then
        ' Dates go in as #...# literals, the Access SQL date syntax, written month first by
        ' cGen.SqlDate. BETWEEN includes both end dates.
        sSql = "SELECT aPy.Id, Cleared, PayDate, CheckNumber, NetPay, DDAmount, Prefix, FirstName, MiddleName, LastName, Suffix FROM " & _
         "aEm INNER JOIN aPy " & _
         "ON aEm.Id = aPy.IdEm WHERE aPy.Status = " & Support.cEnum.Status.Active & _
         " AND PayDate BETWEEN #" & Support.cGen.SqlDate(DateStart2) & "# AND #" & Support.cGen.SqlDate(DateEnd2) & "# " & _
         "AND aPy.IdCkAct = " & alsAct(iAct).Id & " "
        ' CheckNumber >= 0 selects numbered checks and the NoNum branch takes CheckNumber = -1.
        ' Payroll rows with any other negative number are selected by neither.
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Act:Num", "1")) Then
          ' sSql2 is rebuilt from sSql at the start of each Num or NoNum branch, so the
          ' check-number filters never stack. Each SQL fragment ends with a space so that the next
          ' AND stays a separate word.
          sSql2 = sSql + "AND CheckNumber >= 0 "
          ' The three sign switches read separate settings. With the defaults (Plus on, Zero and
          ' Minus off), only checks with money left after direct deposit are listed.
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Act:Num:Plus", "1")) Then
            ' The Plus, Zero and Minus queries split rows on the sign of NetPay - DDAmount, so no
            ' row is read twice. Example: NetPay 1200.00 with DDAmount 900.00 lists a 300.00
            ' check. The deposit itself appears only through the aPyDD rows below.
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount > 0 "
            ' Runs the CommandText set just above. That text, built on sSql2, carries the account,
            ' date range, status, check-number and sign filters together.
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              ' CBool throws on DBNull, as do CStr, CDec and CDate below. Every column read in
              ' these loops must hold a value.
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              ' CStr of the numeric column gives plain digits, so 1042 becomes "1042". IsNumeric
              ' accepts that text, so Date mode compares these rows as Long values.
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              ' FormatName arranges the five name parts in the layout read into iViewBy once per
              ' run. The same call builds the payee text for every payroll and Form 1099 row in
              ' this method.
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              ' The listed amount is the part of net pay paid by check. For example, NetPay
              ' 1000.00 with DDAmount 1000.00 gives 0.00, which the sign filters route to the Zero
              ' branch instead of this one.
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payroll Check"
              rcfReport.Add(datTransaction)
              ' The row already holds this same Amount, so the account's Total row equals the sum
              ' of the active rows listed for it.
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          ' Zero and negative payroll checks get Cleared "N/A" instead of the stored flag. By
          ' default they are not listed.
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Act:Num:Zero", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payroll Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          ' Example: NetPay 500.00 against DDAmount 520.00 gives a -20.00 check row, and adding it
          ' lowers oTotal by 20.00.
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Act:Num:Minus", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount < 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payroll Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
        End If
        ' Checks stored with CheckNumber = -1 show "None" as Number and compare as text in Date
        ' mode.
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Act:NoNum", "1")) Then
          ' CheckNumber = -1 marks an unnumbered check. The sign switches repeat here with their
          ' own settings, and again Plus defaults on while Zero and Minus default off.
          sSql2 = sSql + "AND CheckNumber = -1 "
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Act:NoNum:Plus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount > 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              ' Positive unnumbered checks keep the stored Cleared flag. The Zero and Minus
              ' branches below write "N/A", like their numbered counterparts.
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = "None"
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payroll Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Act:NoNum:Zero", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = "None"
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payroll Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Act:NoNum:Minus", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount < 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = "None"
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payroll Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
        End If

        '------------------------------------------------------------->PD_DD
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Act:DD", "1")) Then
          ' Joins pay records to their aPyDD lines, so one pay record can produce several rows
          ' here, one for each line with Amount > 0. The status, date and account filters apply to
          ' the parent aPy record.
          sSql = "SELECT aPyDD.Id, PayDate, aPyDD.Cleared, Account, Amount, Prefix, FirstName, MiddleName, LastName, Suffix FROM " & _
           "(aEm INNER JOIN aPy " & _
           "ON aEm.Id = aPy.IdEm) INNER JOIN aPyDD " & _
           "ON aPy.Id = aPyDD.IdPy WHERE aPy.Status = " & Support.cEnum.Status.Active & _
           " AND PayDate BETWEEN #" & Support.cGen.SqlDate(DateStart2) & "# AND #" & Support.cGen.SqlDate(DateEnd2) & "# " & _
           "AND aPy.IdCkAct = " & alsAct(iAct).Id & " AND Amount > 0 "
          ' Processed lines default on and unprocessed lines default off. By default, therefore, a
          ' direct deposit is listed only once its IsProcessed value is non-zero.
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Act:DD:Proc", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql + "AND IsProcessed <> 0"
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyDD
              ' This Cleared is aPyDD.Cleared, the column the SELECT names, not the pay record's
              ' flag, so each direct-deposit line carries its own cleared state.
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              ' With "Include DD Account" off, Number is empty, and Date mode then compares it as
              ' text.
              If boIncludeDDNum Then
                datTransaction.Number = CStr(dr.Item("Account"))
              Else
                datTransaction.Number = ""
              End If
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              ' Uses the deposit line's own Amount, not NetPay - DDAmount. For example, a line of
              ' 450.00 lists 450.00 however the pay record's net pay is split.
              datTransaction.Amount = CDec(dr.Item("Amount"))
              datTransaction.Type = "Payroll Drct Dep"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          ' Unprocessed lines come from a separate query with IsProcessed = 0. The two filters
          ' exclude each other, so turning on both switches lists each line once.
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Act:DD:NotProc", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql + "AND IsProcessed = 0"
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyDD
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              If boIncludeDDNum Then
                datTransaction.Number = CStr(dr.Item("Account"))
              Else
                datTransaction.Number = ""
              End If
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("Amount"))
              datTransaction.Type = "Payroll Drct Dep"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
        End If
      End If
      '----------------------------------------->>>>VOID
      If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Void", "1")) Then
        ' Same SELECT as the active payroll query, but with Status Void. Rows built in this block
        ' set Void True and skip oTotal, so they appear in the register without changing the
        ' account total.
        sSql = "SELECT aPy.Id, Cleared, PayDate, CheckNumber, NetPay, DDAmount, Prefix, FirstName, MiddleName, LastName, Suffix FROM " & _
         "aEm INNER JOIN aPy " & _
         "ON aEm.Id = aPy.IdEm WHERE aPy.Status = " & Support.cEnum.Status.Void & _
         " AND PayDate BETWEEN #" & Support.cGen.SqlDate(DateStart2) & "# AND #" & Support.cGen.SqlDate(DateEnd2) & "# " & _
         "AND aPy.IdCkAct = " & alsAct(iAct).Id & " "
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Void:Num", "1")) Then
          sSql2 = sSql + "AND CheckNumber >= 0 "
          ' The void sign switches default on for all three signs, unlike the active branches, so
          ' a voided check is listed by default whatever its remaining amount.
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Void:Num:Plus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount > 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              ' Void payroll rows get "N/A" whatever the stored Cleared value, so this block never
              ' reads the Cleared column.
              datTransaction.Cleared = "N/A"
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              ' The amount still uses NetPay - DDAmount. A voided 300.00 check lists 300.00; the
              ' export shows it wrapped as void, and it is absent from the account total.
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payroll Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Void:Num:Zero", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payroll Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Void:Num:Minus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount < 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payroll Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
        End If
        ' CheckNumber = -1 again selects unnumbered checks, here void ones. sSql2 is rebuilt from
        ' the void sSql, so the numbered filter above does not carry over.
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Void:NoNum", "1")) Then
          sSql2 = sSql + "AND CheckNumber = -1 "
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Void:NoNum:Plus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount > 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = "None"
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payroll Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Void:NoNum:Zero", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = "None"
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payroll Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Void:NoNum:Minus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount < 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = "None"
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payroll Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
        End If
        ' For voided payroll direct deposits both IsProcessed options default to on, and neither
        ' adds to oTotal.
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Void:DD", "1")) Then
          ' Differs from the active direct-deposit query only in Status Void. Amount > 0 still
          ' drops empty lines, and each remaining aPyDD line is its own row.
          sSql = "SELECT aPyDD.Id, PayDate, aPyDD.Cleared, Account, Amount, Prefix, FirstName, MiddleName, LastName, Suffix FROM " & _
           "(aEm INNER JOIN aPy " & _
           "ON aEm.Id = aPy.IdEm) INNER JOIN aPyDD " & _
           "ON aPy.Id = aPyDD.IdPy WHERE aPy.Status = " & Support.cEnum.Status.Void & _
           " AND PayDate BETWEEN #" & Support.cGen.SqlDate(DateStart2) & "# AND #" & Support.cGen.SqlDate(DateEnd2) & "# " & _
           "AND aPy.IdCkAct = " & alsAct(iAct).Id & " AND Amount > 0 "
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Void:DD:Proc", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql + "AND IsProcessed <> 0"
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyDD
              ' As with void checks, Cleared is fixed to "N/A" and no amount reaches oTotal.
              datTransaction.Cleared = "N/A"
              If boIncludeDDNum Then
                datTransaction.Number = CStr(dr.Item("Account"))
              Else
                datTransaction.Number = ""
              End If
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("Amount"))
              datTransaction.Type = "Payroll Drct Dep"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payroll:Void:DD:NotProc", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql + "AND IsProcessed = 0"
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyDD
              datTransaction.Cleared = "N/A"
              If boIncludeDDNum Then
                datTransaction.Number = CStr(dr.Item("Account"))
              Else
                datTransaction.Number = ""
              End If
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("Amount"))
              datTransaction.Type = "Payroll Drct Dep"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
        End If
      End If
      '---------------------------------------------------------------->>Form 1099
      If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Act", "1")) Then
        ' Same pattern as the payroll block, but for aPa records joined to aRc. The rows keep the
        ' ePyChk source, so the XML writes them as plain Data rows, and only the Type text "Form
        ' 1099 Check" sets them apart from payroll checks.
        sSql = "SELECT aPa.Id, Cleared, PayDate, CheckNumber, NetPay, DDAmount, Prefix, FirstName, MiddleName, LastName, Suffix FROM " & _
         "aRc INNER JOIN aPa " & _
         "ON aRc.Id = aPa.IdRc WHERE aPa.Status = " & Support.cEnum.Status.Active & _
         " AND PayDate BETWEEN #" & Support.cGen.SqlDate(DateStart2) & "# AND #" & Support.cGen.SqlDate(DateEnd2) & "# " & _
         "AND aPa.IdCkAct = " & alsAct(iAct).Id & " "
        ' Defaults match the payroll block: numbered and unnumbered on, Plus on, Zero and Minus
        ' off.
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Act:Num", "1")) Then
          sSql2 = sSql + "AND CheckNumber >= 0 "
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Act:Num:Plus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount > 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              ' NetPay - DDAmount again gives the check part. For example, NetPay 2000.00 with
              ' DDAmount 2000.00 lists 0.00 and falls to the Zero branch.
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Form 1099 Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Act:Num:Zero", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Form 1099 Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Act:Num:Minus", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount < 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Form 1099 Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
        End If
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Act:NoNum", "1")) Then
          sSql2 = sSql + "AND CheckNumber = -1 "
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Act:NoNum:Plus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount > 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = "None"
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Form 1099 Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Act:NoNum:Zero", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = "None"
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Form 1099 Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Act:NoNum:Minus", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount < 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = "None"
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Form 1099 Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
        End If
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Act:DD", "1")) Then
          ' Each aPaDD line with Amount > 0 becomes its own row. A Form 1099 payment split over
          ' two accounts therefore lists two direct-deposit rows.
          sSql = "SELECT aPaDD.Id, aPa.PayDate, aPaDD.Cleared, aPaDD.Account, aPaDD.Amount, Prefix, FirstName, MiddleName, LastName, Suffix FROM " & _
           "(aRc INNER JOIN aPa " & _
           "ON aRc.Id = aPa.IdRc) INNER JOIN aPaDD " & _
           "ON aPa.Id = aPaDD.IdPa WHERE aPa.Status = " & Support.cEnum.Status.Active & _
           " AND PayDate BETWEEN #" & Support.cGen.SqlDate(DateStart2) & "# AND #" & Support.cGen.SqlDate(DateEnd2) & "# " & _
           "AND aPa.IdCkAct = " & alsAct(iAct).Id & " AND Amount > 0 "
          ' Processed lines default on and unprocessed lines off, matching the payroll
          ' direct-deposit defaults.
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Act:DD:Proc", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql + "AND IsProcessed <> 0"
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyDD
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              If boIncludeDDNum Then
                datTransaction.Number = CStr(dr.Item("Account"))
              Else
                datTransaction.Number = ""
              End If
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("Amount"))
              datTransaction.Type = "Form 1099 Drct Dep"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Act:DD:NotProc", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql + "AND IsProcessed = 0"
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyDD
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              If boIncludeDDNum Then
                datTransaction.Number = CStr(dr.Item("Account"))
              Else
                datTransaction.Number = ""
              End If
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("Amount"))
              datTransaction.Type = "Form 1099 Drct Dep"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
        End If
      End If
      '----------------------------------------->>>>VOID1099
      If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Void", "1")) Then
        ' Voided Form 1099 records use the same filters with Status Void. All sign switches
        ' default on, Cleared is fixed to "N/A", and nothing is added to oTotal.
        sSql = "SELECT aPa.Id, Cleared, PayDate, CheckNumber, NetPay, DDAmount, Prefix, FirstName, MiddleName, LastName, Suffix FROM " & _
         "aRc INNER JOIN aPa " & _
         "ON aRc.Id = aPa.IdRc WHERE aPa.Status = " & Support.cEnum.Status.Void & _
         " AND PayDate BETWEEN #" & Support.cGen.SqlDate(DateStart2) & "# AND #" & Support.cGen.SqlDate(DateEnd2) & "# " & _
         "AND aPa.IdCkAct = " & alsAct(iAct).Id & " "
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Void:Num", "1")) Then
          sSql2 = sSql + "AND CheckNumber >= 0 "
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Void:Num:Plus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount > 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Form 1099 Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Void:Num:Zero", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Form 1099 Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Void:Num:Minus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount < 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Form 1099 Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
        End If
        ' Unnumbered void Form 1099 checks show "None" and "N/A", the same values as unnumbered
        ' void payroll checks, so only Type separates the two in the output.
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Void:NoNum", "1")) Then
          sSql2 = sSql + "AND CheckNumber = -1 "
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Void:NoNum:Plus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount > 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = "None"
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Form 1099 Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Void:NoNum:Zero", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = "None"
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Form 1099 Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Void:NoNum:Minus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND NetPay - DDAmount < 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyChk
              datTransaction.Cleared = "N/A"
              datTransaction.Number = "None"
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("NetPay")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Form 1099 Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
        End If
        ' Same join as the active Form 1099 direct-deposit query, but with Status Void. Each aPaDD
        ' line with Amount > 0 is still listed separately.
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Void:DD", "1")) Then
          sSql = "SELECT aPaDD.Id, aPa.PayDate, aPaDD.Cleared, aPaDD.Account, aPaDD.Amount, Prefix, FirstName, MiddleName, LastName, Suffix FROM " & _
           "(aRc INNER JOIN aPa " & _
           "ON aRc.Id = aPa.IdRc) INNER JOIN aPaDD " & _
           "ON aPa.Id = aPaDD.IdPa WHERE aPa.Status = " & Support.cEnum.Status.Void & _
           " AND PayDate BETWEEN #" & Support.cGen.SqlDate(DateStart2) & "# AND #" & Support.cGen.SqlDate(DateEnd2) & "# " & _
           "AND aPa.IdCkAct = " & alsAct(iAct).Id & " AND Amount > 0 "
          ' Processed void Form 1099 lines default on.
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Void:DD:Proc", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql + "AND IsProcessed <> 0"
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyDD
              datTransaction.Cleared = "N/A"
              If boIncludeDDNum Then
                datTransaction.Number = CStr(dr.Item("Account"))
              Else
                datTransaction.Number = ""
              End If
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("Amount"))
              datTransaction.Type = "Form 1099 Drct Dep"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          ' Defaults to "0", whereas the payroll void unprocessed switch defaults to "1".
          ' Unprocessed void Form 1099 lines therefore stay hidden unless this setting is turned
          ' on.
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "1099:Void:DD:NotProc", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql + "AND IsProcessed = 0"
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePyDD
              datTransaction.Cleared = "N/A"
              If boIncludeDDNum Then
                datTransaction.Number = CStr(dr.Item("Account"))
              Else
                datTransaction.Number = ""
              End If
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("PayDate"))
              datTransaction.Payee = Support.cGen.FormatName(iViewBy, CStr(dr.Item("FirstName")), CStr(dr.Item("MiddleName")), _
               CStr(dr.Item("LastName")), CStr(dr.Item("Prefix")), CStr(dr.Item("Suffix")))
              datTransaction.Amount = CDec(dr.Item("Amount"))
              datTransaction.Type = "Form 1099 Drct Dep"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
        End If
      End If
      '----------------------------------------------------Deposits
      If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Act", "1")) Then
        ' Reads aPmt records with TaxDed = Deposit, joined to aCoDpo for the Title used when Payee
        ' is blank. DateOfPayment takes the place of PayDate, and the SELECT brings in the EFTPS
        ' and direct-deposit columns that the branches below need.
        sSql = "SELECT aPmt.Id, Cleared, DateOfPayment, CheckNumber, PaymentAmount, aPmt.DDIsActive, aPmt.DDAccount, DDAmount, DDCleared, EFTPSIsActive, EFTPSNumber, EFTPSAmount, EFTPSCleared, Title, Payee FROM " & _
         "aCoDpo INNER JOIN aPmt " & _
         "ON aCoDpo.Id = aPmt.IdCoDpo WHERE aPmt.Status = " & Support.cEnum.Status.Active & _
         " AND TaxDed = " & Support.cEnum.PaymentType.Deposit & " AND DateOfPayment BETWEEN #" & Support.cGen.SqlDate(DateStart2) & "# AND #" & Support.cGen.SqlDate(DateEnd2) & "# " & _
         "AND aPmt.IdCkAct = " & alsAct(iAct).Id & " "
        ' Defaults follow the payroll pattern: numbered and unnumbered on, Plus on, Zero and Minus
        ' off.
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Act:Num", "1")) Then
          sSql2 = sSql + "AND CheckNumber >= 0 "
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Act:Num:Plus", "1")) Then
            ' The check line carries what remains after the EFTPS and direct-deposit parts.
            ' Example: PaymentAmount 5000.00, EFTPSAmount 3000.00 and DDAmount 500.00 list a
            ' 1500.00 check. Zero and negative deposit lines keep the stored Cleared flag instead
            ' of "N/A".
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - EFTPSAmount - DDAmount > 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              ' Source eCm marks a deposit check. Like the other transaction sources, it falls to
              ' the Data case when the XML is written.
              datTransaction.Source = Support.cEnum.RegisterSource.eCm
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              ' A blank Payee falls back to the agency Title in square brackets. Trim only decides
              ' the fallback; a non-blank Payee is shown untrimmed.
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("EFTPSAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Deposit Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Act:Num:Zero", "0")) Then
            ' The Zero filter subtracts both EFTPSAmount and DDAmount, the same formula these rows
            ' use for Amount, so each row listed from this query shows 0.00.
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - EFTPSAmount - DDAmount = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.eCm
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("EFTPSAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Deposit Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Act:Num:Minus", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - EFTPSAmount - DDAmount < 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.eCm
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("EFTPSAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Deposit Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
        End If
        ' Unnumbered deposits repeat the three sign branches with "None" as Number, and their
        ' amount is still PaymentAmount - EFTPSAmount - DDAmount. For example, 1000.00 with
        ' 1000.00 EFTPS gives 0.00, which is listed only when the Zero switch is on.
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Act:NoNum", "1")) Then
          sSql2 = sSql + "AND CheckNumber = -1 "
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Act:NoNum:Plus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - EFTPSAmount - DDAmount > 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.eCm
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = "None"
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("EFTPSAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Deposit Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Act:NoNum:Zero", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - EFTPSAmount - DDAmount = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.eCm
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = "None"
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("EFTPSAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Deposit Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Act:NoNum:Minus", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - EFTPSAmount - DDAmount < 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.eCm
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = "None"
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("EFTPSAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Deposit Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
        End If

        '------------------------------------------------------------------only if EFT
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Act:EFTPS", "1")) Then
          ' Only CheckNumber -2 rows with EFTPSAmount > 0 reach this branch, and the query is
          ' built on sSql rather than sSql2, so no earlier check-number filter applies. A numbered
          ' deposit's EFTPS part shows only as the amount subtracted from its check row.
          AppState.Session2.CompanyFormats.Cmd.CommandText = sSql + "AND CheckNumber = -2 AND EFTPSAmount > 0 "
          dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
          Do While dr.Read
            datTransaction = New RpDataType
            datTransaction.Account = iAct
            datTransaction.Position = 2
            datTransaction.Source = Support.cEnum.RegisterSource.eCmDpoEftps
            ' Cleared comes from EFTPSCleared and Number from EFTPSNumber, so the EFTPS row clears
            ' and sorts apart from the check fields of the same record.
            If CBool(dr.Item("EFTPSCleared")) Then
              datTransaction.Cleared = "Yes"
            Else
              datTransaction.Cleared = "No"
            End If
            datTransaction.Number = CStr(dr.Item("EFTPSNumber"))
            datTransaction.Void = False
            datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
            If Trim(CStr(dr.Item("Payee"))) <> "" Then
              datTransaction.Payee = CStr(dr.Item("Payee"))
            Else
              datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
            End If
            ' Only the EFTPS amount is listed. For example, a -2 deposit with EFTPSAmount 3000.00
            ' lists 3000.00 and adds it to oTotal.
            datTransaction.Amount = CDec(dr.Item("EFTPSAmount"))
            datTransaction.Type = "Deposit EFTPS"
            rcfReport.Add(datTransaction)
            oTotal += datTransaction.Amount
          Loop
          dr.Close()
        End If
        '-------------------------------------------------------------------only if DD
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Act:DD", "1")) Then
          ' The direct-deposit branches add no check-number filter. Numbered, unnumbered and -2
          ' deposits therefore all list a direct-deposit row when DDAmount > 0.
          sSql2 = sSql
          ' Deposit direct deposits default the opposite way from payroll: processed off,
          ' unprocessed on.
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Act:DD:Proc", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND DDAmount > 0 AND DDIsProcessed <> 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.eCmDpoDD
              ' Cleared comes from the payment row's Cleared column, so this direct-deposit row
              ' shows the same cleared state as the record's check row.
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              ' Number is DDAccount whatever Include DD Account says. That setting is read only
              ' for the payroll and Form 1099 direct-deposit rows.
              datTransaction.Number = CStr(dr.Item("DDAccount"))
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              ' Amount is the record's whole DDAmount. The processed and unprocessed filters
              ' exclude each other, so a deposit gives at most one direct-deposit row.
              datTransaction.Amount = CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Deposit Drct Dep"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Act:DD:NotProc", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql + "AND DDAmount > 0 AND DDIsProcessed = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.eCmDpoDD
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = CStr(dr.Item("DDAccount"))
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Deposit Drct Dep"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
        End If
      End If
      '------------------------------------------------------------VOID Deposits
      If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Void", "1")) Then
        ' Voided deposits: every sign switch defaults on, the stored Cleared flag is kept rather
        ' than "N/A", and no row adds to oTotal.
        sSql = "SELECT aPmt.Id, Cleared, DateOfPayment, CheckNumber, PaymentAmount, aPmt.DDIsActive, aPmt.DDAccount, DDAmount, DDCleared, EFTPSIsActive, EFTPSNumber, EFTPSAmount, EFTPSCleared, Title, Payee FROM " & _
         "aCoDpo INNER JOIN aPmt " & _
         "ON aCoDpo.Id = aPmt.IdCoDpo WHERE aPmt.Status = " & Support.cEnum.Status.Void & _
         " AND TaxDed = " & Support.cEnum.PaymentType.Deposit & " AND DateOfPayment BETWEEN #" & Support.cGen.SqlDate(DateStart2) & "# AND #" & Support.cGen.SqlDate(DateEnd2) & "# " & _
         "AND aPmt.IdCkAct = " & alsAct(iAct).Id & " "
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Void:Num", "1")) Then
          sSql2 = sSql + "AND CheckNumber >= 0 "
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Void:Num:Plus", "1")) Then
            ' The void sign split and amount use PaymentAmount - EFTPSAmount without DDAmount. For
            ' example, 5000.00 with 3000.00 EFTPS and 500.00 direct deposit lists 2000.00 here,
            ' where the active branch would list 1500.00.
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - EFTPSAmount > 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.eCm
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("EFTPSAmount"))
              datTransaction.Type = "Deposit Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Void:Num:Zero", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - EFTPSAmount = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.eCm
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("EFTPSAmount"))
              datTransaction.Type = "Deposit Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Void:Num:Minus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - EFTPSAmount < 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.eCm
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("EFTPSAmount"))
              datTransaction.Type = "Deposit Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
        End If
        ' Unnumbered void deposits use the same PaymentAmount - EFTPSAmount split and show "None"
        ' as Number, so in Date mode they order among themselves by date.
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Void:NoNum", "1")) Then
          sSql2 = sSql + "AND CheckNumber = -1 "
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Void:NoNum:Plus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - EFTPSAmount > 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.eCm
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = "None"
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("EFTPSAmount"))
              datTransaction.Type = "Deposit Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Void:NoNum:Zero", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - EFTPSAmount = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.eCm
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = "None"
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("EFTPSAmount"))
              datTransaction.Type = "Deposit Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Void:NoNum:Minus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - EFTPSAmount < 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.eCm
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = "None"
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("EFTPSAmount"))
              datTransaction.Type = "Deposit Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
        End If

        '------------------------------------------------------------------only if EFT
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Deposit:Void:EFTPS", "1")) Then
          ' Void EFTPS deposits need only CheckNumber -2, with no EFTPSAmount filter, so a -2
          ' record with EFTPSAmount 0 lists a 0.00 row. Number is the fixed text "EFTPS" rather
          ' than the stored EFTPSNumber.
          AppState.Session2.CompanyFormats.Cmd.CommandText = sSql & "AND CheckNumber = -2 "
          dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
          Do While dr.Read
            datTransaction = New RpDataType
            datTransaction.Account = iAct
            datTransaction.Position = 2
            datTransaction.Source = Support.cEnum.RegisterSource.eCmDpoEftps
            If CBool(dr.Item("EFTPSCleared")) Then
              datTransaction.Cleared = "Yes"
            Else
              datTransaction.Cleared = "No"
            End If
            datTransaction.Number = "EFTPS"
            datTransaction.Void = True
            datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
            If Trim(CStr(dr.Item("Payee"))) <> "" Then
              datTransaction.Payee = CStr(dr.Item("Payee"))
            Else
              datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
            End If
            datTransaction.Amount = CDec(dr.Item("EFTPSAmount"))
            datTransaction.Type = "Deposit EFTPS"
            rcfReport.Add(datTransaction)
          Loop
          dr.Close()
        End If

      End If

      '------------------------------------------------------------------Payments
      If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Act", "1")) Then
        ' Same aPmt query as for deposits, but with TaxDed = Payment. Payment rows subtract only
        ' DDAmount, so any EFTPSAmount stays inside the check amount. For example, PaymentAmount
        ' 800.00 with DDAmount 200.00 lists 600.00.
        sSql = "SELECT aPmt.Id, Cleared, DateOfPayment, CheckNumber, PaymentAmount, aPmt.DDIsActive, aPmt.DDAccount, DDAmount, DDCleared, EFTPSIsActive, EFTPSNumber, EFTPSAmount, EFTPSCleared, Title, Payee FROM " & _
         "aCoDpo INNER JOIN aPmt " & _
         "ON aCoDpo.Id = aPmt.IdCoDpo WHERE aPmt.Status = " & Support.cEnum.Status.Active & _
         " AND TaxDed = " & Support.cEnum.PaymentType.Payment & " AND DateOfPayment BETWEEN #" & Support.cGen.SqlDate(DateStart2) & "# AND #" & Support.cGen.SqlDate(DateEnd2) & "# " & _
         "AND aPmt.IdCkAct = " & alsAct(iAct).Id & " "
        ' Defaults follow the payroll pattern: numbered and unnumbered on, Plus on, Zero and Minus
        ' off.
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Act:Num", "1")) Then
          sSql2 = sSql + "AND CheckNumber >= 0 "
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Act:Num:Plus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - DDAmount > 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              ' Source ePmt separates payment checks from deposit checks (eCm). The XML writes
              ' both kinds as Data rows.
              datTransaction.Source = Support.cEnum.RegisterSource.ePmt
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payment Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Act:Num:Zero", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - DDAmount = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePmt
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payment Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Act:Num:Minus", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - DDAmount < 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePmt
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payment Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
        End If
        ' Unnumbered payments use the same PaymentAmount - DDAmount split. For example, 250.00
        ' with no direct deposit lists 250.00 in the Plus branch.
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Act:NoNum", "1")) Then
          sSql2 = sSql + "AND CheckNumber = -1 "
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Act:NoNum:Plus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - DDAmount > 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePmt
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = "None"
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payment Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Act:NoNum:Zero", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - DDAmount = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePmt
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = "None"
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payment Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Act:NoNum:Minus", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - DDAmount < 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePmt
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = "None"
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payment Check"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
        End If

        '-------------------------------------------------------------------only if DD
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Act:DD", "1")) Then
          ' As with deposits, no check-number filter applies, so any payment with DDAmount > 0 can
          ' list its direct-deposit row.
          sSql2 = sSql
          ' Payment direct deposits default processed on and unprocessed off, the reverse of the
          ' deposit defaults.
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Act:DD:Proc", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND DDAmount > 0 AND DDIsProcessed <> 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              ' These rows reuse the eCmDpoDD source of deposit direct deposits, so only the Type
              ' text "Payment Drct Dep" marks them as payments.
              datTransaction.Source = Support.cEnum.RegisterSource.eCmDpoDD
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = CStr(dr.Item("DDAccount"))
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payment Drct Dep"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Act:DD:NotProc", "0")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql + "AND DDAmount > 0 AND DDIsProcessed = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.eCmDpoDD
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = CStr(dr.Item("DDAccount"))
              datTransaction.Void = False
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payment Drct Dep"
              rcfReport.Add(datTransaction)
              oTotal += datTransaction.Amount
            Loop
            dr.Close()
          End If
        End If

      End If
      '------------------------------------------------------------VOID Payments
      If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Void", "1")) Then
        ' Voided payments: every sign switch defaults on, stored Cleared flags are kept, amounts
        ' use PaymentAmount - DDAmount as for active payments, and oTotal is not touched.
        sSql = "SELECT aPmt.Id, Cleared, DateOfPayment, CheckNumber, PaymentAmount, aPmt.DDIsActive, aPmt.DDAccount, DDAmount, DDCleared, EFTPSIsActive, EFTPSNumber, EFTPSAmount, EFTPSCleared, Title, Payee FROM " & _
         "aCoDpo INNER JOIN aPmt " & _
         "ON aCoDpo.Id = aPmt.IdCoDpo WHERE aPmt.Status = " & Support.cEnum.Status.Void & _
         " AND TaxDed = " & Support.cEnum.PaymentType.Payment & " AND DateOfPayment BETWEEN #" & Support.cGen.SqlDate(DateStart2) & "# AND #" & Support.cGen.SqlDate(DateEnd2) & "# " & _
         "AND aPmt.IdCkAct = " & alsAct(iAct).Id & " "
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Void:Num", "1")) Then
          sSql2 = sSql + "AND CheckNumber >= 0 "
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Void:Num:Plus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - DDAmount > 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePmt
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payment Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Void:Num:Zero", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - DDAmount = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePmt
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payment Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Void:Num:Minus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - DDAmount < 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePmt
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = CStr(dr.Item("CheckNumber"))
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payment Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
        End If
        ' Unnumbered void payments list "None" with their stored Cleared flag. Like every void row
        ' they carry Void True, so the export shows each amount wrapped.
        If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Void:NoNum", "1")) Then
          sSql2 = sSql + "AND CheckNumber = -1 "
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Void:NoNum:Plus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - DDAmount > 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePmt
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = "None"
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payment Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Void:NoNum:Zero", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - DDAmount = 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePmt
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = "None"
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payment Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
          If CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Payment:Void:NoNum:Minus", "1")) Then
            AppState.Session2.CompanyFormats.Cmd.CommandText = sSql2 + "AND PaymentAmount - DDAmount < 0 "
            dr = AppState.Session2.CompanyFormats.Cmd.ExecuteReader()
            Do While dr.Read
              datTransaction = New RpDataType
              datTransaction.Account = iAct
              datTransaction.Position = 2
              datTransaction.Source = Support.cEnum.RegisterSource.ePmt
              If CBool(dr.Item("Cleared")) Then
                datTransaction.Cleared = "Yes"
              Else
                datTransaction.Cleared = "No"
              End If
              datTransaction.Number = "None"
              datTransaction.Void = True
              datTransaction.PayDate = CDate(dr.Item("DateOfPayment"))
              If Trim(CStr(dr.Item("Payee"))) <> "" Then
                datTransaction.Payee = CStr(dr.Item("Payee"))
              Else
                datTransaction.Payee = "[" & CStr(dr.Item("Title")) & "]"
              End If
              datTransaction.Amount = CDec(dr.Item("PaymentAmount")) - CDec(dr.Item("DDAmount"))
              datTransaction.Type = "Payment Check"
              rcfReport.Add(datTransaction)
            Loop
            dr.Close()
          End If
        End If

      End If


      ' Every account gets a Total row, even one with no transactions, which shows 0.00. Position
      ' 3 keeps it last in its account in every mode that compares Position.
      datTransaction = New RpDataType
      datTransaction.Type = "Total"
      datTransaction.Account = iAct
      datTransaction.Position = 3
      datTransaction.Source = Support.cEnum.RegisterSource.eTotal
      datTransaction.Payee = "Total"
      ' oTotal is the sum of this account's active rows only. For example, checks of 300.00 and
      ' 150.00 plus a -20.00 row give 430.00.
      datTransaction.Amount = oTotal
      rcfReport.Add(datTransaction)
    Next

    ' Sorting must follow the loop over all accounts. The Account index, not the order rows were
    ' added, keeps each account's rows together.
    rcfReport.Sort()

    ' Remains Nothing until the first row opens a page. The check after the loop uses this to tell
    ' an empty report from one with rows.
    Dim nodPage As XmlElement = Nothing
    Dim nodData As XmlElement
    Dim nodRow As XmlElement
    ' Counts the pages opened so far. The value becomes each Page's Number attribute and, at the
    ' end, LastPage2.
    Dim iPage As Integer
    ' Running vertical position on the current page, in the Layout's units, restarted at
    ' StartPosition for each page.
    Dim pos As Single

    ' These inherited calls all run before any row is built. nodData is appended to the document
    ' root only after the page loop.
    BuildReportXml()
    WriteLayoutXml()
    AddCompanyElement(False, False)
    AddReportPeriod()
    ' Created detached. Pages are appended to it as they close, and it joins Document's root only
    ' after the last page.
    nodData = Document.CreateElement("ReportData")
    iPage = 0
    ' Starts True so that the first row opens page 1. It becomes True again each time a page
    ' closes.
    Dim boNewPage As Boolean = True
    ' Stored as "True" or "False". WriteReportFile converts it back with CBool to decide the
    ' Cleared column.
    nodData.SetAttribute("ClearOption", CStr(CBool(ReadDefaultSetting(Support.cEnum.RpIdentifier.CheckRegister, "Include Cleared", "1"))))
    For Each datTransaction In rcfReport
      ' A Page is opened only at the first row after a break, so the loop itself never appends an
      ' empty page.
      If boNewPage Then
        iPage += 1
        ' Each page is a fresh element. The previous one is already in nodData, because a page is
        ' only left after it has been appended.
        nodPage = Document.CreateElement("Page")
        nodPage.SetAttribute("Number", CStr(iPage))
        ' Restarting at StartPosition gives each page the same capacity. A header row's taller
        ' step means a page that contains headers holds fewer rows.
        pos = Layout.StartPosition
        boNewPage = False
      End If
      nodRow = Document.CreateElement("Row")
      ' Position and Account are not written to the XML, so the export cannot regroup rows. It
      ' depends entirely on the order set by the sort.
      Select Case datTransaction.Source
        Case Support.cEnum.RegisterSource.eAll
          ' Header rows carry no amount: the inner text is empty, and Void is "False" so the
          ' export's CBool still succeeds.
          nodRow.InnerText = ""
          ' WriteReportFile tests for Line "Account" to export this row only when OptionHeading is
          ' set.
          nodRow.SetAttribute("Line", "Account")
          nodRow.SetAttribute("Cleared", "")
          nodRow.SetAttribute("Number", "")
          ' An empty PayDate avoids formatting the header's default Date. The export writes this
          ' empty text in the Date column.
          nodRow.SetAttribute("PayDate", "")
          nodRow.SetAttribute("Payee", datTransaction.Payee)
          nodRow.SetAttribute("Type", "")
          nodRow.SetAttribute("Void", CStr(False))
        Case Support.cEnum.RegisterSource.eTotal
          ' Format "0.00" writes two decimals without grouping; for example -12.5 becomes
          ' "-12.50".
          nodRow.InnerText = Format(datTransaction.Amount, "0.00")
          ' WriteReportFile tests for Line "Total" to drop this row unless OptionTotals is set.
          nodRow.SetAttribute("Line", "Total")
          nodRow.SetAttribute("Cleared", "")
          nodRow.SetAttribute("Number", "")
          nodRow.SetAttribute("PayDate", "")
          nodRow.SetAttribute("Payee", datTransaction.Payee)
          nodRow.SetAttribute("Type", "")
          nodRow.SetAttribute("Void", CStr(False))
        Case Else
          nodRow.InnerText = Format(datTransaction.Amount, "0.00")
          nodRow.SetAttribute("Line", "Data")
          nodRow.SetAttribute("Cleared", datTransaction.Cleared)
          nodRow.SetAttribute("Number", datTransaction.Number)
          ' Dates use the company's DateFormat, and the export writes this text unchanged.
          nodRow.SetAttribute("PayDate", Format(datTransaction.PayDate, AppState.Session2.CompanyFormats.DateFormat))
          nodRow.SetAttribute("Payee", datTransaction.Payee)
          ' Type text such as "Payroll Check" goes out unchanged. Apart from Number and Payee, it
          ' is the only attribute that tells payroll, Form 1099, deposit and payment rows apart.
          nodRow.SetAttribute("Type", datTransaction.Type)
          nodRow.SetAttribute("Void", CStr(datTransaction.Void))
      End Select
      ' The row joins the current page before the position check, so the row that triggers a break
      ' stays on the page it closes.
      nodPage.AppendChild(nodRow)
      ' An account header advances 1.3 heading heights. Every other row advances one body height.
      If datTransaction.Source = Support.cEnum.RegisterSource.eAll Then
        ' For example, a HeadingHeight of 20 advances pos by 26.
        pos += Layout.HeadingHeight * 1.3
      Else
        ' BodyHeight serves both this step and the look-ahead below, so a page of data rows fills
        ' to the same count each time.
        pos += Layout.BodyHeight
      End If
      ' The page closes once one more body row would pass BreakPosition. Example: StartPosition
      ' 100, BodyHeight 15 and BreakPosition 400 give 20 rows per page, because after 20 rows pos
      ' is 400 and 400 + 15 > 400. A header row's larger step is not checked ahead, so a header
      ' can be the last row on a page.
      If pos + Layout.BodyHeight > Layout.BreakPosition Then
        ' The full page is appended here, and the next row opens a new one. nodPage still refers
        ' to the appended page, which is why the final append after the loop can meet a page that
        ' is already attached.
        nodData.AppendChild(nodPage)
        boNewPage = True
      End If
    Next
    ' With no rows at all this writes a single empty page 1. When the last row closed its page,
    ' that page is already in ReportData and appending it again leaves it last.
    If IsNothing(nodPage) Then
      ' Reached only when rcfReport is empty, since any row sets nodPage. The page then gets
      ' Number 1.
      iPage += 1
      nodPage = Document.CreateElement("Page")
      nodPage.SetAttribute("Number", CStr(iPage))
    End If
    nodData.AppendChild(nodPage)
    ' ReportData is attached last. WriteReportFile's //ReportData and //Page/Row searches find it
    ' only after this step has run.
    Document.DocumentElement.AppendChild(nodData)
    ' Counts every Page element written, including that final one.
    LastPage2 = iPage
  End Sub

  ''' <summary>
  ''' Each click opens a new export form. Assigning it to the WithEvents field moves the
  ''' ClickCreateFile handler to that form, so earlier forms no longer reach WriteReportFile.
  ''' </summary>
  Friend Sub OpenReportDisplay() Handles bf_Display.ClickFile
    ' Passes the CheckRegister identifier to the form, the same value that cRpFile receives in
    ' WriteReportFile.
    bf_File = New frmRxToFile(Identifier2)
    ' Prefills the form's report text box with this report's title.
    bf_File.txtReport.Text = ReportTitle
    ' MdiParent makes the form a child window of the session's primary form. Show returns at once,
    ' so the export runs later, through the form's ClickCreateFile event.
    bf_File.MdiParent = AppState.Session2.fPrimary
    bf_File.Show()
  End Sub

  ''' <summary>
  ''' Exports the rows already in Document, not a fresh query. LoadRegisterData must have written
  ''' ReportData first, or reading ClearOption fails.
  ''' </summary>
  Friend Sub WriteReportFile() Handles bf_File.ClickCreateFile
    ' The cRpFile built from the same identifier supplies the export options read below: FileSpec,
    ' Delimiter, OptionQuotes, OptionHeading and OptionTotals.
    Dim file As New cRpFile(Identifier2)
    ' Reads back the "True" or "False" text that LoadRegisterData stored. The Cleared column is
    ' exported only when it is True.
    Dim boClear As Boolean = CBool(Document.SelectSingleNode("//ReportData").Attributes("ClearOption").Value)
    Dim strQuotes As String
    ' OptionQuotes wraps every field, headings included, in double quotes.
    If file.OptionQuotes Then
      ' A string holding one double-quote character. For example, the payee Smith is written as
      ' "Smith".
      strQuotes = """"
    Else
      strQuotes = ""
    End If
    Dim strDelimiter As String
    ' Maps the chosen delimiter to its character. With eComma and quotes off, a data line reads
    ' like No,1042,date,payee,300.00,Payroll Check.
    Select Case file.Delimiter
      Case Support.cEnum.RpDelimiter.eTab
        strDelimiter = ControlChars.Tab
      Case Support.cEnum.RpDelimiter.eComma
        strDelimiter = ","
      Case Support.cEnum.RpDelimiter.eSemiColon
        strDelimiter = ";"
      Case Support.cEnum.RpDelimiter.eSpace
        strDelimiter = " "
      ' Any other Delimiter value writes no separator, so the fields run together.
      Case Else
        strDelimiter = ""
    End Select

    Dim nodRow As XmlNode
    Dim sType As String
    Dim dat As String
    ' The Try covers opening, writing and closing the file. Each Catch shows a message box instead
    ' of passing the error on to the caller.
    Try
      ' A StreamWriter on a path creates the file, or overwrites one that already exists, and
      ' writes UTF-8.
      With New IO.StreamWriter(file.FileSpec)
        'Write headings line
        If file.OptionHeading Then
          ' The Cleared heading appears only when the data lines also carry that column.
          If boClear Then
            .Write(strQuotes)
            .Write("Cleared")
            .Write(strQuotes)
            .Write(strDelimiter)
          End If
          .Write(strQuotes)
          .Write("Number")
          .Write(strQuotes)
          .Write(strDelimiter)
          .Write(strQuotes)
          ' The heading says Date, while the data column comes from the PayDate attribute.
          .Write("Date")
          .Write(strQuotes)
          .Write(strDelimiter)
          .Write(strQuotes)
          .Write("Payee")
          .Write(strQuotes)
          .Write(strDelimiter)
          .Write(strQuotes)
          ' Amount comes before Type in both the headings and the data lines, so Type is the last
          ' column.
          .Write("Amount")
          .Write(strQuotes)
          .Write(strDelimiter)
          .Write(strQuotes)
          .Write("Type")
          .Write(strQuotes)
          ' WriteLine("") ends the heading line. No delimiter follows the last field, the same as
          ' on the data lines.
          .WriteLine("")
        End If

        'Write data lines
        For Each nodRow In Document.SelectNodes("//Page/Row")
          ' Line holds "Data", "Account" or "Total", the three values LoadRegisterData writes.
          sType = nodRow.Attributes("Line").Value
          ' And binds tighter than Or. Data rows always go out, Account rows only with
          ' OptionHeading, and Total rows only with OptionTotals. Both operators evaluate every
          ' operand.
          If sType = "Data" _
           Or sType = "Account" And file.OptionHeading _
           Or sType = "Total" And file.OptionTotals Then
            ' boClear is read once before the loop, so all exported lines either carry the Cleared
            ' column or all lack it.
            If boClear Then
              .Write(strQuotes)
              .Write(nodRow.Attributes("Cleared").Value)
              .Write(strQuotes)
              .Write(strDelimiter)
            End If
            .Write(strQuotes)
            .Write(nodRow.Attributes("Number").Value)
            .Write(strQuotes)
            .Write(strDelimiter)
            .Write(strQuotes)
            ' Header and total rows export an empty Date field here, because LoadRegisterData
            ' wrote an empty PayDate for them.
            .Write(nodRow.Attributes("PayDate").Value)
            .Write(strQuotes)
            .Write(strDelimiter)

            .Write(strQuotes)
            .Write(nodRow.Attributes("Payee").Value)
            .Write(strQuotes)
            .Write(strDelimiter)
            ' InnerText is the amount formatted "0.00" for data and total rows and empty for
            ' header rows, so an exported header line has an empty Amount field.
            dat = nodRow.InnerText
            ' Void amounts are written wrapped, for example "Void: [123.45]". Header and total
            ' rows carry Void "False" and are never wrapped.
            If CBool(nodRow.Attributes("Void").Value) Then
              dat = "Void: [" & dat & "]"
            End If
            .Write(strQuotes)
            .Write(dat)
            .Write(strQuotes)
            .Write(strDelimiter)

            .Write(strQuotes)
            .Write(nodRow.Attributes("Type").Value)
            .Write(strQuotes)
            .WriteLine("")
          End If
        Next
        ' Close flushes the buffered text to the file, and the success message shows only after it
        ' returns.
        .Close()
      End With
      ' Reached only when every write and the Close have succeeded.
      MessageBox.Show("The file has been created successfully", "Report File", _
       MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    Catch ex As IO.DirectoryNotFoundException
      ' Raised when FileSpec names a folder that does not exist. The message does not show the
      ' path.
      MessageBox.Show("Could not open the file", "Invalid Path", _
       MessageBoxButtons.OK, MessageBoxIcon.Error)
    Catch ex As UnauthorizedAccessException
      ' Raised, for example, for a read-only file or for a folder the user may not write to.
      MessageBox.Show("Access to the file was denied", "Access Error", _
       MessageBoxButtons.OK, MessageBoxIcon.Error)
    Catch ex As Exception
      ' Any other failure shows the full exception text.
      MessageBox.Show(ex.ToString)
    End Try
  End Sub


End Class
End Namespace
