Imports System.Xml
Imports System.IO.Path

Namespace RenbeTix
	''' <summary>
	''' Backup helper. The progress bar is kept in a shared field, so only one backup should run at
	''' a time.
	''' </summary>
	Public Class clsUtilities
		''' <summary>
		''' The shared status callback has no other way to reach the caller's progress bar.
		''' </summary>
		Private Shared mo_Prg As System.Windows.Forms.ProgressBar

		''' <summary>
		''' Writes Backup.xml beside the company file, zips it with the company file into
		''' as_BackupFile, then deletes it. ab_MultiVolume takes precedence over ab_SplitFile.
		''' Failure messages are shown even when ab_ShowMessage is False.
		''' </summary>
		Public Shared Function BackupCompany(ByVal as_CompanyName As String, ByVal as_CompanyFile As String,
				ByVal as_BackupFile As String, ByVal ab_MultiVolume As Boolean,
				ByVal ab_FormatDisk As Boolean, ByVal ab_SplitFile As Boolean,
				ByVal ar_MaxSize As Double, ByVal ao_Prg As System.Windows.Forms.ProgressBar,
				Optional ByVal ab_ShowMessage As Boolean = True) As Boolean
			' Size array entries: first volume, each later volume, then 0 to end the list. For
			' example, ar_MaxSize 1.44 gives 1,440,000 bytes per piece. ar_MaxSize must stay below
			' about 2147 so the byte count fits an Int32.
			Dim li_SplitSize() As Int32 = New Int32() {0, 0, 0}
			Dim ls_Spaces As String = New String(" "c, 2)
			Dim lo_Xml As XmlWriter, ls_Temp As String

			Cursor.Current = Cursors.WaitCursor
			mo_Prg = ao_Prg

			Dim lo_Zipper As New CDZipNET

			lo_Zipper.QuietFlag = True
			lo_Zipper.ZIPFile = as_BackupFile

			'' don't archive the folders
			lo_Zipper.NoDirectoryNamesFlag = True
			lo_Zipper.NoDirectoryEntriesFlag = True

			Cursor.Current = Cursors.WaitCursor
			If ab_MultiVolume = True Then
				If ab_FormatDisk = True Then
					'' Format the Disk
					lo_Zipper.MultiVolumeControl = CDZipNET.MULTIVOLCONTROL.MV_FormatDisk
				Else
					lo_Zipper.MultiVolumeControl = CDZipNET.MULTIVOLCONTROL.MV_AddNoPrompt
				End If
			ElseIf ab_SplitFile = True Then
				lo_Zipper.MultiVolumeControl = CDZipNET.MULTIVOLCONTROL.MV_CreateSplitFile

				'' create and archive for every ar_MaxSize megabytes,
				'' than for every ar_MaxSize megabytes after that, for the
				'' rest until the end of the files.
				li_SplitSize(0) = ar_MaxSize * 1000000
				li_SplitSize(1) = ar_MaxSize * 1000000
				li_SplitSize(2) = 0
				lo_Zipper.FileSizeArray = li_SplitSize
			Else ' compress do not split
				lo_Zipper.MultiVolumeControl = 0
			End If

			'' create the Xml file about the Backup.
			Dim as_BackupFolder As String, as_BackupXmlFile As String
			as_BackupFolder = as_CompanyFile
			as_BackupFolder = GetDirectoryName(as_BackupFolder)
			' The company file's folder must be writable. Any Backup.xml already there is
			' overwritten and then deleted.
			as_BackupXmlFile = as_BackupFolder & "\" & "Backup.xml"

			lo_Xml = New XmlTextWriter(as_BackupXmlFile, System.Text.Encoding.UTF8)
			lo_Xml.WriteStartDocument()
			lo_Xml.WriteWhitespace(vbCrLf)

			' the top element
			lo_Xml.WriteStartElement("RenbeTix_Backup")
			lo_Xml.WriteWhitespace(vbCrLf)
			lo_Xml.WriteWhitespace(ls_Spaces)

			'' Backup sets the company name
			lo_Xml.WriteElementString("CompanyName", as_CompanyName)
			lo_Xml.WriteWhitespace(vbCrLf)
			lo_Xml.WriteWhitespace(ls_Spaces)

			''  The backup set will store the date and time when
			''  the user created the backup file into the Backup.xml
			lo_Xml.WriteElementString("DateTime", Now.ToString)
			lo_Xml.WriteWhitespace(vbCrLf)
			lo_Xml.WriteWhitespace(ls_Spaces)

			'' store the company file name in the Backup.xml
			lo_Xml.WriteElementString("FileSpec", as_CompanyFile)
			lo_Xml.WriteWhitespace(vbCrLf)

			' close the top element
			lo_Xml.WriteEndElement()
			lo_Xml.WriteWhitespace(vbCrLf)

			' end the Document
			lo_Xml.WriteEndDocument()
			lo_Xml.Close()

			'' zip the backup.xml file and the database.
			AddHandler lo_Zipper.ZipMinorStatus, _
				New CDZipNET.OnZipMinorStatus(AddressOf BackupMinorStatus)
			' Paths are quoted because the item list is separated by spaces.
			lo_Zipper.ItemList = """" & as_BackupXmlFile & """ """ & as_CompanyFile & """"
			lo_Zipper.MinorStatusFlag = True
			Cursor.Current = Cursors.WaitCursor

			' Setting ActionDZ runs the zip. ErrorCode is read after it returns.
			lo_Zipper.ActionDZ = CDZipNET.DZACTION.DZACTION_ZIP

			RemoveHandler lo_Zipper.ZipMinorStatus, _
				New CDZipNET.OnZipMinorStatus(AddressOf BackupMinorStatus)

			'' Don't need the xml file in the backup, remove it.
			System.IO.File.Delete(as_BackupXmlFile)

			Cursor.Current = Cursors.Default

			Select Case lo_Zipper.ErrorCode
				Case CDZipNET.ZIPRESPONSE.ZR_OK
					'' Show a message.
					If ab_ShowMessage = True Then
						ls_Temp = as_CompanyName & " backup complete at: " & Now & "." & vbCrLf
						ls_Temp &= "Backup file name: " & as_BackupFile
						MessageBox.Show(ls_Temp, "Backup Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
					End If
					Return True

				Case CDZipNET.ZIPRESPONSE.ZR_READONLY
					ls_Temp = "Unable to complete the backup.  The target disk may be write protected, set as read-only, or you may not have permission to write to this disk."
					MessageBox.Show(ls_Temp, "Backup Data Failed", MessageBoxButtons.OK, MessageBoxIcon.Stop)
					Return False

				Case CDZipNET.ZIPRESPONSE.ZR_NODISK
					ls_Temp = "Unable to complete the backup.  The target disk is not responding.  If you are backing up to a removable drive then make sure there is a disk in the drive."
					MessageBox.Show(ls_Temp, "Backup Data Failed", MessageBoxButtons.OK, MessageBoxIcon.Stop)
					Return False

				Case CDZipNET.ZIPRESPONSE.ZR_DISKFULL
					ls_Temp = "Unable to complete the backup.  The target disk may be full."
					MessageBox.Show(ls_Temp, "Backup Data Failed", MessageBoxButtons.OK, MessageBoxIcon.Stop)
					Return False

				Case CDZipNET.ZIPRESPONSE.ZR_FILENAME
					ls_Temp = "Unable to complete the backup.  The file name you specified may be invalid."
					MessageBox.Show(ls_Temp, "Backup Data Failed", MessageBoxButtons.OK, MessageBoxIcon.Stop)
					Return False

					'' allow the backup to continue when close to disk full
				Case CDZipNET.ZIPRESPONSE.ZR_CLOSE_TO_DISKFULL
					' Counted as success, but no completion message is shown.
					Return True

				Case Else
					ls_Temp = "Backup error: " & lo_Zipper.ErrorCode.ToString
					MessageBox.Show(ls_Temp, "Backup Data Failed", MessageBoxButtons.OK, MessageBoxIcon.Stop)
					Return False
			End Select
		End Function

		''' <summary>
		''' Units go straight into Value, so the bar's Maximum must cover the reported range or the
		''' assignment throws. The abort flag is never set, so the zip cannot be cancelled from
		''' here.
		''' </summary>
		Private Shared Sub BackupMinorStatus(ByVal as_FileSpec As String, ByVal ai_UnitsCompleted As Integer, ByRef ai_AbortFlag As Integer)
			mo_Prg.Value = ai_UnitsCompleted
		End Sub
	End Class
End Namespace
