' Keeps a shared in-memory cache of patterns keyed by their code, and builds a missing pattern
' from the material-images table of the materials archive the first time it is requested. Pattern
' checks the cache first; buildPattern filters the table and turns the single matching row into a
' BitmapPattern, or into a placeholder. insertPattern and updatePattern write rows through the
' generic data helpers. deletePattern and updatePattern also keep the cache in step with the row
' they change.
Imports Valvano
Imports Valvano.EcDitte
Imports Valvano.EcDataObj
Imports Valvano.ctlEcLayers

Namespace EcArch
Public Module modPatternLayers
    ''' <summary>
    ''' Entries are matched by their "Code" property, and Pattern adds each code at most once while
    ''' it stays cached.
    ''' </summary>
    Private mlstPatterns As New EcBindingList(Of IEcPattern)

    Public Function Pattern(ByVal vstrCodice As String) As IEcPattern
        Dim objPattern As IEcPattern = Nothing

        ' Any exception is swallowed. The caller then gets Nothing, or a built pattern that was
        ' not cached.
        Try
            objPattern = mlstPatterns.GetItem("Code", vstrCodice)
            If objPattern Is Nothing Then
                ' The built pattern is cached, so later calls for the same code reuse it instead
                ' of querying again.
                objPattern = buildPattern(vstrCodice)
                If objPattern IsNot Nothing Then
                    mlstPatterns.Add(objPattern)
                End If
            End If
        Catch ex As Exception

        End Try

        Return objPattern
    End Function

    Private Function buildPattern(ByVal vstrCodice As String) As IEcPattern
        Dim objPattern As IEcPattern
        Dim objBmp As Image = Nothing
        Dim strDesc As String = ""
        Dim intWrapMode As Integer = -1

        ' Codes starting with a lowercase "u" are searched in the US archive type, and all other
        ' codes in EC. A match counts only when exactly one row is found, so zero or two rows both
        ' give the placeholder.
        If FiltraDati(eArcDB.Materiali, modModelliArchitettonici.eTables.ImmaginiMateriali, CType(IIf(vstrCodice.StartsWith("u"), eArcType.US, eArcType.EC), eArcType), "@" & modModelliArchitettonici.eColPatterns.Pattern & "@=" & SqlFormatField(vstrCodice), "") AndAlso DataCount = 1 Then
            strDesc = checkString(CurrentRecord(modModelliArchitettonici.ePatterns.Description))
            ' Only the stored image name is used to look up the image, without its folder or
            ' extension.
            objBmp = GetPatternImage(vstrCodice, checkString(CurrentRecord(modModelliArchitettonici.ePatterns.Image)))
            intWrapMode = checkInt(CurrentRecord(modModelliArchitettonici.ePatterns.WrapMode))
            If objBmp IsNot Nothing Then
                objPattern = New BitmapPattern(vstrCodice, strDesc, objBmp, intWrapMode)
            Else
                ' The placeholder keeps the requested code, so it is cached and found like a real
                ' pattern.
                objPattern = New BitmapPattern(vstrCodice, "No image", My.Resources.Delete, ePatternWrapMode.BIM_WRAP)
            End If
        Else
            objPattern = New BitmapPattern(vstrCodice, "No image", My.Resources.Delete, ePatternWrapMode.BIM_WRAP)
        End If

        Return objPattern
    End Function

    Private Function GetPatternImage(ByVal vstrCodice As String, ByVal vstrImageName As String) As Image
        Dim objImmagine As Image
        Dim strNomeResource As String = IO.Path.GetFileNameWithoutExtension(vstrImageName)

        ' GetObject returns Nothing for an unknown resource name, which sends buildPattern to its
        ' placeholder branch.
        objImmagine = My.Resources.ResourceManager.GetObject(strNomeResource)

        Return objImmagine
    End Function

    Friend Function insertPattern(ByVal vstrIMGPath As String, ByVal vobjWrapMode As ePatternWrapMode, ByVal vstrDescription As String, ByRef rstrClass As String) As Boolean
        Dim objHashDati As New Hashtable
        Dim objTabImmaginiMateriali As clsTabImmaginiMateriali

        ' The table's new key becomes the pattern code. It is handed back through rstrClass even
        ' if the insert below fails.
        rstrClass = DirectCast(CType(TabArchivi(eArcDB.Materiali), clsGenericArchive).TrovaTabella(modModelliArchitettonici.eTables.ImmaginiMateriali), clsTabImmaginiMateriali).NuovaChiave
        objHashDati.Add(modModelliArchitettonici.eColPatterns.Description, vstrDescription)
        objHashDati.Add(modModelliArchitettonici.eColPatterns.WrapMode, vobjWrapMode)
        objHashDati.Add(modModelliArchitettonici.eColPatterns.Image, vstrIMGPath)
        objHashDati.Add(modModelliArchitettonici.eColPatterns.Pattern, rstrClass)

        objTabImmaginiMateriali = CType(CType(TabArchivi(modUtility.checkArcType(eArcType.US, eArcDB.Materiali)), clsGenericArchive).TrovaTabella(modModelliArchitettonici.eTables.ImmaginiMateriali), clsTabImmaginiMateriali)
        ' The row ID is the next counter of the table that is resolved through checkArcType for
        ' the US archive.
        objHashDati.Add(modModelliArchitettonici.ePatterns.ID, GetNextCounter(objTabImmaginiMateriali, 0))

        ' The cache is not touched here; the new code is built on its first Pattern call.
        Return InsertDato(eArcDB.Materiali, modModelliArchitettonici.eTables.ImmaginiMateriali, objHashDati)
    End Function


    Friend Function deletePattern(ByVal vstrClass As String) As Boolean
        ' The table name and the field name of its pattern column are read from the archive, so
        ' the delete can match rows by code.
        Dim strTable As String = CType(TabArchivi(101), clsGenericArchive).TrovaTabella(modModelliArchitettonici.eTables.ImmaginiMateriali).Name
        Dim strCol As String = CStr(CType(TabArchivi(101), clsGenericArchive).TrovaTabella(modModelliArchitettonici.eTables.ImmaginiMateriali).infoTabella(modModelliArchitettonici.ePatterns.Pattern, modConstants.eDatoTabella.NomeCampo))

        If modDBManagement.eliminaElemento(vstrClass, strTable, USConnection, strCol) Then
            ' The cached entry is removed only after the database deletion succeeds.
            mlstPatterns.Remove(mlstPatterns.GetItem("Code", vstrClass))
            Return True
        Else
            Return False
        End If

    End Function
    Friend Function updatePattern(ByVal vstrClass As String, ByVal vstrDescription As String, ByVal vstrIMGPath As String, ByVal vobjWrapMode As ePatternWrapMode) As Boolean
        Dim objHashDati As New Hashtable
        Dim objChiave As IEcPattern = mlstPatterns.GetItem("Code", vstrClass)

        ' The in-memory pattern is set only when the code is already cached; the row is updated
        ' either way.
        If objChiave IsNot Nothing Then
            objChiave.Description = vstrDescription
            objChiave.DrawPatternWrapMode = vobjWrapMode
            ' The image is reloaded from the PatternImages folder under PathUSImages, whereas
            ' buildPattern takes images from embedded resources.
            objChiave.Bitmap = modUtility.CreaBitmapDaFile(PathUSImages & "PatternImages\" & vstrIMGPath)
        End If

        objHashDati.Add(modModelliArchitettonici.eColPatterns.Description, vstrDescription)
        objHashDati.Add(modModelliArchitettonici.eColPatterns.WrapMode, vobjWrapMode)
        objHashDati.Add(modModelliArchitettonici.eColPatterns.Image, vstrIMGPath)

        ' The row is matched by its pattern code, which itself stays unchanged.
        Return UpdateDato(eArcDB.Materiali, modModelliArchitettonici.eTables.ImmaginiMateriali, objHashDati, "@" & modModelliArchitettonici.eColPatterns.Pattern & "@=" & SqlFormatField(vstrClass))
    End Function

End Module
End Namespace
