' Stand-in for the ADOX library (Microsoft ADO Ext. for DDL and Security, msadox.dll), used
' late-bound to make linked tables: Catalog, Tables, Table, Properties/Property. A link is a row of
' MSysLinks in the file (see stubs/Jet/JetEngine.vb).
Namespace Global.ADOX

    Public Class [Property]
        Public Property Value As Object
    End Class

    Public Class Properties
        Default Public ReadOnly Property Item(ByVal Index As Object) As [Property]
            Get
                Throw New NotImplementedException()
            End Get
        End Property
    End Class

    Public Class Table
        Public Property Name As String
        Public Property ParentCatalog As Catalog
        Public ReadOnly Property Properties As New Properties
    End Class

    Public Class Tables
        Default Public ReadOnly Property Item(ByVal Index As Object) As Table
            Get
                Throw New NotImplementedException()
            End Get
        End Property
        Public Sub Refresh()
        End Sub
        Public Sub Delete(ByVal Item As Object)
            Throw New NotImplementedException()
        End Sub
        Public Sub Append(ByVal Item As Object)
            Throw New NotImplementedException()
        End Sub
    End Class

    Public Class Catalog
        Public Property ActiveConnection As Object
        Public ReadOnly Property Tables As New Tables
    End Class

End Namespace
