' A dialog that shows an employee's hire and termination dates and lets the user choose the months
' counted as employed, held in the string _monthlyEmployment that cGen reads and edits by bit
' index: index 0 is the automatic flag and indexes 1 to 12 are January to December. The caller
' sets the write-only date and status properties and MonthlyEmployment, calls Initialize before
' showing the form, and reads MonthlyEmployment back after an OK result. While automatic mode is
' on, the months come from cGen.MonthlyEmploymentStatus and the month group is disabled.
Imports RenbeTix.Support

Namespace RenbeTix
Partial Public Class frmEmMonthlyEmployment

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Data Members "

    Private _hiredDate As Date
    Private _isTerminated As Boolean
    Private _terminatedDate As Date
    Private _monthlyEmployment As String

#End Region

    Public WriteOnly Property DateHired() As Date
        Set(ByVal Value As Date)
            _hiredDate = Value
        End Set
    End Property

    Public WriteOnly Property IsTerminated() As Boolean
        Set(ByVal Value As Boolean)
            _isTerminated = Value
        End Set
    End Property

    Public WriteOnly Property DateTerminated() As Date
        Set(ByVal Value As Date)
            _terminatedDate = Value
        End Set
    End Property

    Public Property MonthlyEmployment() As String
        Get
            Return _monthlyEmployment
        End Get
        Set(ByVal Value As String)
            _monthlyEmployment = Value
        End Set
    End Property

    ''' <summary>
    ''' Must run after the properties are set, since it formats the dates and may recompute the
    ''' month bits from them.
    ''' </summary>
    Public Sub Initialize()

        ' The date 1/1/1753 is treated as no recorded date and shown as "Unknown" instead of being
        ' formatted.
        If _hiredDate = #1/1/1753# Then
            txtHired.Text = "Unknown"
        Else
            txtHired.Text = Format(_hiredDate, AppState.Company.DateFormat)
        End If

        ' The termination date is only looked at when IsTerminated was set; otherwise the field
        ' shows "N/A" whatever date was passed.
        If _isTerminated Then
            If _terminatedDate = #1/1/1753# Then
                txtTerminated.Text = "Unknown"
            Else
                txtTerminated.Text = Format(_terminatedDate, AppState.Company.DateFormat)
            End If
        Else
            txtTerminated.Text = "N/A"
        End If

        ' When bit 0 is set, the stored months are replaced by ones computed from the dates.
        ' Setting chkAuto.Checked also raises CheckedChanged if the value changes, and that
        ' handler recomputes or clears bit 0 and redisplays the months on its own.
        If cGen.BitCheck(_monthlyEmployment, 0) Then
            chkAuto.Checked = True
            _monthlyEmployment = cGen.MonthlyEmploymentStatus(_hiredDate, _isTerminated, _terminatedDate)
        Else
            chkAuto.Checked = False
        End If

        ' Covers the case where the checkbox state did not change, so the handler did not redraw
        ' the months.
        DisplayMonths()

    End Sub

    ''' <summary>
    ''' Copies bits 1 to 12 onto the month checkboxes in calendar order; bit 0 is shown only through
    ''' chkAuto.
    ''' </summary>
    Private Sub DisplayMonths()

        chkJan.Checked = cGen.BitCheck(_monthlyEmployment, 1)
        chkFeb.Checked = cGen.BitCheck(_monthlyEmployment, 2)
        chkMar.Checked = cGen.BitCheck(_monthlyEmployment, 3)
        chkApr.Checked = cGen.BitCheck(_monthlyEmployment, 4)
        chkMay.Checked = cGen.BitCheck(_monthlyEmployment, 5)
        chkJun.Checked = cGen.BitCheck(_monthlyEmployment, 6)
        chkJul.Checked = cGen.BitCheck(_monthlyEmployment, 7)
        chkAug.Checked = cGen.BitCheck(_monthlyEmployment, 8)
        chkSep.Checked = cGen.BitCheck(_monthlyEmployment, 9)
        chkOct.Checked = cGen.BitCheck(_monthlyEmployment, 10)
        chkNov.Checked = cGen.BitCheck(_monthlyEmployment, 11)
        chkDec.Checked = cGen.BitCheck(_monthlyEmployment, 12)

    End Sub

    Private Sub chkAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAuto.CheckedChanged

        ' Months can be edited by hand only while automatic mode is off.
        grp.Enabled = Not chkAuto.Checked

        If chkAuto.Checked Then
            _monthlyEmployment = cGen.MonthlyEmploymentStatus(_hiredDate, _isTerminated, _terminatedDate)
        Else
            ' Turning automatic mode off keeps the current months as a starting point and clears
            ' only the flag bit.
            _monthlyEmployment = cGen.BitReset(_monthlyEmployment, 0)
        End If

        DisplayMonths()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' Writes each month checkbox back into its bit; bit 0 is not touched here, so the
        ' automatic flag set through chkAuto carries into the result.
        _monthlyEmployment = cGen.BitSetAs(_monthlyEmployment, 1, chkJan.Checked)
        _monthlyEmployment = cGen.BitSetAs(_monthlyEmployment, 2, chkFeb.Checked)
        _monthlyEmployment = cGen.BitSetAs(_monthlyEmployment, 3, chkMar.Checked)
        _monthlyEmployment = cGen.BitSetAs(_monthlyEmployment, 4, chkApr.Checked)
        _monthlyEmployment = cGen.BitSetAs(_monthlyEmployment, 5, chkMay.Checked)
        _monthlyEmployment = cGen.BitSetAs(_monthlyEmployment, 6, chkJun.Checked)
        _monthlyEmployment = cGen.BitSetAs(_monthlyEmployment, 7, chkJul.Checked)
        _monthlyEmployment = cGen.BitSetAs(_monthlyEmployment, 8, chkAug.Checked)
        _monthlyEmployment = cGen.BitSetAs(_monthlyEmployment, 9, chkSep.Checked)
        _monthlyEmployment = cGen.BitSetAs(_monthlyEmployment, 10, chkOct.Checked)
        _monthlyEmployment = cGen.BitSetAs(_monthlyEmployment, 11, chkNov.Checked)
        _monthlyEmployment = cGen.BitSetAs(_monthlyEmployment, 12, chkDec.Checked)

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        _ShowHelp()
    End Sub

    Private Sub Me_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        ' Marking the event handled keeps it from reaching parent controls, so the help topic
        ' opens once.
        hlpevent.Handled = True
        _ShowHelp()
    End Sub

    Private Sub _ShowHelp()
        cGen.ShowHelpTopic(AppState.MainForm, "EmMod_Employment")
    End Sub

End Class
End Namespace
