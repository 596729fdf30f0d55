' Plays a completion sound, checks how old a company's stored pay date is, reads free drive space
' through WMI and opens the backup dialog. clsSpSelect builds a context menu over a ListBox or
' ListView target. The options it offers depend on company settings, the program mode and the
' scheduling feature. If only Select All would be offered, the constructor selects everything at
' once instead of showing the menu. Any other choice opens a modal selection form on the target
' and then raises SelectionComplete.
Option Strict On
Option Explicit On

Imports RenbeTix.Support.cEnum
Imports System.Management

Namespace RenbeTix
Public Class PGeneral
    ''' <summary>
    ''' Declares the ANSI PlaySound entry of winmm.dll; its result is zero when no sound is played,
    ''' which PlayWav checks.
    ''' </summary>
    Private Declare Function PlaySound Lib "winmm.dll" Alias "PlaySoundA" (ByRef s As String, ByVal i1 As Integer, ByVal i2 As Integer) As Integer

    ''' <summary>
    ''' Does nothing unless the user's sound setting is on; otherwise it tries complete.wav
    ''' asynchronously and falls back to the system beep.
    ''' </summary>
    Public Shared Sub PlayWav()
        If Reports.AppState.User.Setting_UseSound Then
            ' Starts at zero so that a missing library, caught below, leads to the beep just as a
            ' failed play does.
            Dim li_Played As Integer = 0
            Try
                li_Played = PlaySound("complete.wav", 0, &H2011) 'SND_NOWAIT (0x2000) Or SND_NOSTOP (0x10) Or SND_ASYNC (1)
            Catch ex As DllNotFoundException
                ' No winmm.dll under Mono: the beep below is heard instead.
            End Try
            ' Zero means the sound did not play, for instance a missing file or another sound
            ' already playing under SND_NOSTOP, so the beep keeps the signal audible.
            If li_Played = 0 Then
                Beep()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when the table holds no pay dates, or when its earliest pay date lies 0 to 30
    ''' days before adToday. Payroll mode reads aPy and every other mode reads aPa. adPaydate
    ''' receives the date only when one is found; otherwise it keeps the value passed in.
    ''' </summary>
    Friend Shared Function IsWithinPayPeriod(ByVal aeMode As ProgramMode, ByVal adToday As Date, ByRef adPaydate As Date) As Boolean
        Dim lcmd As New OleDb.OleDbCommand
        lcmd.Connection = Reports.AppState.Company.Connection
        If aeMode = ProgramMode.pmPayroll Then
            lcmd.CommandText = "SELECT DISTINCT PayDate FROM aPy ORDER BY PayDate"
        Else
            lcmd.CommandText = "SELECT DISTINCT PayDate FROM aPa ORDER BY PayDate"
        End If
        If lcmd.ExecuteScalar Is Nothing Then
            'empty asp file so just go to paycode.
            IsWithinPayPeriod = True
            Exit Function
        Else
            ' ExecuteScalar yields the first row's PayDate, which the ascending sort makes the
            ' earliest one.
            adPaydate = CType(lcmd.ExecuteScalar, Date)
            ' Positive when adToday is later: a pay date 35 days before adToday gives 35 and
            ' fails, one 10 days after gives -10 and fails, and exactly 30 passes.
            Dim lnDays As Long = DateDiff(DateInterval.Day, adPaydate, adToday)
            If lnDays > 30 Or lnDays < 0 Then
                'file is over 30 days old or was saved from the future.
                IsWithinPayPeriod = False
                Exit Function
            End If
        End If

        IsWithinPayPeriod = True
    End Function

    ''' <summary>
    ''' Scans the Win32_LogicalDisk instances and compares each Name with as_Drive through ToUpper,
    ''' so "c:" matches "C:", while "C:\" matches nothing and yields the sentinel.
    ''' </summary>
    Public Shared Function GetDiskSpace(ByVal as_Drive As String) As Long
        ' Returns free disk space in bytes on path given in as_Drive.
        ' as_Drive must be in the form "C:" (or whatever).
        Dim lco_Wmi As ManagementClass
        Try
            lco_Wmi = New ManagementClass("Win32_LogicalDisk")
        Catch ex As NotImplementedException
            ' Mono has no WMI: answered as for a drive WMI does not list (below).
            Return 9999999999
        End Try
        Dim lco_Instances As ManagementObjectCollection = lco_Wmi.GetInstances()

        Dim li_oInstance As ManagementObject
        Dim lb_Found As Boolean = False

        Dim lu_FreeSpace As System.UInt64 ' WMI returns the free space as a System.UInt64
        For Each li_oInstance In lco_Instances
            If CStr(li_oInstance("Name")).ToUpper() = as_Drive.ToUpper Then
                ' Stops at the first matching drive; FreeSpace arrives as UInt64 and is turned
                ' into a Long through its string form below.
                lu_FreeSpace = CULng(li_oInstance("FreeSpace"))
                lb_Found = True
                Exit For
            End If
        Next

        ' The same 9999999999 is returned when WMI is unavailable and when the drive is not
        ' listed, so callers cannot tell these cases from a drive with that much free space.
        If lb_Found Then
            'return the free space
            GetDiskSpace = CLng(lu_FreeSpace.ToString)
        Else
            'could not find the drive. Return max value.
            GetDiskSpace = 9999999999
        End If
    End Function

    ''' <summary>
    ''' Shows the backup form modally, so the call returns only after it closes.
    ''' </summary>
    Public Shared Sub DoBackup()
        Dim laFr As New frmUtBackup
        laFr.ShowDialog()
    End Sub
End Class


''' <summary>
''' Selects items in the second control, a ListBox or ListView, through a context menu anchored to
''' the first control.
''' </summary>
Public Class clsSpSelect

    ''' <summary>
    ''' Raised only after a selection form closes; Select All does not raise it, and during the
    ''' constructor no handler could be attached yet.
    ''' </summary>
    Public Event SelectionComplete()

    Private moControl1 As Control
    Private moControl2 As Control
    ''' <summary>
    ''' Handed to every selection form this class opens.
    ''' </summary>
    Private moPoint As Point
    Private moSelectForm As frmSpSelectForm

    Private moContextMenu As New ContextMenu
    Private WithEvents mnuSelectAll As New System.Windows.Forms.MenuItem("Select All")
    Private WithEvents mnuEmGroup As New System.Windows.Forms.MenuItem("Select by Employee Group...")
    Private WithEvents mnuRcGroup As New System.Windows.Forms.MenuItem("Select by Recipient Group...")
    Private WithEvents mnuDepartment As New System.Windows.Forms.MenuItem("Select by Department...")
    Private WithEvents mnuJobCode As New System.Windows.Forms.MenuItem("Select by Job Code...")
    Private WithEvents mnuJobClass As New System.Windows.Forms.MenuItem("Select by Job Class...")
    Private WithEvents mnuJobCategory As New System.Windows.Forms.MenuItem("Select by Job Category...")

    Friend Sub New(ByVal aoControl1 As Control, ByVal aoControl2 As Control, ByVal aePoint As Point, ByVal aeMode As ProgramMode)
        moControl1 = aoControl1
        moControl2 = aoControl2
        moPoint = aePoint
        Dim llAdded As Boolean = False

        'add options
        moContextMenu.MenuItems.Add(mnuSelectAll)
        ' Vertical menu offset from the top of moControl1: 25 for the base, then 17 more per added
        ' item, so the menu opens above the control; with employee groups and scheduling, -25 - 17
        ' - 68 gives -110.
        Dim lnOffset As Integer = -25
        ' Employee groups need payroll or scheduling mode, recipient groups need accounts or
        ' scheduling mode, and each also needs the company setting.
        If Reports.AppState.Company.UseEmGroups And (aeMode = ProgramMode.pmPayroll Or aeMode = ProgramMode.pmScheduling) Then
            moContextMenu.MenuItems.Add(mnuEmGroup)
            lnOffset -= 17
            llAdded = True
        End If
        If Reports.AppState.Company.UseRcGroups And (aeMode = ProgramMode.pmAccounts Or aeMode = ProgramMode.pmScheduling) Then
            moContextMenu.MenuItems.Add(mnuRcGroup)
            lnOffset -= 17
            llAdded = True
        End If
        If Reports.AppState.Program.Feature(ProgramFeature.pfScheduling) Then
            moContextMenu.MenuItems.Add(mnuDepartment)
            moContextMenu.MenuItems.Add(mnuJobCode)
            moContextMenu.MenuItems.Add(mnuJobClass)
            moContextMenu.MenuItems.Add(mnuJobCategory)
            ' Four items at 17 each.
            lnOffset -= 68
            llAdded = True
        End If

        If Not llAdded Then
            'If we only have select all, just do it. No need to pop up the menu.
            SelectAll()
        Else
            moContextMenu.Show(moControl1, New Point(0, lnOffset))
        End If
    End Sub

    Private Sub SelectAll()
        ' Only ListBox and ListView targets are handled, item by item; any other control is left
        ' as it is.
        If TypeOf moControl2 Is ListBox Then
            For lnIndex As Integer = 0 To CType(moControl2, ListBox).Items.Count - 1
                CType(moControl2, ListBox).SetSelected(lnIndex, True)
            Next
        ElseIf TypeOf moControl2 Is ListView Then
            For lnIndex As Integer = 0 To CType(moControl2, ListView).Items.Count - 1
                CType(moControl2, ListView).Items(lnIndex).Selected = True
            Next
        End If
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        SelectAll()
    End Sub

    ''' <summary>
    ''' The handlers below share these steps: a modal frmSpSelectForm on the target for one
    ''' Selection kind, then SelectionComplete once it closes, whatever its result.
    ''' </summary>
    Private Sub mnuEmGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEmGroup.Click
        moSelectForm = New frmSpSelectForm(moControl2, Selection.seEmployeeGroup, moPoint)
        moSelectForm.ShowDialog()
        RaiseEvent SelectionComplete()
    End Sub
    Private Sub mnuRcGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRcGroup.Click
        moSelectForm = New frmSpSelectForm(moControl2, Selection.seRecipientGroup, moPoint)
        moSelectForm.ShowDialog()
        RaiseEvent SelectionComplete()
    End Sub
    Private Sub mnuDepartment_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDepartment.Click
        moSelectForm = New frmSpSelectForm(moControl2, Selection.seDepartment, moPoint)
        moSelectForm.ShowDialog()
        RaiseEvent SelectionComplete()
    End Sub

    Private Sub mnuJobCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuJobCode.Click
        moSelectForm = New frmSpSelectForm(moControl2, Selection.seJobCode, moPoint)
        moSelectForm.ShowDialog()
        RaiseEvent SelectionComplete()
    End Sub

    Private Sub mnuJobClass_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuJobClass.Click
        moSelectForm = New frmSpSelectForm(moControl2, Selection.seJobClass, moPoint)
        moSelectForm.ShowDialog()
        RaiseEvent SelectionComplete()
    End Sub

    Private Sub mnuJobCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuJobCategory.Click
        moSelectForm = New frmSpSelectForm(moControl2, Selection.seJobCategory, moPoint)
        moSelectForm.ShowDialog()
        RaiseEvent SelectionComplete()
    End Sub
End Class
End Namespace
