' Maps one row of the aExAccount table to an accounting account string and reads and writes that
' row through the company's shared OLE DB connection. The row is keyed by identifier, category,
' family, item and the IdDp and IdJ1 to IdJ3 values. The two querying constructors load a matching
' row or leave Id at 0, and the third sets fields in memory only. Save then inserts when Id is 0
' or updates the row with that Id, and Delete removes the row by Id. The shared functions
' FindAccount and GetAnchorCode answer lookups without an instance; GetAnchorCode returns fixed
' codes chosen by a stored anchor value.
Imports RenbeTix
Imports RenbeTix.Support
Imports System.Data.OleDb 'Para Acceder a base de datos OLE DB

Namespace RenbeTix
Public Class clsExAccount

#Region "Atributos"
    ''' <summary>
    ''' 0 means there is no database row yet. Save inserts when it is 0 and then stores the new
    ''' identity here, and both Save and Delete target the row with this Id.
    ''' </summary>
    Private m_Id As Integer 'Id de la cuenta
    ''' <summary>
    ''' Starts at -1 in every constructor. Only the Index property changes it, and neither Save nor
    ''' Delete uses it.
    ''' </summary>
    Private m_Index As Integer 'Indice de la cuenta
    ''' <summary>
    ''' Set to Active by every constructor; Save never writes it to the database.
    ''' </summary>
    Private m_Status As cEnum.Status
    Private m_Identifier As cEnum.ExIdentifier 'Identificador al que pertenece la cuenta
    Private m_Category As cEnum.ExCategory 'Presupuesto, legalizacion o certificacion
    Private m_Family As cEnum.ExFamily
    ''' <summary>
    ''' Only the first constructor fills this, from its optional argument. The second sets it to an
    ''' empty string and the third leaves it Nothing.
    ''' </summary>
    Private m_DpoTitle As String
    Private m_Title As String
    Private m_IdItem As Integer 'Id del item
    ''' <summary>
    ''' Empty when no row was found or the stored value is NULL; Save writes whatever it holds.
    ''' </summary>
    Private m_Account As String 'Cuenta contable asociada
    ''' <summary>
    ''' These four are part of the row key in the second constructor and in FindAccount, and every
    ''' Save writes them. The first and third constructors start them at 1.
    ''' </summary>
    Private m_IdDp As Integer 'IdDependencia
    Private m_IdJ1 As Integer 'IdJ1
    Private m_IdJ2 As Integer 'IdJ2
    Private m_IdJ3 As Integer 'IdJ3

#End Region

#Region "Metodos"

    ''' <summary>
    ''' Loads the account for identifier, category and family plus item, with no filter on the other
    ''' keys. l_title and l_title2 are only kept for Title and DpoTitle.
    ''' </summary>
    Friend Sub New(ByVal l_ExIdentifier As cEnum.ExIdentifier, ByVal l_ExCategory As cEnum.ExCategory, ByVal l_ExFamily As cEnum.ExFamily, _
                   ByVal l_IdItem As Integer, ByVal l_title As String, Optional ByVal l_title2 As String = "")
        'Al instanciar una nueva clsExAccount, lo primero que se hace es busca en la BD
        'si existe una cuenta para el item-anchor-identifier-category
        'Sino existe se agrega despues
        m_Id = 0
        m_Index = -1
        m_Account = ""
        m_Status = cEnum.Status.Active
        m_Identifier = l_ExIdentifier
        m_Category = l_ExCategory
        m_Family = l_ExFamily
        m_DpoTitle = l_title2
        m_Title = l_title
        m_IdItem = l_IdItem
        ' This lookup does not filter on IdDp or IdJ1 to IdJ3. A matched row loads them below;
        ' otherwise they stay 1.
        m_IdDp = 1
        m_IdJ1 = 1
        m_IdJ2 = 1
        m_IdJ3 = 1

        'Buscar la cuenta
        Dim l_oleCmd As New OleDbCommand
        ' Uses the connection held by the session's company. No connection is opened here, so it
        ' must already be open before ExecuteReader runs.
        l_oleCmd.Connection = Payroll.AppSession.AppCompany.Connection
        Dim l_dtrRder As OleDbDataReader
        ' Enum values go into the SQL as their integer codes. For example, item 12 with all three
        ' enums at 1 gives WHERE Identifier = 1 AND Category = 1 AND Family = 1 AND IdItem = 12.
        l_oleCmd.CommandText = "SELECT * FROM aExAccount WHERE " & _
                                "Identifier = " & CInt(l_ExIdentifier) & _
                                " AND Category = " & CInt(l_ExCategory) & _
                                " AND Family = " & CInt(l_ExFamily) & _
                                " AND IdItem = " & l_IdItem
        l_dtrRder = l_oleCmd.ExecuteReader

        Try
            ' If several rows match, each one overwrites the fields, so the last row read wins.
            ' With no rows, m_Id stays 0 and Save treats the object as new.
            While l_dtrRder.Read
                m_Id = CInt(l_dtrRder.Item("Id"))
                ' A NULL Account gives "".
                If IsDBNull(l_dtrRder.Item("Account")) Then
                    m_Account = ""
                Else
                    m_Account = CStr(l_dtrRder.Item("Account"))
                End If
                m_IdDp = CInt(l_dtrRder.Item("IdDp"))
                m_IdJ1 = CInt(l_dtrRder.Item("IdJ1"))
                m_IdJ2 = CInt(l_dtrRder.Item("IdJ2"))
                m_IdJ3 = CInt(l_dtrRder.Item("IdJ3"))
            End While
        Finally
            ' Closing in Finally releases the reader on the shared connection even when one of the
            ' CInt conversions throws.
            l_dtrRder.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same lookup but with IdDp and IdJ1 to IdJ3 in the filter, so a different combination of
    ''' those values finds a different row or none. DpoTitle is set to an empty string.
    ''' </summary>
    Friend Sub New(ByVal l_ExIdentifier As cEnum.ExIdentifier, ByVal l_ExCategory As cEnum.ExCategory, ByVal l_ExFamily As cEnum.ExFamily, _
                   ByVal l_IdItem As Integer, ByVal l_title As String, _
                   ByVal l_IdDp As Integer, ByVal l_IdJ1 As Integer, ByVal l_IdJ2 As Integer, ByVal l_IdJ3 As Integer)
        'Al instanciar una nueva clsExAccount, lo primero que se hace es buscar en la BD
        'si existe una cuenta para el item-anchor-identifier-category
        'Sino existe se agrega despues
        m_Id = 0
        m_Index = -1
        m_Account = ""
        m_Status = cEnum.Status.Active
        m_Identifier = l_ExIdentifier
        m_Category = l_ExCategory
        m_Family = l_ExFamily
        m_DpoTitle = ""
        m_Title = l_title
        m_IdItem = l_IdItem
        m_IdDp = l_IdDp
        m_IdJ1 = l_IdJ1
        m_IdJ2 = l_IdJ2
        m_IdJ3 = l_IdJ3

        'Buscar la cuenta
        Dim l_oleCmd As New OleDbCommand
        l_oleCmd.Connection = Payroll.AppSession.AppCompany.Connection
        Dim l_dtrRder As OleDbDataReader
        ' All eight columns are matched, so a found row already holds the key values passed in,
        ' and only Id and Account are read from it.
        l_oleCmd.CommandText = "SELECT * FROM aExAccount WHERE " & _
                                "Identifier = " & CInt(l_ExIdentifier) & _
                                " AND Category = " & CInt(l_ExCategory) & _
                                " AND Family = " & CInt(l_ExFamily) & _
                                " AND IdItem = " & l_IdItem & _
                                " AND IdDp = " & l_IdDp & _
                                " AND IdJ1 = " & l_IdJ1 & _
                                " AND IdJ2 = " & l_IdJ2 & _
                                " AND IdJ3 = " & l_IdJ3
        l_dtrRder = l_oleCmd.ExecuteReader

        Try
            ' As in the first constructor, the last matching row wins, and no match leaves m_Id at
            ' 0.
            While l_dtrRder.Read
                m_Id = CInt(l_dtrRder.Item("Id"))
                ' A NULL Account gives "".
                If IsDBNull(l_dtrRder.Item("Account")) Then
                    m_Account = ""
                Else
                    m_Account = CStr(l_dtrRder.Item("Account"))
                End If
            End While
        Finally
            l_dtrRder.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the object in memory with no query, so Id stays 0 and a later Save inserts a new row.
    ''' Title and DpoTitle are never assigned and return Nothing.
    ''' </summary>
    Friend Sub New(ByVal l_ExIdentifier As cEnum.ExIdentifier, ByVal l_ExCategory As cEnum.ExCategory, ByVal l_ExFamily As cEnum.ExFamily, _
                   ByVal l_IdItem As Integer)
        'Al instanciar una cuenta, sin asociar la cuenta contable a la cuenta
        m_Id = 0
        m_Index = -1
        m_Status = cEnum.Status.Active
        m_Identifier = l_ExIdentifier
        m_Category = l_ExCategory
        m_Family = l_ExFamily
        m_IdItem = l_IdItem

        m_Account = ""
        m_IdDp = 1
        m_IdJ1 = 1
        m_IdJ2 = 1
        m_IdJ3 = 1
    End Sub

    ''' <summary>
    ''' Writes the key fields and Account to aExAccount. It inserts when m_Id is 0 and otherwise
    ''' updates the row with that Id.
    ''' </summary>
    Public Sub Save()
        'Para guardar la cuenta en la BD, la cuenta 
        'ya asignada la cuenta contable
        Dim l_oleCmd As New OleDbCommand
        l_oleCmd.Connection = Payroll.AppSession.AppCompany.Connection
        ' When m_Id is 0, this select is used for the table's columns so NewRow can build a row.
        ' Otherwise it fetches the one row to update.
        l_oleCmd.CommandText = "SELECT TOP 1 * FROM aExAccount WHERE Id =" & m_Id

        'Fills a DataAdapter and a DataTable.
        Dim l_oleDad As New OleDbDataAdapter
        l_oleDad.SelectCommand = l_oleCmd

        'Builds InsertCommand, UpdateCommand, and DeleteCommand.
        Dim l_oleCmb As New OleDbCommandBuilder(l_oleDad)

        'Fills a DataAdapter and a DataTable.
        Dim l_dtaTbl As New DataTable
        ' Fill must run before NewRow or Rows(0), because they need the columns and, for an
        ' update, the row itself. If no row has the Id, Rows(0) throws.
        l_oleDad.Fill(l_dtaTbl)

        Dim l_dtrRow As DataRow
        If m_Id = 0 Then
            l_dtrRow = l_dtaTbl.NewRow
        Else
            l_dtrRow = l_dtaTbl.Rows(0)
        End If

        ' Only these nine columns are written; Status, Index and the titles are not stored.
        l_dtrRow.Item("Identifier") = m_Identifier
        l_dtrRow.Item("Category") = m_Category
        l_dtrRow.Item("Family") = m_Family
        l_dtrRow.Item("IdItem") = m_IdItem
        l_dtrRow.Item("Account") = m_Account
        l_dtrRow.Item("IdDp") = m_IdDp
        l_dtrRow.Item("IdJ1") = m_IdJ1
        l_dtrRow.Item("IdJ2") = m_IdJ2
        l_dtrRow.Item("IdJ3") = m_IdJ3

        ' A new row must be added to the table; a detached row is ignored by Update and nothing
        ' would be inserted.
        If m_Id = 0 Then l_dtaTbl.Rows.Add(l_dtrRow)

        'Updates Database
        l_oleDad.Update(l_dtaTbl)

        'Si es un nuevo registro, busca el Id agregado para setear el objeto
        If m_Id = 0 Then
            ' This runs only after Update, so @@IDENTITY reflects the insert just made on this
            ' connection. ExecuteScalar takes the first value, which becomes the Id used by later
            ' Save and Delete calls.
            l_oleCmd.CommandText = "SELECT @@IDENTITY AS IdNew FROM aExAccount"
            m_Id = CInt(l_oleCmd.ExecuteScalar)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the row with the current Id and returns True when at least one row was removed. The
    ''' object's fields, Id included, are left as they were.
    ''' </summary>
    Public Function Delete() As Boolean
        Dim l_oleCmd As New OleDbCommand
        l_oleCmd.Connection = Payroll.AppSession.AppCompany.Connection

        l_oleCmd.CommandText = "DELETE FROM aExAccount WHERE Id=" & m_Id.ToString
        Return l_oleCmd.ExecuteNonQuery() > 0
    End Function

    ''' <summary>
    ''' Returns the Account for the full eight-value key without creating an object.
    ''' </summary>
    Friend Shared Function FindAccount(ByVal p_ExIdentifier As cEnum.ExIdentifier, ByVal p_ExCategory As cEnum.ExCategory, _
                                        ByVal p_ExFamily As cEnum.ExFamily, ByVal p_IdItem As Integer, _
                                        ByVal p_IdDp As Integer, ByVal p_IdJ1 As Integer, _
                                        ByVal p_IdJ2 As Integer, ByVal p_IdJ3 As Integer) As String
        'Busca en la BD la cuenta contable de la cuenta
        'pasada como parametro
        Dim l_oleCmd As New OleDbCommand
        l_oleCmd.Connection = Payroll.AppSession.AppCompany.Connection
        l_oleCmd.CommandText = "SELECT Account FROM aExAccount WHERE " & _
                                "Identifier = " & CInt(p_ExIdentifier) & _
                                " AND Category = " & CInt(p_ExCategory) & _
                                " AND Family = " & CInt(p_ExFamily) & _
                                " AND IdItem = " & p_IdItem & _
                                " AND IdDp = " & p_IdDp & _
                                " AND IdJ1 = " & p_IdJ1 & _
                                " AND IdJ2 = " & p_IdJ2 & _
                                " AND IdJ3 = " & p_IdJ3

        'Si es DBNull se devuelve una cadena vacia
        If IsDBNull(l_oleCmd.ExecuteScalar) Then Return ""
        ' The query runs a second time here. When no row matches, ExecuteScalar gives Nothing,
        ' which passes the NULL test above, and CStr turns it into Nothing rather than an empty
        ' string.
        Return CStr(l_oleCmd.ExecuteScalar)
    End Function

    ''' <summary>
    ''' Picks a fixed code string from the item's stored anchor. Only InAb with Budget and either
    ''' Aiu or Dedution can give a non-empty result; every other combination returns an empty
    ''' string.
    ''' </summary>
    Friend Shared Function GetAnchorCode(ByVal p_ExIdentifier As cEnum.ExIdentifier, _
                                            ByVal p_ExCategory As cEnum.ExCategory, _
                                            ByVal p_ExFamily As cEnum.ExFamily, _
                                            ByVal p_IdItem As Integer) As String
        'Devuelve la cuenta contable asociada al anchor del item
        'segun el identifier, category y family
        Dim l_oleCmd As New OleDbCommand
        l_oleCmd.Connection = Payroll.AppSession.AppCompany.Connection

        'Llamar a un case de la funcion segun sea el identifier+Family
        Select Case p_ExIdentifier

            Case cEnum.ExIdentifier.InAb 'Caso de Aportes de Obra
                Select Case p_ExCategory

                    Case cEnum.ExCategory.Budget 'Aportes sobre el presupuesto

                        Select Case p_ExFamily

                            Case cEnum.ExFamily.Aiu 'Por Administracion de la obra

                                ' p_IdItem is read as an Id in aCoInc here and in aCoDed in the
                                ' deduction branch, so the table it refers to depends on the
                                ' family.
                                l_oleCmd.CommandText = "SELECT Anchor FROM aCoInc WHERE Id = " & p_IdItem

                                If IsDBNull(l_oleCmd.ExecuteScalar) Then Return ""

                                ' The anchor is fetched again and cast to IncAnchor. A missing row
                                ' gives Nothing, which converts to the enum's zero value and maps
                                ' the way that value does. For example, an anchor of Imprev
                                ' returns 6950, while Aiu_a, Aiu_d and Aiu_l all share 6020.
                                Select Case CType(l_oleCmd.ExecuteScalar, cEnum.IncAnchor)

                                    Case cEnum.IncAnchor.Aiu_a : Return "6020"
                                    Case cEnum.IncAnchor.Aiu_d : Return "6020"
                                    Case cEnum.IncAnchor.Aiu_l : Return "6020"
                                    Case cEnum.IncAnchor.Imprev : Return "6950"
                                    Case cEnum.IncAnchor.Invtec : Return "6010"
                                    Case cEnum.IncAnchor.Other : Return "6950"
                                    Case cEnum.IncAnchor.RetEtc : Return "6090"
                                    Case cEnum.IncAnchor.RetFte : Return "6035"
                                    Case cEnum.IncAnchor.RetIva : Return "6090"
                                    Case cEnum.IncAnchor.RetPartial : Return "6950"
                                    Case cEnum.IncAnchor.Vac_amor : Return "6020"
                                    Case cEnum.IncAnchor.Vac_pe : Return "6020"
                                    Case cEnum.IncAnchor.Vac_rea : Return "6010"
                                    Case cEnum.IncAnchor.Rend : Return "6030"
                                    Case Else : Return ""

                                End Select

                            Case cEnum.ExFamily.Dedution 'Deducciones realizadas a obra

                                l_oleCmd.CommandText = "SELECT Anchor FROM aCoDed WHERE Id = " & p_IdItem

                                If IsDBNull(l_oleCmd.ExecuteScalar) Then Return ""

                                ' Same pattern with DedAnchor. Several anchors share one code;
                                ' RetIcaObra and RetIcaServ both return 2230, and anchors with no
                                ' case return an empty string.
                                Select Case CType(l_oleCmd.ExecuteScalar, cEnum.DedAnchor)

                                    Case cEnum.DedAnchor.RetIcaObra : Return "2230"
                                    Case cEnum.DedAnchor.RetIcaServ : Return "2230"
                                    Case cEnum.DedAnchor.RetFte : Return "2235"
                                    Case cEnum.DedAnchor.RetIva : Return "2235"
                                    Case cEnum.DedAnchor.RetEtc : Return "2236"
                                    Case cEnum.DedAnchor.Return5Percent : Return "6950"
                                    Case cEnum.DedAnchor.Other : Return "6950"
                                    Case cEnum.DedAnchor.FonGarantia : Return "6950"
                                    'CxP Accionista proveedores
                                    Case cEnum.DedAnchor.cxpAs : Return "2240"
                                    Case cEnum.DedAnchor.cxpLb : Return "2240"
                                    Case cEnum.DedAnchor.cxpSd : Return "2240"
                                    'Cxp Inversiones en Acciones, Cta Bisagra 1705
                                    Case cEnum.DedAnchor.InvAccAs : Return "6090"
                                    Case cEnum.DedAnchor.InvAccLb : Return "6090"
                                    Case cEnum.DedAnchor.InvAccSd : Return "6090"
                                    'CxC Accionista, Cta Bisagra 4170
                                    Case cEnum.DedAnchor.CxcAccAs : Return "6090"
                                    Case cEnum.DedAnchor.CxcAccLb : Return "6090"
                                    Case cEnum.DedAnchor.CxcAccSd : Return "6090"
                                    Case cEnum.DedAnchor.CxcAccPr : Return "6090"
                                    Case cEnum.DedAnchor.CxcAccEm : Return "6090"
                                    Case cEnum.DedAnchor.CxcAccOt : Return "6090"
                                    Case cEnum.DedAnchor.CxcAccSu : Return "6090"
                                    'Deducciones de mas y menos cantidad
                                    Case cEnum.DedAnchor.Per_mem_can_mas : Return "1130"
                                    Case cEnum.DedAnchor.Per_men_can_men : Return "1130"
                                    Case cEnum.DedAnchor.Per_men_subco : Return "6090"
                                    Case cEnum.DedAnchor.Per_men_otro : Return "6090"
                                    Case Else
                                        Return ""
                                End Select

                            ' These two families return an empty string, the same as an unlisted
                            ' family.
                            Case cEnum.ExFamily.Legalization 'Aportes sobre la Legalizacion
                                Return ""
                            Case cEnum.ExFamily.Direct 'Aportes Directos sobre el presupuesto
                                Return ""
                            Case Else
                                Return ""
                        End Select

                    Case Else
                        Return ""
                End Select

            Case Else
                Return ""
        End Select
    End Function

#End Region

#Region "Propiedades"
    ''' <summary>
    ''' The setter is public. Changing Id points Save and Delete at a different row, and setting it
    ''' to 0 makes the next Save insert.
    ''' </summary>
    Public Property Id() As Integer
        Get
            Return m_Id
        End Get
        Set(ByVal value As Integer)
            m_Id = value
        End Set
    End Property

    Public Property Index() As Integer
        Get
            Return m_Index
        End Get
        Set(ByVal value As Integer)
            m_Index = value
        End Set
    End Property

    Friend Property Status() As cEnum.Status
        Get
            Return m_Status
        End Get
        Set(ByVal value As cEnum.Status)
            m_Status = value
        End Set
    End Property

    ''' <summary>
    ''' Identifier, Category, Family and IdItem have no setter, so they keep the values used by the
    ''' constructor's lookup.
    ''' </summary>
    Friend ReadOnly Property Identifier() As cEnum.ExIdentifier
        Get
            Return m_Identifier
        End Get
    End Property

    Friend ReadOnly Property Category() As cEnum.ExCategory
        Get
            Return m_Category
        End Get
    End Property

    Friend ReadOnly Property Family() As cEnum.ExFamily
        Get
            Return m_Family
        End Get
    End Property

    Public ReadOnly Property IdItem() As Integer
        Get
            Return m_IdItem
        End Get
    End Property

    Public ReadOnly Property DpoTitle() As String
        Get
            Return m_DpoTitle
        End Get
    End Property

    Public ReadOnly Property Title() As String
        Get
            Return m_Title
        End Get
    End Property

    ''' <summary>
    ''' Setting Account changes only memory until Save is called.
    ''' </summary>
    Public Property Account() As String
        Get
            Return m_Account
        End Get
        Set(ByVal value As String)
            m_Account = value
        End Set
    End Property

    ''' <summary>
    ''' Changing these after construction reloads nothing. Save writes the new values into the row
    ''' with the current Id.
    ''' </summary>
    Public Property IdDp() As Integer
        Get
            Return m_IdDp
        End Get
        Set(ByVal value As Integer)
            m_IdDp = value
        End Set
    End Property

    Public Property IdJ1() As Integer
        Get
            Return m_IdJ1
        End Get
        Set(ByVal value As Integer)
            m_IdJ1 = value
        End Set
    End Property

    Public Property IdJ2() As Integer
        Get
            Return m_IdJ2
        End Get
        Set(ByVal value As Integer)
            m_IdJ2 = value
        End Set
    End Property

    Public Property IdJ3() As Integer
        Get
            Return m_IdJ3
        End Get
        Set(ByVal value As Integer)
            m_IdJ3 = value
        End Set
    End Property
#End Region


End Class
End Namespace
