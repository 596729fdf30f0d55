#Region " Imports "

Imports System.Windows.Forms

Imports RenbeTix
Imports RenbeTix.Check
Imports RenbeTix.Support
Imports RenbeTix.Support.cEnum
#End Region

Namespace RenbeTix
Public Class clsCkReconcile

#Region " Data Declarations "

    Private moAccount As cCkAct
    Private mbRunReport As Boolean

#End Region

#Region " Constructor for Re-Printing From Pre-Check or Check Form "

    Public Sub New(ByVal ab_RunReport As Boolean)
        mbRunReport = ab_RunReport
    End Sub


#End Region

#Region " Set Account "
    ''' <summary>
    ''' Opens the setup form directly when exactly one account matches, and the selection form
    ''' otherwise. Both forms get the report flag from the constructor.
    ''' </summary>
    Public Sub SetAccount()
        Dim foSel1 As frmCkReconcileSel
        Dim foSel2 As frmCkReconcileSetup

        ' Check the number of records in cCkAct which are accounts yet to be reconciled.
        With Reports.AppState.Session.Co
            .Cmd.CommandText = "SELECT Count(*) AS TheCount " & _
                                "FROM aCkAct " & _
                                    "WHERE Status = " & 1 & _
                                " AND RecordType <> " & 1

            ' Count(*) always returns one row, so ExecuteScalar always has a value for CInt to
            ' convert.
            Dim liCount As Integer = CInt(.Cmd.ExecuteScalar)

            If liCount = 1 Then
                ' There is only one record. Reconcile that record.

                ' Get the one and only record
                .Cmd.CommandText = "SELECT Id " & _
                                   "FROM aCkAct " & _
                                   "WHERE Status = " & 1 & _
                                    " AND RecordType <> " & 1
                ' This query repeats the count's filter, so with a count of one it returns that
                ' single Id. The account is loaded on the company connection, not on the session
                ' command.
                moAccount = New cCkAct(Reports.AppState.Company.Connection, CInt(.Cmd.ExecuteScalar))

                ' Set up the reconciliation 
                foSel2 = New frmCkReconcileSetup(moAccount, mbRunReport)
                foSel2.Show()
            Else
                ' There are no records or there are more than one.
                ' Just let the operator stumble around and figure it out for himself.
                foSel1 = New frmCkReconcileSel(mbRunReport)
                foSel1.Show()
            End If

        End With

    End Sub

#End Region

#Region " Properties "

    ''' <summary>
    ''' Stays Nothing unless SetAccount found exactly one account.
    ''' </summary>
    Friend ReadOnly Property Account() As cCkAct
        Get
            Return moAccount
        End Get
    End Property

#End Region

End Class
End Namespace
