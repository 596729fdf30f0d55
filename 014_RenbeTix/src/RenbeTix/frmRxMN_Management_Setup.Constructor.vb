' Sets up a setup form. The constructor builds the designer controls, then stores the given report
' identifier and a roster report created from it. Closing the form pops the session's form stack.
' A data format registered under a fixed name is held at form level.
Imports RenbeTix.Components
Imports RenbeTix.Components.PSValidatingTextBox
Imports RenbeTix.Support
Namespace RenbeTix
Partial Public Class frmRxMN_Management_Setup
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#End Region
#Region " //--- Form Declarations."
#End Region
#Region " //--- Form Variables."
    Private _formInitialized As Boolean = False
#End Region
#Region " //--- Form Constructor and Destructor."
    Public Sub New(ByVal ae_Identifier As RenbeTix.Support.cEnum.RpIdentifier)
        MyBase.New()
        ' Runs before the fields are assigned, so any handler fired during it sees _identifier and
        ' _reportItems still unset.
        Call Me.InitializeComponent()
        Me._identifier = ae_Identifier
        Me._reportItems = New Reports.EmployeeRosterReport(ae_Identifier)
    End Sub
    ' + ---------------------------------------------------------------------------------------------------- + '
    Private Sub HandleFormClosing( _
            ByVal Sender As System.Object, _
            ByVal e As System.Windows.Forms.FormClosingEventArgs) _
            Handles MyBase.FormClosing

        ' Pops one entry on every closing, whatever e.CloseReason is.
        Reports.AppState.Session.FormStack.Pop()

    End Sub
#End Region
#Region " //--- Form Properties."
#End Region
#Region " //--- Form Methods."

#End Region
#Region " //--- Form-level Event Handlers."

    ''' <summary>
    ''' GetFormat registers the name on first use and returns the same format id for that name on
    ''' later calls.
    ''' </summary>
    Private _itemFormat As System.Windows.Forms.DataFormats.Format = Windows.Forms.DataFormats.GetFormat("RpItemFormat")

#End Region
#Region " //--- Generic Form Control Event Handlers."
#End Region
End Class
End Namespace
