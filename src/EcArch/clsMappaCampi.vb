Namespace EcArch
''' <summary>
''' The field map of a table (field code -> TabHelper). createHelper files some codes as field-enum
''' members and others as Integer, while the grid code and the records (whose keys are this map's
''' keys) are read with the Integer FieldNUM: every code is kept and looked up as an Integer.
''' The records that the tables build, and those the insert forms start, are kept the same way.
''' </summary>
Friend Class clsMappaCampi
    Inherits Hashtable

    Private Shared Function Chiave(ByVal vobjChiave As Object) As Object
        If TypeOf vobjChiave Is [Enum] Then Return Convert.ToInt32(vobjChiave)
        Return vobjChiave
    End Function

    Public Overrides Sub Add(ByVal key As Object, ByVal value As Object)
        MyBase.Add(Chiave(key), value)
    End Sub

    Default Public Overrides Property Item(ByVal key As Object) As Object
        Get
            Return MyBase.Item(Chiave(key))
        End Get
        Set(ByVal value As Object)
            MyBase.Item(Chiave(key)) = value
        End Set
    End Property

    Public Overrides Function ContainsKey(ByVal key As Object) As Boolean
        Return MyBase.ContainsKey(Chiave(key))
    End Function

    Public Overrides Function Contains(ByVal key As Object) As Boolean
        Return MyBase.Contains(Chiave(key))
    End Function

    Public Overrides Sub Remove(ByVal key As Object)
        MyBase.Remove(Chiave(key))
    End Sub
End Class
End Namespace
