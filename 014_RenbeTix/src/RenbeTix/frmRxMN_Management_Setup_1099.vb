' Designer-side declaration of a Windows Forms dialog with controls for sort choice, column count,
' active, inactive and terminated checkboxes, title and button text, OK, Cancel, Help and Clear
' buttons, and two panels. Dispose releases the component container before the base form, and
' three private fields hold a report identifier, a 1099 report object and an index.
Namespace RenbeTix
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Public Class frmRxMN_Management_Setup_1099
        Inherits System.Windows.Forms.Form

        'Form overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' The Finally block makes the base form's Dispose run even if disposing the container
            ' throws, so the form's own resources are still released.
            Try
                ' Components are released only on explicit disposal; the Nothing check covers a
                ' form with no component container.
                If disposing AndAlso _components IsNot Nothing Then
                    _components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        'Required by the Windows Form Designer
        Private _components As System.ComponentModel.IContainer

        ''' <summary>
        ''' WithEvents lets methods attach to these controls' events through Handles clauses.
        ''' </summary>
        Friend WithEvents cboSort As System.Windows.Forms.ComboBox
        Friend WithEvents lblSort As System.Windows.Forms.Label
        Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
        Friend WithEvents lblColumns As System.Windows.Forms.Label
        Friend WithEvents grpInclude As System.Windows.Forms.GroupBox
        Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
        Friend WithEvents chkActive As System.Windows.Forms.CheckBox
        Friend WithEvents txtButton As System.Windows.Forms.TextBox
        Friend WithEvents txtTitle As System.Windows.Forms.TextBox
        Friend WithEvents lblButton As System.Windows.Forms.Label
        Friend WithEvents lblTitle As System.Windows.Forms.Label
        Friend WithEvents btnClear As System.Windows.Forms.Button
        Friend WithEvents btnHelp As System.Windows.Forms.Button
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents btnOK As System.Windows.Forms.Button
        Friend WithEvents chkTerminated As System.Windows.Forms.CheckBox
        Friend WithEvents pnlSizeScroll As System.Windows.Forms.Panel
        Friend WithEvents pnlSizeFixed As System.Windows.Forms.Panel

        Private _reportIdentifier As RenbeTix.Support.cEnum.RpIdentifier
        ''' <summary>
        ''' The Global prefix resolves Reports from the root namespace rather than as
        ''' RenbeTix.Reports under the enclosing namespace.
        ''' </summary>
        Private _managementOptions As Global.Reports.Form1099Report
        Private _nextItemIndex As Integer

    End Class
End Namespace
