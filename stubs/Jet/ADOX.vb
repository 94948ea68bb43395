' Stand-in for the ADOX library (Microsoft ADO Ext. for DDL and Security, msadox.dll), used
' late-bound to make linked tables: Catalog, Tables, Table, Properties/Property. A link is a row of
' MSysLinks(Name, Database, ForeignName) in the file; the engine (stubs/Jet/JetEngine.vb)
' attaches the linked file so that the link's name resolves there.
Imports JetStandIn

Namespace Global.ADOX

    Public Class [Property]
        Public Property Value As Object
    End Class

    ''' <summary>The provider properties of a table, by name without regard to case.</summary>
    Public Class Properties
        Private ReadOnly items As New Dictionary(Of String, [Property])(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal Index As Object) As [Property]
            Get
                Dim p As [Property] = Nothing
                ' A name the provider has no property for is added here as a new empty Property,
                ' whereas ADOX raises an item-not-found error for it.
                If Not items.TryGetValue(CStr(Index), p) Then
                    p = New [Property]
                    items.Add(CStr(Index), p)
                End If
                Return p
            End Get
        End Property

        Friend Function Text(ByVal name As String) As String
            Dim p As [Property] = Nothing
            If items.TryGetValue(name, p) AndAlso p.Value IsNot Nothing Then Return CStr(p.Value)
            Return ""
        End Function
    End Class

    Public Class Table
        Private tableName As String
        ' The name the file holds a table read from Tables under: setting Name renames it there.
        Friend Stored As String

        Public Property Name As String
            Get
                Return tableName
            End Get
            Set(ByVal value As String)
                If Stored IsNot Nothing Then ParentCatalog.Tables.Rename(Stored, value) : Stored = value
                tableName = value
            End Set
        End Property
        Public Property ParentCatalog As Catalog
        Public ReadOnly Property Properties As New Properties
    End Class

    Public Class Tables
        Private ReadOnly cat As Catalog

        Friend Sub New(ByVal cat As Catalog)
            Me.cat = cat
        End Sub

        ''' <summary>A table of the file; a link carries its "Jet OLEDB:Link Datasource" and
        ''' "Jet OLEDB:Remote Table Name", a local table an empty Link Datasource.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Table
            Get
                ' An ordinal index is read as a name by CStr here, whereas ADOX collections also
                ' take an item by its position.
                Dim name As String = CStr(Index)
                Dim db As JetDb = cat.Engine
                Dim t As New Table With {.Name = name, .ParentCatalog = cat}
                Dim link As Object() = FindLink(db, name)
                If link IsNot Nothing Then
                    t.Name = CStr(link(0))
                    t.Properties("Jet OLEDB:Create Link").Value = True
                    t.Properties("Jet OLEDB:Link Provider String").Value = "MS Access"
                    t.Properties("Jet OLEDB:Link Datasource").Value = CStr(link(1))
                    t.Properties("Jet OLEDB:Remote Table Name").Value = CStr(link(2))
                ElseIf db.HasTable("main", name) Then
                    t.Properties("Jet OLEDB:Create Link").Value = False
                    t.Properties("Jet OLEDB:Link Provider String").Value = ""
                    t.Properties("Jet OLEDB:Link Datasource").Value = ""
                    t.Properties("Jet OLEDB:Remote Table Name").Value = ""
                Else
                    Throw JetDb.JetError("Item cannot be found in the collection corresponding to the requested name or ordinal.")
                End If
                t.Stored = t.Name
                Return t
            End Get
        End Property

        ''' <summary>
        ''' Empty in this stub, since Item reads the file on every call; ADOX's Refresh reloads the
        ''' collection from the catalog.
        ''' </summary>
        Public Sub Refresh()
        End Sub

        ''' <summary>Removes a link, or drops a local table.</summary>
        Public Sub Delete(ByVal Item As Object)
            Dim name As String = CStr(Item)
            Dim db As JetDb = cat.Engine
            Dim link As Object() = FindLink(db, name)
            If link IsNot Nothing Then
                db.Execute("DELETE FROM main.MSysLinks WHERE Name = ? COLLATE NOCASE", New List(Of Object) From {name}, False)
                If db.HasTable("temp", name) Then db.Execute("DROP VIEW temp." & JetDb.Quote(name), Nothing, False)
                db.DetachUnused(CStr(link(1)))
            ElseIf db.HasTable("main", name) Then
                db.Execute("DROP TABLE main." & JetDb.Quote(name), Nothing, False)
            Else
                Throw JetDb.JetError("Item cannot be found in the collection corresponding to the requested name or ordinal.")
            End If
        End Sub

        ''' <summary>Renames a link, or a local table.</summary>
        Friend Sub Rename(ByVal oldName As String, ByVal newName As String)
            Dim db As JetDb = cat.Engine
            Dim link As Object() = FindLink(db, oldName)
            If link IsNot Nothing Then
                If db.HasTable("temp", oldName) Then db.Execute("DROP VIEW temp." & JetDb.Quote(oldName), Nothing, False)
                db.Execute("UPDATE main.MSysLinks SET Name = ? WHERE Name = ? COLLATE NOCASE", New List(Of Object) From {newName, oldName}, False)
                db.MakeLink(newName, CStr(link(1)), CStr(link(2)))
            Else
                db.Execute("ALTER TABLE main." & JetDb.Quote(oldName) & " RENAME TO " & JetDb.Quote(newName), Nothing, False)
            End If
        End Sub

        Private Shared Function FindLink(ByVal db As JetDb, ByVal name As String) As Object()
            Return db.Links().FirstOrDefault(Function(l) String.Equals(CStr(l(0)), name, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>Appends a link (a Table with "Jet OLEDB:Create Link" True) to the file.</summary>
        Public Sub Append(ByVal Item As Object)
            Dim t As Table = CType(Item, Table)
            Dim db As JetDb = cat.Engine
            ' Only links can be appended here, since this Table has no Columns; ADOX can also
            ' append a local table built from its columns.
            If Not CBool(If(t.Properties("Jet OLEDB:Create Link").Value, False)) Then Throw JetDb.JetError("Table '" & t.Name & "' has no columns.")
            If db.HasTable("main", t.Name) OrElse FindLink(db, t.Name) IsNot Nothing Then
                Throw JetDb.JetError("Table '" & t.Name & "' already exists.")
            End If
            Dim database As String = t.Properties.Text("Jet OLEDB:Link Datasource")
            Dim foreignName As String = t.Properties.Text("Jet OLEDB:Remote Table Name")
            If foreignName = "" Then foreignName = t.Name
            db.MakeLink(t.Name, database, foreignName)
            db.Execute("CREATE TABLE IF NOT EXISTS main.MSysLinks (Name TEXT, Database TEXT, ForeignName TEXT)", Nothing, False)
            db.Execute("INSERT INTO main.MSysLinks (Name, Database, ForeignName) VALUES (?, ?, ?)", New List(Of Object) From {t.Name, database, foreignName}, False)
        End Sub
    End Class

    Public Class Catalog
        Private conn As ADODB.Connection

        Public Sub New()
            Tables = New Tables(Me)
        End Sub

        ''' <summary>An ADODB.Connection, or a connection string.</summary>
        Public Property ActiveConnection As Object
            Get
                Return conn
            End Get
            Set(ByVal value As Object)
                If TypeOf value Is String Then
                    conn = New ADODB.Connection
                    conn.Open(CStr(value))
                Else
                    conn = CType(value, ADODB.Connection)
                End If
            End Set
        End Property

        Public ReadOnly Property Tables As Tables

        Friend ReadOnly Property Engine As JetDb
            Get
                If conn Is Nothing Then Throw JetDb.JetError("Operation is not allowed on an object referencing a closed or invalid connection.")
                Return conn.Engine
            End Get
        End Property
    End Class

End Namespace
