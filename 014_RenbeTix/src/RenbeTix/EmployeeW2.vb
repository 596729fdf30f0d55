' Loads, edits and stores one employee's record in the aEmW2 table, holding its columns in private
' fields exposed through plain properties. The constructor reads the row whose IdEm matches the
' given employee, and Save writes every field back through a data adapter and command builder. The
' loaded Id decides whether Save updates an existing row or inserts a new one; after an insert the
' new identity is read back into the Id field. Both paths use AppState.Company.Connection as it
' stands, so that connection must already be open before either is called.
Namespace RenbeTix
    Public Class EmployeeW2

    #Region "Private Members"
        ''' <summary>
        ''' Key of the aEmW2 row; 0 means no row is known yet, which makes Save insert instead of
        ''' update.
        ''' </summary>
        Private mId As Int32
        Private mIdEm As Int32

        Private mAllocatedTips As Decimal
        Private mNonQualPlans As Decimal

        ''' <summary>
        ''' These start at 2 and keep that value when the constructor finds no row, so a newly
        ''' inserted record is saved with 2 in both columns.
        ''' </summary>
        Private mOverrideRetirement As Int32 = 2
        Private mOverrideSickPay As Int32 = 2

        Private mOther0 As String
        Private mOther1 As String
        Private mOther2 As String
        Private mOther3 As String
        Private mSickFedWages As Decimal
        Private mSickFedTax As Decimal
        Private mSickSSWages As Decimal
        Private mSickSSTax As Decimal
        Private mSickMedWages As Decimal
        Private mSickMedTax As Decimal
        Private mSickStateWages0 As Decimal
        Private mSickStateTax0 As Decimal
        Private mSickLocalWages0 As Decimal
        Private mSickLocalTax0 As Decimal
        Private mSickStateWages1 As Decimal
        Private mSickStateTax1 As Decimal
        Private mSickLocalWages1 As Decimal
        Private mSickLocalTax1 As Decimal
    #End Region

        ''' <summary>
        ''' Sets the employee key first, so Save can write it even when no row is found. With no
        ''' match the loop never runs and every other field keeps its default, for example Id 0,
        ''' which leads the first Save to insert. With several matches each row overwrites the
        ''' fields, so the last one read wins.
        ''' </summary>
        Public Sub New(ByVal ai_IdEm As Int32)
            mIdEm = ai_IdEm
            Dim Comm As New OleDb.OleDbCommand
            Comm.Connection = AppState.Company.Connection
            Comm.CommandText = "SELECT * FROM aEmW2 WHERE IdEm = " & ai_IdEm
            Dim Reader As OleDb.OleDbDataReader = Comm.ExecuteReader
            Try
                While Reader.Read()
                    mId = Reader("Id")
                    mAllocatedTips = Reader("AllocatedTips")
                    mNonQualPlans = Reader("NonQualPlans")
                    mOverrideRetirement = Reader("OverrideRetirement")
                    mOverrideSickPay = Reader("OverrideSickPay")
                    mOther0 = Reader("Other0")
                    mOther1 = Reader("Other1")
                    mOther2 = Reader("Other2")
                    mOther3 = Reader("Other3")
                    mSickFedWages = Reader("SickFedWages")
                    mSickFedTax = Reader("SickFedTax")
                    mSickSSWages = Reader("SickSSWages")
                    mSickSSTax = Reader("SickSSTax")
                    mSickMedWages = Reader("SickMedWages")
                    mSickMedTax = Reader("SickMedTax")
                    mSickStateWages0 = Reader("SickStateWages0")
                    ' The reader looks the column up by exact name first and then ignoring case,
                    ' so this spelling and the one used in Save reach the same column.
                    mSickStateTax0 = Reader("SickStatetax0")
                    mSickLocalWages0 = Reader("SickLocalWages0")
                    mSickLocalTax0 = Reader("SickLocalTax0")
                    mSickStateWages1 = Reader("SickStateWages1")
                    mSickStateTax1 = Reader("SickStatetax1")
                    mSickLocalWages1 = Reader("SickLocalWages1")
                    mSickLocalTax1 = Reader("SickLocalTax1")
                End While
            Finally
                ' Closing in Finally frees the shared connection for the next command even when a
                ' column read or conversion throws partway through the loop.
                Reader.Close()
            End Try
        End Sub

        ''' <summary>
        ''' Fills a table with at most the one row matching Id, copies all fields into it and lets
        ''' the command builder generate the INSERT or UPDATE that Ada.Update runs.
        ''' </summary>
        Public Sub Save()
            Dim Ada As New OleDb.OleDbDataAdapter
            Dim Comm As New OleDb.OleDbCommand
            Comm.Connection = AppState.Company.Connection
            ' With mId 0 this is expected to return no rows, which leaves an empty table with the
            ' right schema for NewRow.
            Comm.CommandText = "SELECT TOP 1 * FROM aEmW2 WHERE Id =" & mId
            Ada.SelectCommand = Comm
            Dim Bld As New OleDb.OleDbCommandBuilder(Ada)
            Dim Tbl As New DataTable
            Dim Row As DataRow
            Ada.Fill(Tbl)
            ' For an existing record Rows(0) is the row just fetched by Id, and its Id is written
            ' back with the same value.
            If mId = 0 Then
                Row = Tbl.NewRow
            Else
                Row = Tbl.Rows(0)
                Row("Id") = mId
            End If
            Row("IdEm") = mIdEm
            Row("AllocatedTips") = mAllocatedTips
            Row("NonQualPlans") = mNonQualPlans
            Row("OverrideRetirement") = mOverrideRetirement
            Row("OverrideSickPay") = mOverrideSickPay
            Row("Other0") = mOther0
            Row("Other1") = mOther1
            Row("Other2") = mOther2
            Row("Other3") = mOther3
            Row("SickFedWages") = mSickFedWages
            Row("SickFedTax") = mSickFedTax
            Row("SickSSWages") = mSickSSWages
            Row("SickSSTax") = mSickSSTax
            Row("SickMedWages") = mSickMedWages
            Row("SickMedTax") = mSickMedTax
            Row("SickStateWages0") = mSickStateWages0
            Row("SickStateTax0") = mSickStateTax0
            Row("SickLocalWages0") = mSickLocalWages0
            Row("SickLocalTax0") = mSickLocalTax0
            Row("SickStateWages1") = mSickStateWages1
            Row("SickStateTax1") = mSickStateTax1
            Row("SickLocalWages1") = mSickLocalWages1
            Row("SickLocalTax1") = mSickLocalTax1
            ' A row from NewRow is detached, so it must be added to the table, or Update would not
            ' send it as an insert.
            If mId = 0 Then
                Tbl.Rows.Add(Row)
            End If
            Ada.Update(Tbl)
            ' After an insert, @@IDENTITY on the same connection gives the key just created;
            ' storing it in mId makes every later Save on this object update that row instead of
            ' inserting another.
            If mId = 0 Then
                Comm.CommandText = "SELECT @@IDENTITY as IdNew FROM aEmW2"
                mId = Comm.ExecuteScalar()
            End If
        End Sub

    #Region "Public Properties"

        ''' <summary>
        ''' Setting this changes which row the next Save targets; setting it to 0 makes Save insert
        ''' a new row.
        ''' </summary>
        Public Property Id() As Int32
            Get
                Id = mId
            End Get
            Set(ByVal Value As Int32)
                mId = Value
            End Set
        End Property

        ''' <summary>
        ''' The constructor fills this from its argument, not from the loaded row, and Save writes
        ''' it into the row, so changing it moves the record to another employee on the next Save.
        ''' </summary>
        Public Property IdEm() As Int32
            Get
                IdEm = mIdEm
            End Get
            Set(ByVal Value As Int32)
                mIdEm = Value
            End Set
        End Property

        Public Property AllocatedTips() As Decimal
            Get
                AllocatedTips = mAllocatedTips
            End Get
            Set(ByVal Value As Decimal)
                mAllocatedTips = Value
            End Set
        End Property

        Public Property NonQualPlans() As Decimal
            Get
                NonQualPlans = mNonQualPlans
            End Get
            Set(ByVal Value As Decimal)
                mNonQualPlans = Value
            End Set
        End Property

        ''' <summary>
        ''' Any integer is stored and saved unchanged; nothing here checks the range.
        ''' </summary>
        Public Property OverrideRetirement() As Int32
            Get
                OverrideRetirement = mOverrideRetirement
            End Get
            Set(ByVal Value As Int32)
                mOverrideRetirement = Value
            End Set
        End Property

        Public Property OverrideSickPay() As Int32
            Get
                OverrideSickPay = mOverrideSickPay
            End Get
            Set(ByVal Value As Int32)
                mOverrideSickPay = Value
            End Set
        End Property

        ''' <summary>
        ''' The four Other values are saved as given; one left as Nothing is assigned to its column
        ''' as is.
        ''' </summary>
        Public Property Other0() As String
            Get
                Other0 = mOther0
            End Get
            Set(ByVal Value As String)
                mOther0 = Value
            End Set
        End Property

        Public Property Other1() As String
            Get
                Other1 = mOther1
            End Get
            Set(ByVal Value As String)
                mOther1 = Value
            End Set
        End Property

        Public Property Other2() As String
            Get
                Other2 = mOther2
            End Get
            Set(ByVal Value As String)
                mOther2 = Value
            End Set
        End Property

        Public Property Other3() As String
            Get
                Other3 = mOther3
            End Get
            Set(ByVal Value As String)
                mOther3 = Value
            End Set
        End Property

        Public Property SickFedWages() As Decimal
            Get
                SickFedWages = mSickFedWages
            End Get
            Set(ByVal Value As Decimal)
                mSickFedWages = Value
            End Set
        End Property

        Public Property SickFedTax() As Decimal
            Get
                SickFedTax = mSickFedTax
            End Get
            Set(ByVal Value As Decimal)
                mSickFedTax = Value
            End Set
        End Property

        Public Property SickSSWages() As Decimal
            Get
                SickSSWages = mSickSSWages
            End Get
            Set(ByVal Value As Decimal)
                mSickSSWages = Value
            End Set
        End Property

        Public Property SickSSTax() As Decimal
            Get
                SickSSTax = mSickSSTax
            End Get
            Set(ByVal Value As Decimal)
                mSickSSTax = Value
            End Set
        End Property

        Public Property SickMedWages() As Decimal
            Get
                SickMedWages = mSickMedWages
            End Get
            Set(ByVal Value As Decimal)
                mSickMedWages = Value
            End Set
        End Property

        Public Property SickMedTax() As Decimal
            Get
                SickMedTax = mSickMedTax
            End Get
            Set(ByVal Value As Decimal)
                mSickMedTax = Value
            End Set
        End Property

        ''' <summary>
        ''' Values ending in 0 form one set of state and local sick-pay figures; the matching
        ''' properties ending in 1 hold a second, separate set saved to their own columns.
        ''' </summary>
        Public Property SickStateWages0() As Decimal
            Get
                SickStateWages0 = mSickStateWages0
            End Get
            Set(ByVal Value As Decimal)
                mSickStateWages0 = Value
            End Set
        End Property

        Public Property SickStateTax0() As Decimal
            Get
                SickStateTax0 = mSickStateTax0
            End Get
            Set(ByVal Value As Decimal)
                mSickStateTax0 = Value
            End Set
        End Property

        Public Property SickLocalWages0() As Decimal
            Get
                SickLocalWages0 = mSickLocalWages0
            End Get
            Set(ByVal Value As Decimal)
                mSickLocalWages0 = Value
            End Set
        End Property

        Public Property SickLocalTax0() As Decimal
            Get
                SickLocalTax0 = mSickLocalTax0
            End Get
            Set(ByVal Value As Decimal)
                mSickLocalTax0 = Value
            End Set
        End Property

        ''' <summary>
        ''' Second set of state and local figures, kept apart from the set ending in 0; Save writes
        ''' each to its own column.
        ''' </summary>
        Public Property SickStateWages1() As Decimal
            Get
                SickStateWages1 = mSickStateWages1
            End Get
            Set(ByVal Value As Decimal)
                mSickStateWages1 = Value
            End Set
        End Property

        Public Property SickStateTax1() As Decimal
            Get
                SickStateTax1 = mSickStateTax1
            End Get
            Set(ByVal Value As Decimal)
                mSickStateTax1 = Value
            End Set
        End Property

        Public Property SickLocalWages1() As Decimal
            Get
                SickLocalWages1 = mSickLocalWages1
            End Get
            Set(ByVal Value As Decimal)
                mSickLocalWages1 = Value
            End Set
        End Property

        ''' <summary>
        ''' Like every property here, this only changes the field; nothing reaches the database
        ''' until Save is called.
        ''' </summary>
        Public Property SickLocalTax1() As Decimal
            Get
                SickLocalTax1 = mSickLocalTax1
            End Get
            Set(ByVal Value As Decimal)
                mSickLocalTax1 = Value
            End Set
        End Property

    #End Region

    End Class
End Namespace
