' Stands in for Valvano.EcDataLoad, the outside builder of INSERT and UPDATE statements: the
' caller loads name/value/type triples, and each value is rendered as EcDataObj.SqlFormatField
' renders it. Field names are written in [brackets] (names such as "Impiego-Tipo" or "100" need
' them); the table name is written as given.

Namespace Valvano

    Public Class EcDataLoad

        Private ReadOnly mobjNames As New List(Of String)
        Private ReadOnly mobjValues As New List(Of String)

        Public Sub SqlLoadClear()
            mobjNames.Clear()
            mobjValues.Clear()
        End Sub

        Public Sub SqlLoad(ByVal vstrField As String, ByVal vobjValue As Object, Optional ByVal vintType As VariantType = VariantType.Empty)
            mobjNames.Add(If(vstrField.StartsWith("["), vstrField, "[" & vstrField & "]"))
            mobjValues.Add(EcDataObj.SqlFormatField(vobjValue, vintType))
        End Sub

        ''' <summary>INSERT INTO table ([a], [b]) VALUES (va, vb)</summary>
        Public Function SqlFormatInsert(ByVal vstrTable As String) As String
            Return "INSERT INTO " & vstrTable & " (" & String.Join(", ", mobjNames) & ") VALUES (" & String.Join(", ", mobjValues) & ")"
        End Function

        ''' <summary>UPDATE table SET [a] = va, [b] = vb (the caller adds the WHERE clause)</summary>
        Public Function SqlFormatUpdate(ByVal vstrTable As String) As String
            Dim objSet As New List(Of String)
            For i As Integer = 0 To mobjNames.Count - 1
                objSet.Add(mobjNames(i) & " = " & mobjValues(i))
            Next
            Return "UPDATE " & vstrTable & " SET " & String.Join(", ", objSet)
        End Function

    End Class

End Namespace
