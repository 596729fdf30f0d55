Namespace N09S
    ''' <summary>
    ''' Conversion steps run against the application database.
    ''' </summary>
    Public Class clsConNemesis_Common

        Public Shared Sub ApplyOldUpdates()

            'Version 08.2.04
            RenbeTix.Database.cDbCommon.Update_08_2_04_Cm(Payroll.AppSession.pnApplication.Connection)

        End Sub

        Public Shared Sub ApplyNewUpdates()

        End Sub

        ''' <summary>
        ''' Order matters. Tables are added before data is moved into them, and the defaults are
        ''' moved to the company database before the pre-09 update runs.
        ''' </summary>
        Public Shared Sub ApplyNewChanges()
            Dim oIn As New RenbeTix.Invoice.cInvoice(Payroll.AppSession.pnApplication)

            '1.) Add new tables to MainDB
            oIn.AddCommonTables()

            '2.) Transfer Invoice/upgrade data to MainDB
            oIn.TransferMasterData()

            '3.) Transfer pre N09_Ab defaults from MainDb to CompanyDB
            oIn.TransferDefaultData()

            'Pre Version 09.0 changes
            RenbeTix.Database.cDbCommon.Update_09_Pre1(Payroll.AppSession.pnApplication.Connection)

        End Sub

        ''' <summary>
        ''' Opens the application connection itself. OleDbConnection.Open throws if the connection
        ''' is already open.
        ''' </summary>
        Public Shared Sub InitialReSet(ByVal ao_Converter As clsConverter)

            '1.) Get version and store in Settings
            Payroll.AppSession.pnApplication.SaveSetting("Program", "Version", Payroll.AppSession.pnApplication.Version)
            Payroll.AppSession.pnApplication.SaveSetting("Program", "Show Tip of Week", "1")

            '2.) Get all COMPANY records and reset 
            Payroll.AppSession.pnApplication.Connection.Open()

            Dim SqlCmd As New System.Data.OleDb.OleDbCommand
            SqlCmd.Connection = Payroll.AppSession.pnApplication.Connection

            'remove invalid records
            SqlCmd.CommandText = "DELETE FROM aCompany WHERE FileSpec = ''"
            SqlCmd.ExecuteNonQuery()

            'save FileSpec in OldFileSpec
            SqlCmd.CommandText = "UPDATE aCompany SET OldFileSpec = FileSpec"
            SqlCmd.ExecuteNonQuery()

            'clear FileSpec
            SqlCmd.CommandText = "UPDATE aCompany SET FileSpec = ''"
            SqlCmd.ExecuteNonQuery()

            'remove 'AddedThisYear' flag
            SqlCmd.CommandText = "UPDATE aCompany SET AddedThisYear = 0"
            SqlCmd.ExecuteNonQuery()

            'remove 'compact' flag for import
            SqlCmd.CommandText = "UPDATE aCompany SET Compact = 0"
            SqlCmd.ExecuteNonQuery()

            'Make sure status values still exist
            SqlCmd.CommandText = "UPDATE aCompany SET Status = " & RenbeTix.Support.cEnum.Status.Chg2 & " WHERE Status = " & RenbeTix.Support.cEnum.Status.Add
            SqlCmd.ExecuteNonQuery()
            SqlCmd.CommandText = "UPDATE aCompany SET Status = " & RenbeTix.Support.cEnum.Status.Add2 & " WHERE Status = " & RenbeTix.Support.cEnum.Status.Chg
            SqlCmd.ExecuteNonQuery()

            'close database
            If Payroll.AppSession.pnApplication.Connection.State <> ConnectionState.Closed Then Payroll.AppSession.pnApplication.Connection.Close()

        End Sub

        Public Shared Sub UpdateStructure()

        End Sub

    End Class

End Namespace
