' Bundles a list of Hashtable rows with the eArcTable, eArcDB and eArcType they come from, plus an
' IDDitta value. All five are set once in the constructor and exposed only through read-only
' properties.
Imports Valvano

Namespace EcArch
Friend Class clsClipboardObject
    Private mobjData As New List(Of Hashtable)
    Private mobjTable As EcDitte.eArcTable
    Private mobjArchive As EcDitte.eArcDB
    Private mobjArchType As EcDitte.eArcType
    Private mintIDDitta As Integer
    Public Sub New(ByVal vobjData As List(Of Hashtable), ByVal vobjTable As EcDitte.eArcTable,
                   ByVal vobjArchive As EcDitte.eArcDB, ByVal vobjAtchType As EcDitte.eArcType,
                   ByVal vintIDDitta As Integer)
        ' The list is kept by reference, not copied, so rows the caller adds or changes later, or
        ' changes made through Data, show up in this object too.
        mobjData = vobjData
        mobjTable = vobjTable
        mobjArchive = vobjArchive
        mobjArchType = vobjAtchType
        mintIDDitta = vintIDDitta
    End Sub

    Public ReadOnly Property Archive() As EcDitte.eArcDB
        Get
            Return mobjArchive
        End Get
    End Property
    Public ReadOnly Property Table As EcDitte.eArcTable
        Get
            Return mobjTable
        End Get
    End Property
    Public ReadOnly Property Data As List(Of Hashtable)
        Get
            Return mobjData
        End Get
    End Property
    Public ReadOnly Property ArchType As EcDitte.eArcType
        Get
            Return mobjArchType
        End Get
    End Property
    Public ReadOnly Property IDDitta As Integer
        Get
            Return mintIDDitta
        End Get
    End Property
End Class
End Namespace
