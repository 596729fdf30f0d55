' Looks up company setup rows by anchor and tax state, finds the lowest free Id in aCoDed and
' aCoTax, copies a pattern match into one Flags bit of every aCoInc or aCoDed row, and seeds
' aCoCmp with default compensation rows. Every method uses the caller's open connection, and none
' opens or closes it. The lookups read a single value with ExecuteScalar. The cascade and create
' methods load a whole table into a DataTable and write it back through an OleDbCommandBuilder.
' The parameterless CreateCoCmp drives the anchor overload once per fixed anchor, then passes the
' pattern anchors to the UpdateCoPat methods.
Imports System.Data.OleDb

Partial Public Class cDbCompany

    ''' <summary>
    ''' Find aCoDpoLine.Id where Anchor and TaxState match
    ''' </summary>
    ''' <remarks>If no line found - returns 0</remarks>
    Private Shared Function Find_CoDpo_with_TaxState_and_Anchor(ByRef ao_CNN As OleDbConnection, ByVal e_Anchor As RenbeTix.Support.cEnum.DpoLineAnchor, ByVal z_TaxState As String) As Integer

#Region "Read aCoDpo Anch"

        Dim command As OleDbCommand
        Dim anch As Integer

        ' The join ties each aCoDpoLine to its parent aCoDpo through IdCoDpo, so Anchor is tested
        ' on the line while TaxState is tested on the parent. The enum goes into the SQL text as
        ' its integer value, and only TaxState is bound, through the positional ? marker.
        Dim sqlstring As String =
            "SELECT aCoDpoLine.Id FROM aCoDpo INNER JOIN aCoDpoLine ON aCoDpo.Id = aCoDpoLine.IdCoDpo " &
            "WHERE aCoDpoLine.Anchor =" & CInt(e_Anchor) & " AND aCoDpo.TaxState = ?"

        command = New OleDbCommand(sqlstring, ao_CNN)
        ' OleDb binds parameters by position, so the name given here is not matched against the
        ' SQL. A Nothing tax state is sent as an empty string rather than left unset.
        command.Parameters.AddWithValue("@TaxState", If(z_TaxState, ""))
        ' ExecuteScalar gives Nothing when no row matches, and CInt turns that into 0. When
        ' several lines match, only the first row the provider returns is used, since the query
        ' has no ORDER BY.
        anch = CInt(command.ExecuteScalar)

        Return anch 'proc returns aCoDpoLine.Id

#End Region

    End Function

    ''' <summary>
    ''' This overload is chosen by the anchor's enum type, DpoAnchor, not DpoLineAnchor. It
    ''' returns aCoDpo.Id, or 0 when no row matches.
    ''' </summary>
    Private Shared Function Find_CoDpo_with_TaxState_and_Anchor(ByRef ao_CNN As OleDbConnection, ByVal e_Anchor As RenbeTix.Support.cEnum.DpoAnchor, ByVal z_TaxState As String) As Integer

#Region "Find aCoDpo where .Anchor = ..."

        '  Returns:  aCoDpo.Id

        Try

            Dim Command As OleDbCommand
            Dim i_Anchor As Integer

            ' Unlike the line overload there is no join, so Anchor and TaxState are both tested on
            ' aCoDpo itself. As above, no match yields 0 through CInt(Nothing).
            Dim sqlstring As String = "SELECT Id FROM aCoDpo WHERE Anchor =" & CInt(e_Anchor) & " AND TaxState = ?"

            Command = New OleDbCommand(sqlstring, ao_CNN)
            Command.Parameters.AddWithValue("@TaxState", If(z_TaxState, ""))
            i_Anchor = CInt(Command.ExecuteScalar)

            Return i_Anchor

        Catch ex As Exception

            ' Any failure, whether a bad connection, a SQL error or a cast error, reaches the
            ' caller. Only "not found" returns 0.
            Throw

        End Try

#End Region

    End Function


    ''' <summary>
    ''' Find next available NextIdCoDed (lowest available Id within range of 1-279)
    ''' </summary>
    ''' <returns>First available Id</returns>
    Public Shared Function Find_NextIdCoDed(ByRef ao_CNN As OleDbConnection) As Integer

#Region "Read aCoDed"

        Dim command As OleDbCommand
        Dim dr As OleDbDataReader

        Dim i_Count As Integer = 1
        Dim i_Value As Integer

        ' Ids come back in ascending order, which the gap search below depends on.
        command = New OleDbCommand("SELECT Id FROM aCoDed ORDER BY Id;", ao_CNN)
        dr = command.ExecuteReader()

        ' loop through the data reader
        i_Count = 1
        ' Walks the sorted Ids while they run 1, 2, 3 and stops at the first gap. Example: Ids 1,
        ' 2, 3, 5 move i_Count to 4, then 5 differs from 4, so 4 is returned. An empty table
        ' returns 1, and so does a table whose first Id is not 1.
        While dr.Read()
            i_Value = CInt(dr("Id"))
            If i_Value <> i_Count Then Exit While
            i_Count = i_Value + 1
        End While

        ' The reader is closed before the range check, so no open reader is left on the connection
        ' when the full-table exception is thrown.
        dr.Close()

        ' Only an unbroken run from 1 through 279 pushes i_Count past 279. Any gap at or below 279
        ' is returned instead, whatever Ids lie above it.
        If i_Count > 279 Then Throw New Exception("aCoDed Full")
        Return i_Count

#End Region

    End Function

    ''' <summary>
    ''' Find next available NextIdCoTax   (lowest available Id within range of 1-279)
    ''' </summary>
    ''' <returns>First available Id</returns>
    Public Shared Function Find_NextIdCoTax(ByVal ao_CNN As OleDbConnection) As Integer

#Region "Read aCoTax"

        Dim command As OleDbCommand
        Dim dr As OleDbDataReader

        Dim i_Count As Integer = 1
        Dim i_Value As Integer

        ' Same gap search as Find_NextIdCoDed, applied to aCoTax: the result is the lowest Id not
        ' yet used, counting from 1.
        command = New OleDbCommand("SELECT Id FROM aCoTax ORDER BY Id;", ao_CNN)
        dr = command.ExecuteReader()

        ' loop through the data reader
        i_Count = 1
        ' i_Count always holds the Id the unbroken run expects next, so the first mismatch is the
        ' answer.
        While dr.Read()
            i_Value = CInt(dr("Id"))
            If i_Value <> i_Count Then Exit While
            i_Count = i_Value + 1
        End While

        dr.Close()

        ' Throws only when Ids 1 through 279 are all taken. A gap in that range is returned even
        ' if higher Ids exist.
        If i_Count > 279 Then Throw New Exception("aCoTax Full")
        Return i_Count

#End Region

    End Function


    ''' <summary>
    ''' Returns the aCoDed.Id whose Anchor and TaxState both match. When none does, it returns 0,
    ''' since CInt turns the Nothing from ExecuteScalar into 0.
    ''' </summary>
    Private Shared Function Find_CoDed_with_TaxState_and_Anchor(ByRef ao_CNN As OleDbConnection, ByVal e_Anchor As RenbeTix.Support.cEnum.DedAnchor, ByVal z_TaxState As String) As Integer

#Region "Find aCoDed where .Anchor = ..."

        Dim Command As OleDbCommand
        Dim i_Anchor As Integer

        ' The statement is built in three pieces, and the trailing space on the first two keeps
        ' the words apart once joined. Anchor is written in as its integer, and TaxState is bound
        ' to the ? marker.
        Dim sqlstring As String = "SELECT Id FROM aCoDed "
        sqlstring += "WHERE Anchor =" & CInt(e_Anchor) & " "
        sqlstring += "AND TaxState = ?;"

        Command = New OleDbCommand(sqlstring, ao_CNN)
        Command.Parameters.AddWithValue("@TaxState", If(z_TaxState, ""))
        i_Anchor = CInt(Command.ExecuteScalar)

        Return i_Anchor

#End Region

        'Returns:    aCoDed.Id

    End Function

    ''' <summary>
    ''' Cascades Pattern Flag to lines tagged for pattern
    ''' </summary>
    ''' <param name="i_Bit">Flags bit to set or reset</param>
    ''' <param name="e_Pattern">Pattern type</param>
    Private Shared Sub CascadeIncPattern(ByRef ao_CNN As OleDbConnection, ByVal i_Bit As Integer, ByVal e_Pattern As RenbeTix.Support.cEnum.DedPatternType)
        Dim c_Flags As String

        ' Declare New Da and build Da.SelectCommand
        Dim da As New OleDbDataAdapter
        ' The command builder can only generate an UPDATE when the select includes a primary key
        ' or unique column. Id is selected for that, alongside the two columns the loop reads and
        ' writes.
        da.SelectCommand = New OleDbCommand("SELECT Id, Pattern, Flags FROM aCoInc", ao_CNN)

        Dim cb As New OleDbCommandBuilder(da)

        ' Fill the dataset
        Dim dt As New DataTable
        ' Every row of aCoInc is loaded with no filter, because each one gets the bit either set
        ' or cleared below.
        da.Fill(dt)

        ' Set Pattern Bit for each aCoInc that has Ck Pattern set
        Dim dr As DataRow
        Dim pattern As Integer = CInt(e_Pattern)

        For Each dr In dt.Rows
            c_Flags = CStr(dr("Flags"))

            ' Pattern is treated as a bit mask: any bit shared with e_Pattern sets the flag bit,
            ' and no shared bit clears it. Example: Pattern 6 with e_Pattern 2 gives 6 And 2 = 2,
            ' so the bit is set; with e_Pattern 1 it gives 0, so the bit is reset.
            If (CInt(dr("Pattern")) And pattern) <> 0 Then
                c_Flags = RenbeTix.Support.cGen.BitSet(c_Flags, i_Bit)
            Else
                c_Flags = RenbeTix.Support.cGen.BitReset(c_Flags, i_Bit)
            End If

            ' The string returned by BitSet or BitReset replaces the row's Flags value, which
            ' marks the row as changed for the Update below.
            dr("Flags") = c_Flags
        Next

        ' Nothing reaches the database until this single Update, which sends the edited rows
        ' through the builder's generated UPDATE. A failure here throws to the caller.
        da.Update(dt)

    End Sub

    ''' <summary>
    ''' Cascades Pattern Flag to lines tagged for pattern
    ''' </summary>
    ''' <param name="i_Bit">Flags bit to set or reset</param>
    ''' <param name="e_Pattern">Pattern type</param>
    Private Shared Sub CascadeDedPattern(ByRef ao_CNN As OleDbConnection, ByVal i_Bit As Integer, ByVal e_Pattern As RenbeTix.Support.cEnum.DedPatternType)
        Dim c_Flags As String

        ' Declare New Da and build Da.SelectCommand
        Dim da As New OleDbDataAdapter
        ' Same cascade as CascadeIncPattern, run on aCoDed. As there, Id is selected so the
        ' command builder can produce its UPDATE.
        da.SelectCommand = New OleDbCommand("SELECT Id, Pattern, Flags FROM aCoDed", ao_CNN)

        Dim cb As New OleDbCommandBuilder(da)

        ' Fill the dataset
        Dim dt As New DataTable
        da.Fill(dt)

        ' Set Pattern Bit for each aCoDed that has Ck Pattern set
        Dim dr As DataRow
        Dim pattern As Integer = CInt(e_Pattern)

        For Each dr In dt.Rows
            c_Flags = CStr(dr("Flags"))

            ' A row whose Pattern shares no bit with e_Pattern has the bit cleared, so rows that
            ' lost the tag are brought back in line as well.
            If (CInt(dr("Pattern")) And pattern) <> 0 Then
                c_Flags = RenbeTix.Support.cGen.BitSet(c_Flags, i_Bit)
            Else
                c_Flags = RenbeTix.Support.cGen.BitReset(c_Flags, i_Bit)
            End If

            dr("Flags") = c_Flags
        Next

        ' All edited aCoDed rows are written in this one call.
        da.Update(dt)

    End Sub


    Private Sub CreateCoCmp(ByRef ao_CNN As OleDbConnection)

        ' Each call reloads aCoCmp and inserts one row, so these fourteen calls make fourteen
        ' separate fills and inserts. The order here sets insert order only, since ListPosition
        ' comes from the anchor value itself.
        CreateCoCmp(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.REGULAR_CMP)
        CreateCoCmp(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.OVERTIME_CMP)
        CreateCoCmp(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.DOUBLE_TIME_CMP)

        CreateCoCmp(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.PIECE_WORK)
        CreateCoCmp(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.RENT)
        CreateCoCmp(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.ROYALTY)
        CreateCoCmp(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.OTHER_INCOME)

        CreateCoCmp(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.MEDICAL)
        CreateCoCmp(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.IN_LIEU_INT)
        CreateCoCmp(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.CROP)
        CreateCoCmp(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.FISH)
        CreateCoCmp(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.NONE_CMP)
        CreateCoCmp(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.PARACHUTE)
        CreateCoCmp(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.ATTORNEY)

        ' The pattern anchors are not passed to CreateCoCmp, whose Select Case has no branch for
        ' them; they go to the UpdateCoPat methods instead.
        UpdateCoPatInc(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.PAT_HOURLY_SAL)
        UpdateCoPatInc(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.PAT_OVERTIME)
        UpdateCoPatInc(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.PAT_DOUBLE_TIME)
        UpdateCoPatInc(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.PAT_PIECE_WORK)
        UpdateCoPatInc(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.PAT_RENT)
        UpdateCoPatInc(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.PAT_ROYALTY)
        UpdateCoPatInc(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.PAT_OTHER_INCOME)

        UpdateCoPatDed(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.PAT_PAY_WH)
        UpdateCoPatDed(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.PAT_NONEMPLOYEE_COMP)

        UpdateCoPatTax(ao_CNN, RenbeTix.Support.cEnum.CmpAnchor.PAT_TAX)

    End Sub


    ''' <summary>
    ''' Inserts one default aCoCmp row for the given anchor, with its column values chosen by the
    ''' Select Case below.
    ''' </summary>
    Private Sub CreateCoCmp(ByRef ao_CNN As OleDbConnection, ByVal e_Anchor As RenbeTix.Support.cEnum.CmpAnchor)

#Region "Create CoCmp"

        Dim command = New OleDbCommand
        command.Connection = ao_CNN
        ' The whole of aCoCmp is read only to give the DataTable its columns and to let the
        ' command builder derive an INSERT. The loaded rows themselves are not used.
        command.CommandText = "SELECT * FROM aCoCmp"


        Dim da As New OleDbDataAdapter
        da.SelectCommand = command
        Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(da)

        Dim dt As New DataTable
        da.Fill(dt)

        ' NewRow takes its columns from the filled table, but the row is not part of the table
        ' until Rows.Add below.
        Dim dr As DataRow = dt.NewRow


        ' Add in new CoCmp records

        Select Case e_Anchor
            ' Every branch sets the same columns, so a new column in aCoCmp must be set in each
            ' branch or it keeps its default. No existing row is checked, so calling again with an
            ' anchor already present adds a second row.
            Case RenbeTix.Support.cEnum.CmpAnchor.REGULAR_CMP
                dr("Status") = RenbeTix.Support.cEnum.Status.ACTIVE_CURRENT
                dr("RecordType") = RenbeTix.Support.cEnum.RecordType.CMP

                dr("Title") = "Regular Compensation"
                dr("Abbreviation") = "Rg Cmp"
                ' ListPosition and Anchor both take the anchor's enum value, so list order follows
                ' the enum rather than the order of calls.
                dr("ListPosition") = RenbeTix.Support.cEnum.CmpAnchor.REGULAR_CMP

                dr("Anchor") = RenbeTix.Support.cEnum.CmpAnchor.REGULAR_CMP

                dr("SAnchor") = 0
                ' Flags starts as a 70-character string of 'F', the same width in every branch.
                dr("Flags") = New String("F"c, 70)

                ' The three time-based rows use TIMESRATE, piece work uses ENTERED_AMOUNT, and
                ' every other branch uses PATTERN with Rate 0.
                dr("Calculation") = RenbeTix.Support.cEnum.CmpCalculation.TIMESRATE

                dr("Rate") = 6.55D
                dr("Basis") = 0
                dr("FormType") = 1
                ' Box is 6 for the regular, overtime, double time, piece work and nonemployee
                ' rows; each of the other rows gets its own value.
                dr("Box") = 6
                dr("ReportCode") = 0
                ' A new GUID is generated for each inserted row, so repeated anchors still get
                ' distinct CmpGUID values.
                dr("CmpGUID") = Guid.NewGuid().ToString

            Case RenbeTix.Support.cEnum.CmpAnchor.OVERTIME_CMP
                dr("Status") = RenbeTix.Support.cEnum.Status.ACTIVE_CURRENT
                dr("RecordType") = RenbeTix.Support.cEnum.RecordType.CMP


                dr("Title") = "Overtime Compensation"
                dr("Abbreviation") = "OT Cmp"
                dr("ListPosition") = RenbeTix.Support.cEnum.CmpAnchor.OVERTIME_CMP

                dr("Anchor") = RenbeTix.Support.cEnum.CmpAnchor.OVERTIME_CMP
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)

                dr("Calculation") = RenbeTix.Support.cEnum.CmpCalculation.TIMESRATE
                ' 9.825 is the regular rate of 6.55 times 1.5.
                dr("Rate") = 9.825
                dr("Basis") = 0
                dr("FormType") = 1
                dr("Box") = 6
                dr("ReportCode") = 0
                dr("CmpGUID") = Guid.NewGuid().ToString

            Case RenbeTix.Support.cEnum.CmpAnchor.DOUBLE_TIME_CMP
                dr("Status") = RenbeTix.Support.cEnum.Status.ACTIVE_CURRENT
                dr("RecordType") = RenbeTix.Support.cEnum.RecordType.CMP

                dr("Title") = "Double Time Compensation"
                dr("Abbreviation") = "Dt Cmp"
                dr("ListPosition") = RenbeTix.Support.cEnum.CmpAnchor.DOUBLE_TIME_CMP

                dr("Flags") = New String("F"c, 70)
                dr("Anchor") = RenbeTix.Support.cEnum.CmpAnchor.DOUBLE_TIME_CMP
                dr("SAnchor") = 0
                dr("Calculation") = RenbeTix.Support.cEnum.CmpCalculation.TIMESRATE

                ' 13.10 is the regular rate of 6.55 times 2.
                dr("Rate") = 13.10D
                dr("Basis") = 0
                dr("FormType") = 1
                dr("Box") = 6
                dr("ReportCode") = 0
                dr("CmpGUID") = Guid.NewGuid().ToString

            Case RenbeTix.Support.cEnum.CmpAnchor.PIECE_WORK
                dr("Status") = RenbeTix.Support.cEnum.Status.ACTIVE_CURRENT
                dr("RecordType") = RenbeTix.Support.cEnum.RecordType.CMP

                dr("Title") = "Piece Work"
                dr("Abbreviation") = "Piece"
                dr("ListPosition") = RenbeTix.Support.cEnum.CmpAnchor.PIECE_WORK

                dr("Anchor") = RenbeTix.Support.cEnum.CmpAnchor.PIECE_WORK
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                ' Piece work keeps the 6.55 rate, but its Calculation is ENTERED_AMOUNT rather
                ' than TIMESRATE.
                dr("Calculation") = RenbeTix.Support.cEnum.CmpCalculation.ENTERED_AMOUNT
                dr("Rate") = 6.55D
                dr("Basis") = 0
                dr("FormType") = 1
                dr("Box") = 6
                dr("ReportCode") = 0
                dr("CmpGUID") = Guid.NewGuid().ToString

            Case RenbeTix.Support.cEnum.CmpAnchor.RENT
                dr("Status") = RenbeTix.Support.cEnum.Status.ACTIVE_CURRENT
                dr("RecordType") = RenbeTix.Support.cEnum.RecordType.CMP

                dr("Title") = "Rent"
                dr("Abbreviation") = "Rent"
                dr("ListPosition") = RenbeTix.Support.cEnum.CmpAnchor.RENT

                dr("Anchor") = RenbeTix.Support.cEnum.CmpAnchor.RENT
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                ' From here on, every branch uses PATTERN with Rate 0 and differs only in Title,
                ' Abbreviation, anchor values and Box.
                dr("Calculation") = RenbeTix.Support.cEnum.CmpCalculation.PATTERN

                dr("Rate") = 0
                dr("Basis") = 0
                dr("FormType") = 1
                dr("Box") = 1
                dr("ReportCode") = 0
                dr("CmpGUID") = Guid.NewGuid().ToString

            Case RenbeTix.Support.cEnum.CmpAnchor.ROYALTY
                dr("Status") = RenbeTix.Support.cEnum.Status.ACTIVE_CURRENT
                dr("RecordType") = RenbeTix.Support.cEnum.RecordType.CMP

                dr("Title") = "Royalty"
                dr("Abbreviation") = "Royalty"
                dr("ListPosition") = RenbeTix.Support.cEnum.CmpAnchor.ROYALTY

                dr("Anchor") = RenbeTix.Support.cEnum.CmpAnchor.ROYALTY
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Calculation") = RenbeTix.Support.cEnum.CmpCalculation.PATTERN

                dr("Rate") = 0
                dr("Basis") = 0
                dr("FormType") = 1
                dr("Box") = 2
                dr("ReportCode") = 0
                dr("CmpGUID") = Guid.NewGuid().ToString

            Case RenbeTix.Support.cEnum.CmpAnchor.OTHER_INCOME
                dr("Status") = RenbeTix.Support.cEnum.Status.ACTIVE_CURRENT
                dr("RecordType") = RenbeTix.Support.cEnum.RecordType.CMP


                dr("Title") = "Other Income"
                dr("Abbreviation") = "Other"
                dr("ListPosition") = RenbeTix.Support.cEnum.CmpAnchor.OTHER_INCOME

                dr("Anchor") = RenbeTix.Support.cEnum.CmpAnchor.OTHER_INCOME
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Calculation") = RenbeTix.Support.cEnum.CmpCalculation.PATTERN

                dr("Rate") = 0
                dr("Basis") = 0
                dr("FormType") = 1
                dr("Box") = 3
                dr("ReportCode") = 0
                dr("CmpGUID") = Guid.NewGuid().ToString

            Case RenbeTix.Support.cEnum.CmpAnchor.MEDICAL
                dr("Status") = RenbeTix.Support.cEnum.Status.ACTIVE_CURRENT
                dr("RecordType") = RenbeTix.Support.cEnum.RecordType.CMP


                dr("Title") = "Medical/Health Payments"
                dr("Abbreviation") = "Medical"
                dr("ListPosition") = RenbeTix.Support.cEnum.CmpAnchor.MEDICAL

                dr("Anchor") = RenbeTix.Support.cEnum.CmpAnchor.MEDICAL
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Calculation") = RenbeTix.Support.cEnum.CmpCalculation.PATTERN

                dr("Rate") = 0
                dr("Basis") = 0
                dr("FormType") = 1
                dr("Box") = 5
                dr("ReportCode") = 0
                dr("CmpGUID") = Guid.NewGuid().ToString

            Case RenbeTix.Support.cEnum.CmpAnchor.IN_LIEU_INT
                dr("Status") = RenbeTix.Support.cEnum.Status.ACTIVE_CURRENT
                dr("RecordType") = RenbeTix.Support.cEnum.RecordType.CMP


                dr("Title") = "In Lieu of Interest"
                dr("Abbreviation") = "In Lieu"
                dr("ListPosition") = RenbeTix.Support.cEnum.CmpAnchor.IN_LIEU_INT

                dr("Anchor") = RenbeTix.Support.cEnum.CmpAnchor.IN_LIEU_INT
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Calculation") = RenbeTix.Support.cEnum.CmpCalculation.PATTERN

                dr("Rate") = 0
                dr("Basis") = 0
                dr("FormType") = 1
                dr("Box") = 7
                dr("ReportCode") = 0
                dr("CmpGUID") = Guid.NewGuid().ToString

            Case RenbeTix.Support.cEnum.CmpAnchor.CROP
                dr("Status") = RenbeTix.Support.cEnum.Status.ACTIVE_CURRENT
                dr("RecordType") = RenbeTix.Support.cEnum.RecordType.CMP


                dr("Title") = "Crop Insurance"
                dr("Abbreviation") = "Crop"
                dr("ListPosition") = RenbeTix.Support.cEnum.CmpAnchor.CROP

                dr("Anchor") = RenbeTix.Support.cEnum.CmpAnchor.CROP
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Calculation") = RenbeTix.Support.cEnum.CmpCalculation.PATTERN

                dr("Rate") = 0
                dr("Basis") = 0
                dr("FormType") = 1
                dr("Box") = 9
                dr("ReportCode") = 0
                dr("CmpGUID") = Guid.NewGuid().ToString

            Case RenbeTix.Support.cEnum.CmpAnchor.FISH
                dr("Status") = RenbeTix.Support.cEnum.Status.ACTIVE_CURRENT
                dr("RecordType") = RenbeTix.Support.cEnum.RecordType.CMP


                dr("Title") = "Fishing Boat Proceeds"
                dr("Abbreviation") = "Fishing"
                dr("ListPosition") = RenbeTix.Support.cEnum.CmpAnchor.FISH

                dr("Anchor") = RenbeTix.Support.cEnum.CmpAnchor.FISH
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Calculation") = RenbeTix.Support.cEnum.CmpCalculation.PATTERN

                dr("Rate") = 0
                dr("Basis") = 0
                dr("FormType") = 1
                dr("Box") = 4
                dr("ReportCode") = 0
                dr("CmpGUID") = Guid.NewGuid().ToString

            Case RenbeTix.Support.cEnum.CmpAnchor.NONE_CMP
                dr("Status") = RenbeTix.Support.cEnum.Status.ACTIVE_CURRENT
                dr("RecordType") = RenbeTix.Support.cEnum.RecordType.CMP


                dr("Title") = "Nonemployee Compensation"
                dr("Abbreviation") = "Non Em"
                dr("ListPosition") = RenbeTix.Support.cEnum.CmpAnchor.NONE_CMP

                dr("Anchor") = RenbeTix.Support.cEnum.CmpAnchor.NONE_CMP
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Calculation") = RenbeTix.Support.cEnum.CmpCalculation.PATTERN

                dr("Rate") = 0
                dr("Basis") = 0
                dr("FormType") = 1
                dr("Box") = 6
                dr("ReportCode") = 0
                dr("CmpGUID") = Guid.NewGuid().ToString

            Case RenbeTix.Support.cEnum.CmpAnchor.PARACHUTE
                dr("Status") = RenbeTix.Support.cEnum.Status.ACTIVE_CURRENT
                dr("RecordType") = RenbeTix.Support.cEnum.RecordType.CMP


                dr("Title") = "Golden Parachute"
                dr("Abbreviation") = "Parachut"
                dr("ListPosition") = RenbeTix.Support.cEnum.CmpAnchor.PARACHUTE

                dr("Anchor") = RenbeTix.Support.cEnum.CmpAnchor.PARACHUTE
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Calculation") = RenbeTix.Support.cEnum.CmpCalculation.PATTERN

                dr("Rate") = 0
                dr("Basis") = 0
                dr("FormType") = 1
                dr("Box") = 10
                dr("ReportCode") = 0
                dr("CmpGUID") = Guid.NewGuid().ToString

            Case RenbeTix.Support.cEnum.CmpAnchor.ATTORNEY
                dr("Status") = RenbeTix.Support.cEnum.Status.ACTIVE_CURRENT
                dr("RecordType") = RenbeTix.Support.cEnum.RecordType.CMP


                dr("Title") = "Payments to Attorney"
                dr("Abbreviation") = "Attorney"
                dr("ListPosition") = RenbeTix.Support.cEnum.CmpAnchor.ATTORNEY

                dr("Anchor") = RenbeTix.Support.cEnum.CmpAnchor.ATTORNEY
                dr("SAnchor") = 0
                dr("Flags") = New String("F"c, 70)
                dr("Calculation") = RenbeTix.Support.cEnum.CmpCalculation.PATTERN

                dr("Rate") = 0
                dr("Basis") = 0
                dr("FormType") = 1
                dr("Box") = 11
                dr("ReportCode") = 0
                dr("CmpGUID") = Guid.NewGuid().ToString
        End Select

        ' An anchor with no matching Case still reaches this line, so its NewRow, holding only
        ' default values, is added and inserted.
        dt.Rows.Add(dr)
        ' Update sends only the added row, through the INSERT the command builder derived from
        ' SELECT *. The rows loaded by Fill are unchanged and are not written.
        da.Update(dt)

#End Region

    End Sub

End Class
