' Declares the controls and private state for a Windows Forms setup dialog and releases its
' component container when the form is disposed. The controls include numbered drop boxes with
' labels, a list, a sort selector, a column count, active/inactive/terminated checkboxes, title
' and button text boxes, action buttons and two panels. Three private fields hold an identifier,
' an employee roster report object and a drag index for use by the rest of the class. Dispose
' frees the container first and then always hands off to the base form.
Imports RenbeTix.Controls
Imports RenbeTix.Support.cEnum

Namespace RenbeTix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmRxMN_Management_Setup
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each numbered DropBox and Label from 16 to 35 is declared WithEvents, so other parts of this
    ''' partial class can attach handlers through Handles clauses.
    ''' </summary>
    Friend WithEvents DropBox16 As RenbeTix.Controls.DropBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents DropBox17 As RenbeTix.Controls.DropBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents DropBox18 As RenbeTix.Controls.DropBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents DropBox19 As RenbeTix.Controls.DropBox
    Friend WithEvents DropBox20 As RenbeTix.Controls.DropBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents DropBox21 As RenbeTix.Controls.DropBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents DropBox22 As RenbeTix.Controls.DropBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents DropBox23 As RenbeTix.Controls.DropBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents DropBox24 As RenbeTix.Controls.DropBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents DropBox25 As RenbeTix.Controls.DropBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents DropBox26 As RenbeTix.Controls.DropBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents DropBox27 As RenbeTix.Controls.DropBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents DropBox28 As RenbeTix.Controls.DropBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents DropBox29 As RenbeTix.Controls.DropBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents DropBox30 As RenbeTix.Controls.DropBox
    Friend WithEvents DropBox31 As RenbeTix.Controls.DropBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents DropBox32 As RenbeTix.Controls.DropBox
    Friend WithEvents DropBox33 As RenbeTix.Controls.DropBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents DropBox34 As RenbeTix.Controls.DropBox
    Friend WithEvents DropBox35 As RenbeTix.Controls.DropBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents lblHeading As System.Windows.Forms.Label
    ''' <summary>
    ''' The numbered pairs are followed by the dialog's own controls: heading, list, sort and column
    ''' settings, inclusion checkboxes, title and button text, and action buttons.
    ''' </summary>
    Friend WithEvents lstMan As System.Windows.Forms.ListBox
    Friend WithEvents cboSort As System.Windows.Forms.ComboBox
    Friend WithEvents lblSort As System.Windows.Forms.Label
    ''' <summary>
    ''' nudColumns is a NumericUpDown, so its Value is a Decimal clamped between its Minimum and
    ''' Maximum.
    ''' </summary>
    Friend WithEvents nudColumns As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblColumns As System.Windows.Forms.Label
    Friend WithEvents grpInclude As System.Windows.Forms.GroupBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents chkActive As System.Windows.Forms.CheckBox
    Friend WithEvents txtButton As System.Windows.Forms.TextBox
    Friend WithEvents lblButton As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkTerminated As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' One panel is named for fixed sizing and one for scrolling; both are declared WithEvents like
    ''' the other controls.
    ''' </summary>
    Friend WithEvents pnlSizeFixed As System.Windows.Forms.Panel
    Friend WithEvents pnlSizeScroll As System.Windows.Forms.Panel
    Friend WithEvents btnNewHire As System.Windows.Forms.Button

    ''' <summary>
    ''' _identifier is typed by the RpIdentifier enumeration from RenbeTix.Support.cEnum and starts
    ''' at that enum's zero value until it is assigned.
    ''' </summary>
    Private _identifier As RenbeTix.Support.cEnum.RpIdentifier
    ''' <summary>
    ''' _reportItems is a reference field, so it is Nothing until assigned and must be checked
    ''' before use.
    ''' </summary>
    Private _reportItems As Global.Reports.EmployeeRosterReport
    ''' <summary>
    ''' _dragIndex starts at 0, which is also a valid list index, so it cannot tell "no drag" apart
    ''' from the first item.
    ''' </summary>
    Private _dragIndex As Integer

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even when disposing the container throws.
        Try
            ' The container is freed only on explicit disposal and only if one was created; a
            ' finalizer call, which passes False, must not touch other managed objects.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
