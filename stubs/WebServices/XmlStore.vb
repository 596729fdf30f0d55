' STAND-IN store of the web-service stand-ins: one XML file per service in the data folder given on
' the command line. A table is an element of <Store>; a row is <Row Id="n" Posted="...">, and each
' field the client sent is a child element named like the property of the proxy's class. Fields
' that hold XML (PyXML, EmXML, RpXML, NmXML, ReturnXML) keep the sent nodes as they came
' (Kind="xml"), so what was posted is what is fetched back. Passwords are kept as salted hashes in
' row attributes (the Time-on-Line employee passwords excepted: its sign-on report prints them).
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml

Public Class XmlStore
    Private mPath As String
    Private mDoc As XmlDocument

    Public Sub New(ByVal path As String)
        mPath = path
        mDoc = New XmlDocument
        If File.Exists(path) Then
            mDoc.Load(path)
        Else
            mDoc.AppendChild(mDoc.CreateElement("Store"))
        End If
    End Sub

    Public Function Table(ByVal name As String) As XmlElement
        Dim t As XmlElement = CType(mDoc.DocumentElement.SelectSingleNode(name), XmlElement)
        If t Is Nothing Then
            t = mDoc.CreateElement(name)
            mDoc.DocumentElement.AppendChild(t)
        End If
        Return t
    End Function

    Public Function Rows(ByVal tableName As String) As List(Of XmlElement)
        Dim l As New List(Of XmlElement)
        For Each n As XmlNode In Table(tableName).SelectNodes("Row")
            l.Add(CType(n, XmlElement))
        Next
        Return l
    End Function

    ''' <summary>A new row with the table's next Id and the time it was posted.</summary>
    Public Function NewRow(ByVal tableName As String) As XmlElement
        Dim t As XmlElement = Table(tableName)
        Dim id As Integer
        Integer.TryParse(t.GetAttribute("NextId"), id)
        If id < 1 Then id = 1
        t.SetAttribute("NextId", CStr(id + 1))
        Dim r As XmlElement = mDoc.CreateElement("Row")
        r.SetAttribute("Id", CStr(id))
        r.SetAttribute("Posted", XmlConvert.ToString(Now, XmlDateTimeSerializationMode.Unspecified))
        t.AppendChild(r)
        Return r
    End Function

    Public Function FindRow(ByVal tableName As String, ByVal id As Integer) As XmlElement
        Return CType(Table(tableName).SelectSingleNode("Row[@Id='" & id & "']"), XmlElement)
    End Function

    ''' <summary>The rows whose field has that value (compared without case).</summary>
    Public Function FindRows(ByVal tableName As String, ByVal fieldName As String, ByVal value As String) As List(Of XmlElement)
        Dim l As New List(Of XmlElement)
        For Each r As XmlElement In Rows(tableName)
            If String.Compare(Field(r, fieldName), value, True) = 0 Then l.Add(r)
        Next
        Return l
    End Function

    Public Shared Sub Delete(ByVal row As XmlElement)
        row.ParentNode.RemoveChild(row)
    End Sub

    Public Shared Function Id(ByVal row As XmlElement) As Integer
        Return CInt(row.GetAttribute("Id"))
    End Function

    Public Shared Function Posted(ByVal row As XmlElement) As Date
        Return XmlConvert.ToDateTime(row.GetAttribute("Posted"), XmlDateTimeSerializationMode.Unspecified)
    End Function

    Public Shared Function Field(ByVal row As XmlElement, ByVal name As String) As String
        Dim f As XmlNode = row.SelectSingleNode(name)
        If f Is Nothing Then Return ""
        Return f.InnerText
    End Function

    Public Shared Function IntField(ByVal row As XmlElement, ByVal name As String) As Integer
        Dim i As Integer
        Integer.TryParse(Field(row, name).Trim, i)
        Return i
    End Function

    Public Shared Function DecField(ByVal row As XmlElement, ByVal name As String) As Decimal
        Dim d As Decimal
        Decimal.TryParse(Field(row, name).Trim, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, d)
        Return d
    End Function

    Public Shared Sub SetField(ByVal row As XmlElement, ByVal name As String, ByVal value As String)
        Dim f As XmlElement = CType(row.SelectSingleNode(name), XmlElement)
        If f Is Nothing Then
            f = row.OwnerDocument.CreateElement(name)
            row.AppendChild(f)
        End If
        f.RemoveAllAttributes()
        f.InnerText = value
    End Sub

    ''' <summary>
    ''' Copies the fields of a sent object (its child elements, by local name) into the row, except
    ''' those named in skip. A field with element content is kept as XML.
    ''' </summary>
    Public Shared Sub CopyFields(ByVal row As XmlElement, ByVal source As XmlElement, ByVal ParamArray skip() As String)
        If source Is Nothing Then Return
        For Each n As XmlNode In source.ChildNodes
            If n.NodeType <> XmlNodeType.Element Then Continue For
            If Array.IndexOf(skip, n.LocalName) >= 0 Then Continue For
            Dim f As XmlElement = CType(row.SelectSingleNode(n.LocalName), XmlElement)
            If f Is Nothing Then
                f = row.OwnerDocument.CreateElement(n.LocalName)
                row.AppendChild(f)
            End If
            f.RemoveAll()
            Dim hasElements As Boolean = False
            For Each c As XmlNode In n.ChildNodes
                If c.NodeType = XmlNodeType.Element Then hasElements = True
            Next
            If hasElements Then
                f.SetAttribute("Kind", "xml")
                For Each c As XmlNode In n.ChildNodes
                    If c.NodeType = XmlNodeType.Element Then f.AppendChild(row.OwnerDocument.ImportNode(c, True))
                Next
            Else
                f.InnerText = n.InnerText
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes the row's fields as the properties of an object of the proxy's class: each field an
    ''' element in typeNs, XML fields with their nodes as they were sent. The extra fields (name,
    ''' value pairs: Result, Id ...) go first and hide stored fields of the same name.
    ''' </summary>
    Public Shared Sub WriteFields(ByVal w As XmlWriter, ByVal row As XmlElement, ByVal typeNs As String, ByVal ParamArray extra() As String)
        Dim written As New List(Of String)
        For i As Integer = 0 To extra.Length - 2 Step 2
            w.WriteElementString(extra(i), typeNs, extra(i + 1))
            written.Add(extra(i))
        Next
        If row Is Nothing Then Return
        For Each n As XmlNode In row.ChildNodes
            If n.NodeType <> XmlNodeType.Element OrElse written.Contains(n.Name) Then Continue For
            Dim f As XmlElement = CType(n, XmlElement)
            w.WriteStartElement(f.Name, typeNs)
            If f.GetAttribute("Kind") = "xml" Then
                For Each c As XmlNode In f.ChildNodes
                    c.WriteTo(w)
                Next
            Else
                w.WriteString(f.InnerText)
            End If
            w.WriteEndElement()
        Next
    End Sub

    Public Shared Sub SetPassword(ByVal row As XmlElement, ByVal password As String)
        Dim salt As String = Guid.NewGuid.ToString("N")
        row.SetAttribute("Salt", salt)
        row.SetAttribute("PasswordHash", Hash(salt, password))
    End Sub

    Public Shared Function PasswordMatches(ByVal row As XmlElement, ByVal password As String) As Boolean
        If row.GetAttribute("PasswordHash") = "" Then Return False
        Return Hash(row.GetAttribute("Salt"), password) = row.GetAttribute("PasswordHash")
    End Function

    Private Shared Function Hash(ByVal salt As String, ByVal password As String) As String
        Using sha As SHA256 = SHA256.Create()
            Return Convert.ToBase64String(sha.ComputeHash(Encoding.UTF8.GetBytes(salt & ":" & password)))
        End Using
    End Function

    ''' <summary>A line in the store's log (deletions, resets ...), with who did it.</summary>
    Public Sub Log(ByVal action As String, ByVal what As String, ByVal byWhom As String)
        Dim r As XmlElement = NewRow("Log")
        SetField(r, "Action", action)
        SetField(r, "Item", what)
        SetField(r, "By", byWhom)
    End Sub

    Public Function Count(ByVal tableName As String) As Integer
        Return Rows(tableName).Count
    End Function

    ''' <summary>Writes the store to its file (through a temporary file, so a crash leaves the old one).</summary>
    Public Sub Save()
        Dim dir As String = Path.GetDirectoryName(Path.GetFullPath(mPath))
        If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
        Dim tmp As String = mPath & ".tmp"
        mDoc.Save(tmp)
        If File.Exists(mPath) Then File.Delete(mPath)
        File.Move(tmp, mPath)
    End Sub

    Public Shared Function DateText(ByVal d As Date) As String
        Return XmlConvert.ToString(d, XmlDateTimeSerializationMode.Unspecified)
    End Function
End Class
