' Builds the export setup form for one export kind and releases its component container on
' disposal. The constructor creates the export profile for the requested kind and sets the width
' from btnPy. It chooses an anchor point based on the PA feature flag. For the export kinds that
' have their own settings group, it moves that group box onto the form at the anchor and shows it.
' It then sizes the height so btnOK fits below the last visible content.
Namespace RenbeTix
Partial Public Class frmExSetup
    Inherits System.Windows.Forms.Form

    Private _previousSetupInfo As Reports.ExportProfile

    ''' <summary>
    ''' The tab control's location is the anchor point for kind-specific groups when the PA feature
    ''' is enabled.
    ''' </summary>
    Friend WithEvents tab As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Universal export controls: an available list and a breakout list, with add/remove buttons
    ''' and up/down repeat buttons for moving items between and within them.
    ''' </summary>
    Friend WithEvents btnUnivRemove As System.Windows.Forms.Button
    Friend WithEvents btnUnivAdd As System.Windows.Forms.Button
    Friend WithEvents rptUnivDown As Controls.RepeatButton
    Friend WithEvents rptUnivUp As Controls.RepeatButton
    Friend WithEvents lblUnivBreakout As System.Windows.Forms.Label
    Friend WithEvents lblUnivAvailable As System.Windows.Forms.Label
    Friend WithEvents lstUnivAvailable As System.Windows.Forms.ListBox
    Friend WithEvents lstUnivBreakout As System.Windows.Forms.ListBox
    ''' <summary>
    ''' General ledger department group, with the same available/breakout list arrangement as the
    ''' Universal controls.
    ''' </summary>
    Friend WithEvents grpGeneralLedger_Dept As System.Windows.Forms.GroupBox
    Friend WithEvents btnGLRemove As System.Windows.Forms.Button
    Friend WithEvents btnGLAdd As System.Windows.Forms.Button
    Friend WithEvents rptGLDown As Controls.RepeatButton
    Friend WithEvents rptGLUp As Controls.RepeatButton
    Friend WithEvents lblGLBreakout As System.Windows.Forms.Label
    Friend WithEvents lblGLAvailable As System.Windows.Forms.Label
    Friend WithEvents lstGLAvailable As System.Windows.Forms.ListBox
    Friend WithEvents lstGLBreakout As System.Windows.Forms.ListBox


    ''' <summary>
    ''' exportWhat selects the profile and the group box that is shown; a kind that no Case handles
    ''' keeps the designer height.
    ''' </summary>
    Friend Sub New(ByVal exportWhat As Support.cEnum.ExIdentifier)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        _exportSetup = New Reports.ExportProfile(exportWhat)
        ' Width ends 25 pixels past the right edge of btnPy.
        Me.Width = btnPy.Left + btnPy.Width + 25

        ' Fixed vertical margin in pixels, added below btnOK in every height formula.
        Dim tmr As Integer = 60
        Dim loc As Point


        ' With PA enabled, groups go at the tab control's position. Otherwise chkPa and btnPa are
        ' hidden and groups take chkPa's position instead.
        If Reports.AppState.Program.Feature(Support.cEnum.ProgramFeature.PA) Then
            loc = tab.Location
            chkPa.Visible = True
            btnPa.Visible = True
        Else
            loc = chkPa.Location
            chkPa.Visible = False
            btnPa.Visible = False
        End If

        ' Kinds without a settings group use loc.Y + btnOK.Height + tmr; for example, loc.Y 40 and
        ' btnOK.Height 23 give 40 + 23 + 60 = 123. Kinds with a group use the group's bottom edge
        ' instead; for example, Top 40, Height 200 and btnOK.Height 23 give 40 + 200 + 23 + 60 =
        ' 323.
        Select Case _exportSetup.Identifier
            Case Support.cEnum.ExIdentifier.Accpac, Support.cEnum.ExIdentifier.Generic
                Me.Height = (loc.Y + btnOK.Height + tmr)

            Case Support.cEnum.ExIdentifier.Charter
                ' The Charter group is shown only when the session's Pg reports the Charter
                ' feature; otherwise Charter is sized like the kinds without a group.
                If Reports.AppState.Session.Pg.Feature(Support.cEnum.ProgramFeature.Charter) Then
                    ' Reparenting to the form comes before setting Location, so the anchor is read
                    ' in form coordinates, and Top/Height are read after the move for the height.
                    grpCharter.Parent = Me
                    grpCharter.Location = loc
                    grpCharter.Visible = True
                    Me.Height = (grpCharter.Top + grpCharter.Height + btnOK.Height + tmr)
                Else
                    Me.Height = (loc.Y + btnOK.Height + tmr)
                End If

            Case Support.cEnum.ExIdentifier.CompUFloor
                grpCompUFloor.Parent = Me
                grpCompUFloor.Location = loc
                grpCompUFloor.Visible = True
                Me.Height = (grpCompUFloor.Top + grpCompUFloor.Height + btnOK.Height + tmr)

            Case Support.cEnum.ExIdentifier.Custom
                grpCustom.Parent = Me
                grpCustom.Location = loc
                grpCustom.Visible = True
                Me.Height = (grpCustom.Top + grpCustom.Height + btnOK.Height + tmr)

            Case Support.cEnum.ExIdentifier.CaltaNorSolutions
                grpCaltaNorSolutions.Parent = Me
                grpCaltaNorSolutions.Location = loc
                grpCaltaNorSolutions.Visible = True
                Me.Height = (grpCaltaNorSolutions.Top + grpCaltaNorSolutions.Height + btnOK.Height + tmr)

            Case Support.cEnum.ExIdentifier.DataPlus
                Me.Height = (loc.Y + btnOK.Height + tmr)

            Case Support.cEnum.ExIdentifier.GeneralLedger_Dept
                grpGeneralLedger_Dept.Parent = Me
                grpGeneralLedger_Dept.Location = loc
                grpGeneralLedger_Dept.Visible = True
                Me.Height = (grpGeneralLedger_Dept.Top + grpGeneralLedger_Dept.Height + btnOK.Height + tmr)

            Case Support.cEnum.ExIdentifier.Infinity
                Me.Height = (loc.Y + btnOK.Height + tmr)

            Case Support.cEnum.ExIdentifier.Infinity_GA
                Me.Height = (loc.Y + btnOK.Height + tmr)

            Case Support.cEnum.ExIdentifier.Infinity_JM
                Me.Height = (loc.Y + btnOK.Height + tmr)

            Case Support.cEnum.ExIdentifier.Money
                grpMoney.Parent = Me
                grpMoney.Location = loc
                grpMoney.Visible = True
                Me.Height = (grpMoney.Top + grpMoney.Height + btnOK.Height + tmr)

            Case Support.cEnum.ExIdentifier.Peasoup
                Me.Height = (loc.Y + btnOK.Height + tmr)

            Case Support.cEnum.ExIdentifier.P21_Acclaim
                grpP21_Acclaim.Parent = Me
                grpP21_Acclaim.Location = loc
                grpP21_Acclaim.Visible = True
                Me.Height = (grpP21_Acclaim.Top + grpP21_Acclaim.Height + btnOK.Height + tmr)

            Case Support.cEnum.ExIdentifier.QuickBooks
                grpQuickBooks.Parent = Me
                grpQuickBooks.Location = loc
                grpQuickBooks.Visible = True
                Me.Height = (grpQuickBooks.Top + grpQuickBooks.Height + btnOK.Height + tmr)

            Case Support.cEnum.ExIdentifier.Quicken
                grpQuicken.Parent = Me
                grpQuicken.Location = loc
                grpQuicken.Visible = True
                Me.Height = (grpQuicken.Top + grpQuicken.Height + btnOK.Height + tmr)

            Case Support.cEnum.ExIdentifier.Solomon
                Me.Height = (loc.Y + btnOK.Height + tmr)

            Case Support.cEnum.ExIdentifier.Universal
                grpUniversal.Parent = Me
                grpUniversal.Location = loc
                grpUniversal.Visible = True
                Me.Height = (grpUniversal.Top + grpUniversal.Height + btnOK.Height + tmr)

        End Select
    End Sub                               'NEW
    ''' <summary>
    ''' disposing is True when called through Dispose; only then are the managed components
    ''' released, and the base form is always disposed last.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' _components may be Nothing if the designer created no components, hence the check
            ' before disposing it.
            If Not (_components Is Nothing) Then
                _components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing) 'Dispose
    End Sub
#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Container disposed in Dispose; it owns designer-created components, not the controls added
    ''' to the form.
    ''' </summary>
    Private _components As System.ComponentModel.IContainer
    Friend WithEvents btnHelp As System.Windows.Forms.Button
#End Region


End Class
End Namespace
