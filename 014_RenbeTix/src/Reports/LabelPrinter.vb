' Prints labels onto a sheet laid out as a grid three labels wide. Subclasses call LoadOptions
' first: it reads the start slot and label count from settings, then builds and writes the report
' XML. CreateLabelElement turns a slot number into grid coordinates. DoPrint shows the offset
' dialog and, on OK, stores the offsets and pause flag, prints, and saves the next start slot.
Option Strict On
Option Explicit On

Imports System.Xml

Namespace Reports

  Friend MustInherit Class LabelPrinter : Inherits ReportItemBase


    ''' <summary>
    ''' Slot on the sheet where printing begins, read from the "Labels" settings and written back by
    ''' DoPrint after a print.
    ''' </summary>
    Protected LabelStartPosition As Integer
    Protected LabelFormat As RenbeTix.Support.cEnum.FormatName
    Protected LabelOption As String
    ''' <summary>
    ''' Taken from the individual or the multi count setting, chosen by LabelOption.
    ''' </summary>
    Protected LabelCount As Integer

    '===============================================================================================
    '= Create and hold reference to print form
    '===============================================================================================
    Private WithEvents mf_Form As RenbeTix.frmRxLabelPrint


    '===============================================================================================
    Friend Sub New()
      MyBase.New()

      IsForm = True

      IsBusy = True

      ApplyPrinterSettings(True, False, "**", 0)

    End Sub

    '===============================================================================================
    Protected Sub LoadOptions(ByVal vnReportIdentifiers As RenbeTix.Support.cEnum.RpIdentifier)

      ' CInt throws on a stored value that is not numeric. A missing setting falls back to slot 0.
      LabelStartPosition = CInt(AppState.Session2.SettingsStore.GetSetting("Labels", "Start Position", "0"))

      LabelOption = ReadDefaultSetting(vnReportIdentifiers, "MM Label Option", "Individual")
      ' Any option text other than exactly "Individual" selects the multi count.
      If (LabelOption = "Individual") Then
        LabelCount = CInt(ReadDefaultSetting(vnReportIdentifiers, "MM Label Individual Count", "1"))
      Else
        LabelCount = CInt(ReadDefaultSetting(vnReportIdentifiers, "MM Label Multi Count", "1"))
      End If

      ' The label fields must be set before this call, so the XML is built from them.
      BuildReportXml()

      WriteLayoutXml()

    End Sub


    '===============================================================================================
    Protected Function CreateLabelElement(ByVal vnPosition As Integer) As XmlElement
      Dim fiXEL As XmlElement
      fiXEL = Document.CreateElement("Label")
      'Position  X  Y
      '0         0  0
      '1         1  0
      '2         2  0
      '3         0  1
      '4         1  1
      '5         2  1
      '6         0  2
      Dim xpos As Integer
      Dim ypos As Integer

      ' Slots fill left to right, then top to bottom, so X is the slot mod 3 and Y is the slot
      ' divided by 3. For example, slot 17 gives X = 2 and Y = 5. Slots outside 0 to 29 match no
      ' case and keep X = 0 and Y = 0.
      Select Case vnPosition
        Case 0 : xpos = 0 : ypos = 0
        Case 1 : xpos = 1 : ypos = 0
        Case 2 : xpos = 2 : ypos = 0
        Case 3 : xpos = 0 : ypos = 1
        Case 4 : xpos = 1 : ypos = 1
        Case 5 : xpos = 2 : ypos = 1

        Case 6 : xpos = 0 : ypos = 2
        Case 7 : xpos = 1 : ypos = 2
        Case 8 : xpos = 2 : ypos = 2

        Case 9 : xpos = 0 : ypos = 3
        Case 10 : xpos = 1 : ypos = 3
        Case 11 : xpos = 2 : ypos = 3

        Case 12 : xpos = 0 : ypos = 4
        Case 13 : xpos = 1 : ypos = 4
        Case 14 : xpos = 2 : ypos = 4

        Case 15 : xpos = 0 : ypos = 5
        Case 16 : xpos = 1 : ypos = 5
        Case 17 : xpos = 2 : ypos = 5

        Case 18 : xpos = 0 : ypos = 6
        Case 19 : xpos = 1 : ypos = 6
        Case 20 : xpos = 2 : ypos = 6

        Case 21 : xpos = 0 : ypos = 7
        Case 22 : xpos = 1 : ypos = 7
        Case 23 : xpos = 2 : ypos = 7

        Case 24 : xpos = 0 : ypos = 8
        Case 25 : xpos = 1 : ypos = 8
        Case 26 : xpos = 2 : ypos = 8

        Case 27 : xpos = 0 : ypos = 9
        Case 28 : xpos = 1 : ypos = 9
        Case 29 : xpos = 2 : ypos = 9

      End Select
      fiXEL.SetAttribute("X", CStr(xpos))
      fiXEL.SetAttribute("Y", CStr(ypos))
      Return fiXEL
    End Function

    '===============================================================================================
    Protected Overrides Sub DoPrint()

      mf_Form = New RenbeTix.frmRxLabelPrint

      ' The dialog starts with the saved offsets and pause flag. Each one defaults to "0", which
      ' CBool reads as False.
      mf_Form.nudDataLR.Value = _
       CInt(AppState.Session2.SettingsStore.GetSetting("Labels", "LR Offset", "0"))

      mf_Form.nudDataUD.Value = _
       CInt(AppState.Session2.SettingsStore.GetSetting("Labels", "UD Offset", "0"))

      mf_Form.chkPause.Checked = _
       CBool(AppState.Session2.SettingsStore.GetSetting("Labels", "Pause", "0"))

      ' On Cancel, nothing is printed or saved, but the form is still disposed.
      If (mf_Form.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
        OffsetX = System.Convert.ToSingle(mf_Form.nudDataLR.Value)
        OffsetY = System.Convert.ToSingle(mf_Form.nudDataUD.Value)
        mb_RxPause = mf_Form.chkPause.Checked

        AppState.Session2.SettingsStore.SaveSetting("Labels", "LR Offset", CStr(mf_Form.nudDataLR.Value))
        AppState.Session2.SettingsStore.SaveSetting("Labels", "UD Offset", CStr(mf_Form.nudDataUD.Value))
        ' The pause flag is saved as "True" or "False", which CBool reads back on the next print.
        AppState.Session2.SettingsStore.SaveSetting("Labels", "Pause", CStr(mf_Form.chkPause.Checked))

        PrintReport()

        ' Once printing has finished, the start slot is saved as either 0 or LabelStartPosition.
        ' It is 0 if "Reset Position" is set, and otherwise whatever value LabelStartPosition
        ' holds at that point.
        If CBool(AppState.Session2.SettingsStore.GetSetting("Labels", "Reset Position", "0")) Then
          AppState.Session2.SettingsStore.SaveSetting("Labels", "Start Position", "0")
        Else
          AppState.Session2.SettingsStore.SaveSetting("Labels", "Start Position", CStr(LabelStartPosition))
        End If
      End If
      mf_Form.Dispose()

    End Sub
  End Class
End Namespace
