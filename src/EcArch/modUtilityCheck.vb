Namespace EcArch
''' <summary>
''' Conversions of the values read from the databases, the grids and the forms. Nothing and
''' DBNull give the default of the type, and so does a text that is empty or not a number (or
''' not a date for checkDate).
''' </summary>
Partial Public Module modUtility

#Region "Conversioni"

    Private Function IsValoreNullo(ByVal vobjValore As Object) As Boolean
        Return vobjValore Is Nothing OrElse TypeOf vobjValore Is DBNull
    End Function

    ''' <summary>
    ''' A text is converted when it holds a number in the current culture; any other text gives
    ''' False, so the caller returns the default.
    ''' </summary>
    Private Function IsNumeroConvertibile(ByVal vobjValore As Object) As Boolean
        If IsValoreNullo(vobjValore) Then Return False
        If TypeOf vobjValore Is String OrElse TypeOf vobjValore Is Char Then
            Return IsNumeric(vobjValore)
        End If
        Return TypeOf vobjValore Is IConvertible AndAlso Not TypeOf vobjValore Is Date
    End Function

    Friend Function checkInt(ByVal vobjValore As Object) As Integer
        If Not IsNumeroConvertibile(vobjValore) Then Return 0
        Return CInt(vobjValore)
    End Function

    Friend Function checkLong(ByVal vobjValore As Object) As Long
        If Not IsNumeroConvertibile(vobjValore) Then Return 0
        Return CLng(vobjValore)
    End Function

    Friend Function checkShort(ByVal vobjValore As Object) As Short
        If Not IsNumeroConvertibile(vobjValore) Then Return 0
        Return CShort(vobjValore)
    End Function

    Friend Function checkByte(ByVal vobjValore As Object) As Byte
        If Not IsNumeroConvertibile(vobjValore) Then Return 0
        Return CByte(vobjValore)
    End Function

    Friend Function checkSingle(ByVal vobjValore As Object) As Single
        If Not IsNumeroConvertibile(vobjValore) Then Return 0
        Return CSng(vobjValore)
    End Function

    Friend Function checkDouble(ByVal vobjValore As Object) As Double
        If Not IsNumeroConvertibile(vobjValore) Then Return 0
        Return CDbl(vobjValore)
    End Function

    ''' <summary>
    ''' A number is True when it is not zero; a text is True for "True" (any case) or for a
    ''' number other than zero.
    ''' </summary>
    Friend Function checkBool(ByVal vobjValore As Object) As Boolean
        If IsValoreNullo(vobjValore) Then Return False
        If TypeOf vobjValore Is Boolean Then Return CBool(vobjValore)
        If TypeOf vobjValore Is String Then
            Dim lblnRet As Boolean
            If Boolean.TryParse(CStr(vobjValore).Trim, lblnRet) Then Return lblnRet
        End If
        If Not IsNumeroConvertibile(vobjValore) Then Return False
        Return CDbl(vobjValore) <> 0
    End Function

    Friend Function checkString(ByVal vobjValore As Object) As String
        If IsValoreNullo(vobjValore) Then Return String.Empty
        If TypeOf vobjValore Is IConvertible Then Return CStr(vobjValore)
        Return vobjValore.ToString
    End Function

    Friend Function checkDate(ByVal vobjValore As Object) As Date
        If IsValoreNullo(vobjValore) Then Return Nothing
        If TypeOf vobjValore Is Date Then Return CDate(vobjValore)
        If TypeOf vobjValore Is String AndAlso IsDate(vobjValore) Then Return CDate(vobjValore)
        Return Nothing
    End Function

    ''' <summary>
    ''' Nothing and DBNull give the default of vintTipo (0, False, "" or the empty date; Nothing
    ''' for the other types). Any other value is returned as it is.
    ''' </summary>
    Friend Function checkNull(ByVal vobjValore As Object, ByVal vintTipo As VariantType) As Object
        If IsValoreNullo(vobjValore) Then Return CVarType(Nothing, vintTipo)
        Return vobjValore
    End Function

    ''' <summary>
    ''' Converts vobjValore to the type of a field (a TabHelper TipoCampo). Types without a
    ''' conversion here (Object, Variant, Empty...) return the value unchanged.
    ''' </summary>
    Friend Function CVarType(ByVal vobjValore As Object, ByVal vintTipo As VariantType) As Object
        Select Case vintTipo
            Case VariantType.Integer : Return checkInt(vobjValore)
            Case VariantType.Long : Return checkLong(vobjValore)
            Case VariantType.Short : Return checkShort(vobjValore)
            Case VariantType.Byte : Return checkByte(vobjValore)
            Case VariantType.Single : Return checkSingle(vobjValore)
            Case VariantType.Double : Return checkDouble(vobjValore)
            Case VariantType.Decimal, VariantType.Currency : Return CDec(checkDouble(vobjValore))
            Case VariantType.Boolean : Return checkBool(vobjValore)
            Case VariantType.Date : Return checkDate(vobjValore)
            Case VariantType.String, VariantType.Char : Return checkString(vobjValore)
            Case Else
                If IsValoreNullo(vobjValore) Then Return Nothing
                Return vobjValore
        End Select
    End Function

    ''' <summary>
    ''' Key of an open archive in TabArchivi, as ApriArchivio and InitArchivio file it: the
    ''' archive number for the EC library, the archive number plus 100 for the US user archive.
    ''' </summary>
    Friend Function checkArcType(ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal veArchivio As Valvano.EcDitte.eArcDB) As Integer
        If veTipoArc = Valvano.EcDitte.eArcType.US Then
            Return CInt(veArchivio) + 100
        End If
        Return CInt(veArchivio)
    End Function

    ''' <summary>
    ''' Range allowed in a uecText or grid cell for a field of type vintTipo. Types that are not
    ''' numbers get the Single range.
    ''' </summary>
    Friend Sub GetUecTextMaxMinValue(ByVal vintTipo As VariantType, ByRef rsngMax As Single, ByRef rsngMin As Single)
        Select Case vintTipo
            Case VariantType.Byte
                rsngMax = Byte.MaxValue : rsngMin = Byte.MinValue
            Case VariantType.Short
                rsngMax = Short.MaxValue : rsngMin = Short.MinValue
            Case VariantType.Integer
                rsngMax = Integer.MaxValue : rsngMin = Integer.MinValue
            Case VariantType.Long
                rsngMax = Long.MaxValue : rsngMin = Long.MinValue
            Case Else
                rsngMax = Single.MaxValue : rsngMin = Single.MinValue
        End Select
    End Sub

#End Region

End Module
End Namespace
