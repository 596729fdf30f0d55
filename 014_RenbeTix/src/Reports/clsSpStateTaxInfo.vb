Imports RenbeTix.Support

Namespace RenbeTix
''' <summary>
''' What a state's withholding asks of an employee: its filing statuses (MaritalStatus holds the
''' index into them), and whether it uses exemptions A and B and under which caption. The employee
''' and recipient forms fill the state combo with one per state tax (ToString shows the state), the
''' check and setup reports print the state's captions. The statuses and exemptions follow the
''' state withholding calculation (016 clsPy): a state whose calculation reads no status has none.
''' Maryland keeps its county code (0-25) in exemptions B; the indexer gives the county's name.
''' </summary>
Public Class clsSpStateTaxInfo

    Private ReadOnly _state As String
    Private ReadOnly _statuses As String()
    Private ReadOnly _exemptionsAText As String
    Private ReadOnly _exemptionsBText As String

    Private Shared ReadOnly MdCounties As String() = {"Allegany", "Anne Arundel", "Baltimore City", "Baltimore County", _
        "Calvert", "Caroline", "Carroll", "Cecil", "Charles", "Dorchester", "Frederick", "Garrett", "Harford", "Howard", _
        "Kent", "Montgomery", "Prince George's", "Queen Anne's", "St. Mary's", "Somerset", "Talbot", "Washington", _
        "Wicomico", "Worcester", "No Local Tax", "Nonresident"}

    Public Sub New(ByVal as_State As String)
        _state = If(as_State, "").Trim.ToUpper
        Dim statuses As String = ""
        Dim exA As String = "Exemptions:"
        Dim exB As String = ""
        Select Case _state
            Case "AL" : statuses = "Single|Married|Married Filing Separately|Head of Household|No Personal Exemption"
            Case "AZ" : exA = "Percentage:"
            Case "CA" : statuses = "Single|Married|Head of Household" : exB = "Addl Allowances:"
            Case "CT" : statuses = "A|B|C|D|E|F" : exA = ""
            Case "DE", "NC" : statuses = "Single|Married|Head of Household"
            Case "GA" : statuses = "Single|Married|Head of Household" : exB = "Dependents:"
            Case "HI" : statuses = "Single|Married|Married, Withhold at Single|Nonresident"
            Case "IL" : exB = "Addl Allowances:"
            Case "IN" : exB = "Dependents:"
            Case "LA" : statuses = "Single|Married" : exB = "Dependents:"
            Case "MD" : statuses = "Single|Married Filing Separately|Dependent|Married Filing Jointly|Head of Household|Qualifying Widow(er)" : exB = "County:"
            Case "MA" : statuses = "Normal|Head of Household|Blind|Head of Household, Blind"
            Case "MS" : statuses = "Single|Married, Spouse Not Employed|Married, Spouse Employed|Head of Family"
            Case "MO" : statuses = "Single|Married, Spouse Not Employed|Married, Spouse Employed|Head of Household"
            Case "NE" : statuses = "Single|Married" : exB = "Ignore Special Proc:"
            Case "NJ" : statuses = "A|B|C|D|E"
            Case "PR" : statuses = "Single|Married|Married, Half Exemption|Married, No Exemption" : exB = "Allowances B:"
            Case "VA" : exB = "Age/Blind Exemptions:"
            Case "CO", "DC", "ID", "KS", "ME", "MN", "NM", "NY", "ND", "OK", "OR", "RI", "UT", "VT", "WV", "WI"
                statuses = "Single|Married"
            Case "AR", "IA", "KY", "MI", "MT", "OH", "SC"
            Case Else
                ' No state income tax (or no state chosen yet): nothing to ask.
                exA = ""
        End Select
        If statuses = "" Then _statuses = New String() {} Else _statuses = statuses.Split("|"c)
        _exemptionsAText = exA
        _exemptionsBText = exB
    End Sub

    Public ReadOnly Property State() As String
        Get
            Return _state
        End Get
    End Property

    Public ReadOnly Property StateName() As String
        Get
            Return cGen.StateName(_state)
        End Get
    End Property

    Public ReadOnly Property MaritalStatusCount() As Integer
        Get
            Return _statuses.Length
        End Get
    End Property

    Public ReadOnly Property MaritalStatusText(ByVal ai_Index As Integer) As String
        Get
            If ai_Index < 0 OrElse ai_Index >= _statuses.Length Then Return ""
            Return _statuses(ai_Index)
        End Get
    End Property

    Public ReadOnly Property IsExemptionsA() As Boolean
        Get
            Return _exemptionsAText <> ""
        End Get
    End Property

    Public ReadOnly Property IsExemptionsB() As Boolean
        Get
            Return _exemptionsBText <> ""
        End Get
    End Property

    Public ReadOnly Property ExemptionsAText() As String
        Get
            Return _exemptionsAText
        End Get
    End Property

    Public ReadOnly Property ExemptionsBtext() As String
        Get
            Return _exemptionsBText
        End Get
    End Property

    ''' <summary>The text of an exemptions B value: Maryland's county name, else the number.</summary>
    Default Public ReadOnly Property Item(ByVal ai_ExemptionsB As Integer) As String
        Get
            If _state = "MD" AndAlso ai_ExemptionsB >= 0 AndAlso ai_ExemptionsB < MdCounties.Length Then Return MdCounties(ai_ExemptionsB)
            Return CStr(ai_ExemptionsB)
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return _state
    End Function

End Class
End Namespace
