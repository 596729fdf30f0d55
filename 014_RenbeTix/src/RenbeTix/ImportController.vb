' Imports run through this controller, which is bound to one of five import kinds and routes each
' request to the matching importer class. The constructor fixes both the kind and the settings
' key. GetSetting and SaveSetting use that key to read and store per-kind defaults in the current
' company. The import methods each check that the file exists and load it as XML. They then either
' give the importer a log describing the failure or run its DoImport with defaults read from
' settings. ShowLog and ShowHelp dispatch on the same kind to the importer's report or a help
' topic.
Imports RenbeTix.Support.cEnum
Imports RenbeTix.Support.cGen
Namespace RenbeTix
	Public Class ImportController
		''' <summary>
		''' Chooses the branch taken by PyImport, ShowLog, ShowHelp and Title, and it can be changed
		''' later through Identifier.
		''' </summary>
		Private fiIdentifier As ImIdentifier
		''' <summary>
		''' Set only in the constructor and left Nothing for an identifier outside the five cases,
		''' so a later change through Identifier does not move where settings are read or saved.
		''' </summary>
		Private fs_ModuleKey As String ' Used for storing default settings.

		''' <summary>
		''' Maps the identifier to a section name; for example, ImportTimesheet stores its defaults
		''' under "Import:Timesheet".
		''' </summary>
		Public Sub New(ByVal ae_Identifier As ImIdentifier)
			fiIdentifier = ae_Identifier
			Select Case fiIdentifier
				Case ImIdentifier.ImportPayDataStandard : fs_ModuleKey = "Import:Legacy - Standard"
				Case ImIdentifier.ImportPayDataAdvanced : fs_ModuleKey = "Import:Legacy - Advanced"
				Case ImIdentifier.ImportPayroll : fs_ModuleKey = "Import:Payroll"
				Case ImIdentifier.ImportForm1099 : fs_ModuleKey = "Import:Form 1099"
				Case ImIdentifier.ImportTimesheet : fs_ModuleKey = "Import:Timesheet"
			End Select
		End Sub

		''' <summary>
		''' Reads from the company's settings within this controller's section, returning
		''' as_DefaultValue when the caller's default applies.
		''' </summary>
		Public Function GetSetting(ByVal as_Key As String, ByVal as_DefaultValue As String) As String
			GetSetting = Reports.AppState.Company.GetSetting(fs_ModuleKey, as_Key, as_DefaultValue)
		End Function

		Public Sub SaveSetting(ByVal as_Key As String, ByVal as_Value As String)
			Reports.AppState.Company.SaveSetting(fs_ModuleKey, as_Key, as_Value)
		End Sub

		''' <summary>
		''' Handles only the two legacy kinds and ImportPayroll; for any other identifier no Case
		''' matches and nothing is imported.
		''' </summary>
		Public Sub PyImport(ByVal as_FileSpec As String, ByVal ad_PayDate As Date, ByVal ad_Beginning As Date, ByVal ad_Ending As Date)
			Select Case fiIdentifier
				Case ImIdentifier.ImportPayDataStandard
					' The legacy importers take the file path directly and do their own file
					' handling; no existence check or log setup is done here.
					Dim loImportPayDataStandard As New clsIm_Legacy_PyStandard(as_FileSpec, ad_PayDate, ad_Beginning, ad_Ending)
					loImportPayDataStandard.DoImport()
				Case ImIdentifier.ImportPayDataAdvanced
					Dim loImportPayDataAdvanced As New clsIm_Legacy_PyAdvanced(as_FileSpec, ad_PayDate, ad_Beginning, ad_Ending)
					loImportPayDataAdvanced.DoImport()
				' The payroll path validates the file itself so that a missing or unreadable file
				' becomes a log message rather than an exception.
				Case ImIdentifier.ImportPayroll
					Dim llError As Boolean
					Dim llZeroNetPayOption, llNegativeNetPayOption As Boolean
					Dim lXmlDocument As Xml.XmlDocument = Nothing
					Dim loImportLog As Reports.ImportLogReport.ImLogType
					Dim loImPayroll As clsIm_Payroll
					Dim liImportExistingRecordOption As ImExistingRecordOption

					' The wait cursor stays until the reset after the import, covering both the
					' XML load and DoImport.
					Cursor.Current = Cursors.WaitCursor

					' A fresh log with an empty message list is built for each call and is only
					' handed to the importer when loading fails.
					loImportLog = New Reports.ImportLogReport.ImLogType
					With loImportLog
						.MsgAL = New ArrayList
						.Identifier = ImIdentifier.ImportPayroll
					End With
					llError = False

					'Report on an import file that doesn't exist
					If Not System.IO.File.Exists(as_FileSpec) Then
						With loImportLog
							.SimpleMsgOnly = True
							.SimpleMsg = as_FileSpec & vbCrLf & vbCrLf
							.SimpleMsg &= "This file doesn't exist.  Check the file name."
						End With
						llError = True
					Else
						Try
							lXmlDocument = New Xml.XmlDocument
							Using lXmlReader As New Xml.XmlTextReader(as_FileSpec)
								' With no resolver, the reader does not fetch external DTDs or
								' entities while loading.
								lXmlReader.XmlResolver = Nothing
								lXmlDocument.Load(lXmlReader) 'Assign TextReader to XmlDocument
							End Using
							llError = False
						Catch ex As Exception
							'Report on a file that can't be opened.
							With loImportLog
								.SimpleMsgOnly = True
								.SimpleMsg = as_FileSpec & vbCrLf & vbCrLf
								.SimpleMsg &= "Unable to open the file." & vbCrLf & vbCrLf
								.SimpleMsg &= "The file may not be a valid XML file."
							End With
							llError = True
						End Try
					End If

					'Get default options.
					loImPayroll = New clsIm_Payroll
					' On failure the importer receives only the prepared log and DoImport is
					' skipped, so the log holds the single SimpleMsg.
					If llError = True Then
						loImPayroll.SetImportLog(loImportLog)
					Else
						' The defaults are the text "1", giving option value 1 and True for both
						' net-pay flags when nothing has been saved. A stored value that CInt or
						' CBool cannot convert throws here.
						liImportExistingRecordOption = CInt(GetSetting("Existing Record Option", CStr(1)))
						llZeroNetPayOption = CBool(GetSetting("Zero Net Pay Option", "1"))
						llNegativeNetPayOption = CBool(GetSetting("Negative Net Pay Option", "1"))
						loImPayroll.DoImport(lXmlDocument, ad_PayDate, ad_Beginning, ad_Ending, liImportExistingRecordOption, llZeroNetPayOption, llNegativeNetPayOption)
					End If
					' Reached on both the error and success paths because neither branch exits
					' early.
					Cursor.Current = Cursors.Default
			End Select
		End Sub

		''' <summary>
		''' Runs the Form 1099 import whatever fiIdentifier holds, but its option defaults come from
		''' fs_ModuleKey, so they are read from the section chosen at construction.
		''' </summary>
		Public Sub PaImport(ByVal as_FileSpec As String, ByVal ad_PayDate As Date, ByVal ad_Beginning As Date, ByVal ad_Ending As Date)
			Dim llError As Boolean
			Dim llZeroNetPayOption, llNegativeNetPayOption As Boolean
			Dim lXmlDocument As Xml.XmlDocument = Nothing
			Dim loImportLog As Reports.ImportLogReport.ImLogType
			Dim liImportExistingRecordOption As ImExistingRecordOption

			Cursor.Current = Cursors.WaitCursor

			loImportLog = New Reports.ImportLogReport.ImLogType
			With loImportLog
				.MsgAL = New ArrayList
				.Identifier = ImIdentifier.ImportForm1099
			End With
			llError = False

			'Report on an import file that doesn't exist
			If Not System.IO.File.Exists(as_FileSpec) Then
				With loImportLog
					.SimpleMsgOnly = True
					.SimpleMsg = as_FileSpec & vbCrLf & vbCrLf
					.SimpleMsg &= "This file doesn't exist.  Check the file name."
				End With
				llError = True
			Else
				Try
					lXmlDocument = New Xml.XmlDocument
					Using lXmlReader As New Xml.XmlTextReader(as_FileSpec)
						lXmlReader.XmlResolver = Nothing
						lXmlDocument.Load(lXmlReader) 'Assign TextReader to XmlDocument
					End Using
					llError = False
				Catch ex As Exception
					'Report on a file that can't be opened.
					With loImportLog
						.SimpleMsgOnly = True
						.SimpleMsg = as_FileSpec & vbCrLf & vbCrLf
						.SimpleMsg &= "Unable to open the file." & vbCrLf & vbCrLf
						.SimpleMsg &= "The file may not be a valid XML file."
					End With
					llError = True
				End Try
			End If

			'Get default options.
			With New clsIm_Form1099
				' Mirrors the payroll flow: on a load error the importer gets the log through
				' SetLog, and otherwise DoImport receives the loaded document and options.
				If llError = True Then
					.SetLog(loImportLog)
				Else
					liImportExistingRecordOption = CInt(GetSetting("Existing Record Option", CStr(1)))
					llZeroNetPayOption = CBool(GetSetting("Zero Net Pay Option", "1"))
					llNegativeNetPayOption = CBool(GetSetting("Negative Net Pay Option", "1"))
					.DoImport(lXmlDocument, ad_PayDate, ad_Beginning, ad_Ending, liImportExistingRecordOption, llZeroNetPayOption, llNegativeNetPayOption)
				End If
			End With
			Cursor.Current = Cursors.Default
		End Sub

		''' <summary>
		''' Runs the timesheet import regardless of fiIdentifier, using the same existence and
		''' XML-load checks as the other XML imports, and takes no date range.
		''' </summary>
		Public Sub TmImport(ByVal as_FileSpec As String)
			Dim llError As Boolean
			Dim llSkipOnExistingData As Boolean
			Dim lXmlDocument As Xml.XmlDocument = Nothing
			Dim loImportLog As Reports.ImportLogReport.ImLogType

			Cursor.Current = Cursors.WaitCursor

			loImportLog = New Reports.ImportLogReport.ImLogType
			With loImportLog
				.MsgAL = New ArrayList
				.Identifier = ImIdentifier.ImportTimesheet
			End With
			llError = False

			'Report on an import file that doesn't exist
			If Not System.IO.File.Exists(as_FileSpec) Then
				With loImportLog
					.SimpleMsgOnly = True
					.SimpleMsg = as_FileSpec & vbCrLf & vbCrLf
					.SimpleMsg &= "This file doesn't exist.  Check the file name."
				End With
				llError = True
			Else
				Try
					lXmlDocument = New Xml.XmlDocument
					Using lXmlReader As New Xml.XmlTextReader(as_FileSpec)
						lXmlReader.XmlResolver = Nothing
						lXmlDocument.Load(lXmlReader) 'Assign TextReader to XmlDocument
					End Using
					llError = False
				Catch ex As Exception
					'Report on a file that can't be opened.
					With loImportLog
						.SimpleMsgOnly = True
						.SimpleMsg = as_FileSpec & vbCrLf & vbCrLf
						.SimpleMsg &= "Unable to open the file." & vbCrLf & vbCrLf
						.SimpleMsg &= "The file may not be a valid XML file."
					End With
					llError = True
				End Try
			End If

			'Get default options.
			With New clsIm_Timesheet
				If llError = True Then
					.SetLog(loImportLog)
				Else
					' A single option, defaulting to True through the "1" default, is the only
					' setting read for timesheets.
					llSkipOnExistingData = CBool(GetSetting("Skip on Existing Data", "1"))
					.DoImport(lXmlDocument, llSkipOnExistingData)
				End If
			End With
			Cursor.Current = Cursors.Default
		End Sub

		''' <summary>
		''' Calls the shared ShowReport of the importer class matching the current identifier; an
		''' unmatched identifier shows nothing.
		''' </summary>
		Public Sub ShowLog()
			Select Case fiIdentifier
				Case ImIdentifier.ImportPayDataStandard : clsIm_Legacy_PyStandard.ShowReport()
				Case ImIdentifier.ImportPayDataAdvanced : clsIm_Legacy_PyAdvanced.ShowReport()
				Case ImIdentifier.ImportPayroll : clsIm_Payroll.ShowReport()
				Case ImIdentifier.ImportForm1099 : clsIm_Form1099.ShowReport()
				Case ImIdentifier.ImportTimesheet : clsIm_Timesheet.ShowReport()
			End Select
		End Sub

		''' <summary>
		''' Opens the help topic for the current kind with the main form as owner, and does nothing
		''' for an unmatched identifier.
		''' </summary>
		Public Sub ShowHelp()
			Select Case fiIdentifier
				Case ImIdentifier.ImportPayDataStandard : ShowHelpTopic(Reports.AppState.MainForm, "ImPy_LegacyStandard")
				Case ImIdentifier.ImportPayDataAdvanced : ShowHelpTopic(Reports.AppState.MainForm, "ImPy_LegacyAdvanced")
				Case ImIdentifier.ImportPayroll : ShowHelpTopic(Reports.AppState.MainForm, "ImPy")
				Case ImIdentifier.ImportForm1099 : ShowHelpTopic(Reports.AppState.MainForm, "ImPa")
				Case ImIdentifier.ImportTimesheet : ShowHelpTopic(Reports.AppState.MainForm, "ImTm")
			End Select
		End Sub

		''' <summary>
		''' Setting this changes the dispatch in PyImport, ShowLog, ShowHelp and Title but leaves
		''' fs_ModuleKey as it was.
		''' </summary>
		Public Property Identifier() As ImIdentifier
			Get
				Identifier = fiIdentifier
			End Get
			Set(ByVal Value As ImIdentifier)
				fiIdentifier = Value
			End Set
		End Property
		''' <summary>
		''' Gives a display name for the current kind, with an empty string for any identifier
		''' outside the five known ones.
		''' </summary>
		Public ReadOnly Property Title() As String
			Get
				Select Case fiIdentifier
					Case ImIdentifier.ImportPayDataStandard : Title = "Payroll Data - Standard"
					Case ImIdentifier.ImportPayDataAdvanced : Title = "Payroll Data - Advanced"
					Case ImIdentifier.ImportPayroll : Title = "Payroll Data"
					Case ImIdentifier.ImportForm1099 : Title = "Form 1099 Data"
					Case ImIdentifier.ImportTimesheet : Title = "Timesheet Data"
					Case Else : Title = ""
				End Select
			End Get
		End Property
	End Class
End Namespace
