' A plain mutable record of IDs, three text fields, several Double values and a flag; each
' property reads or writes its own backing field with no checks or side effects, so it holds
' whatever the caller last assigned.
Namespace EcArch
Public Class clsGenCompatibile
    ''' <summary>
    ''' Integer IDs start at 0, so a new instance reports 0 until a caller sets one, and readers
    ''' cannot tell an unset ID from an assigned 0.
    ''' </summary>
    Private _ModelID As Integer = 0
    Private _PageID As Integer = 0
    ''' <summary>
    ''' The strings start as "" rather than Nothing, so a fresh instance can be concatenated or
    ''' measured without a null check.
    ''' </summary>
    Private _Marca As String = ""
    Private _Serie As String = ""
    Private _Modello As String = ""
    ''' <summary>
    ''' The Double fields start at 0, and their setters take any value, including negatives, NaN or
    ''' infinity.
    ''' </summary>
    Private _PotUtileNom As Double = 0
    Private _Dp As Double = 0
    Private _CodPompaID As Integer = 0
    Private _DpPompa As Double = 0
    ''' <summary>
    ''' GenOk stays False until a caller sets it to True.
    ''' </summary>
    Private _GenOk As Boolean = False
    '------------------------------------------
    Public Property GenOk() As Boolean
        Get
            Return _GenOk
        End Get
        Set(ByVal value As Boolean)
            _GenOk = value
        End Set
    End Property
    '------------------------------------------
    Public Property Dp() As Double
        Get
            Return _Dp
        End Get
        Set(ByVal value As Double)
            _Dp = value
        End Set
    End Property
    '------------------------------------------
    Public Property DpPompa() As Double
        Get
            Return _DpPompa
        End Get
        Set(ByVal value As Double)
            _DpPompa = value
        End Set
    End Property
    '------------------------------------------
    Public Property PotUtileNom() As Double
        Get
            Return _PotUtileNom
        End Get
        Set(ByVal value As Double)
            _PotUtileNom = value
        End Set
    End Property
    '------------------------------------------
    Public Property ModelID() As Integer
        Get
            Return _ModelID
        End Get
        Set(ByVal value As Integer)
            _ModelID = value
        End Set
    End Property
    '------------------------------------------
    Public Property PageID() As Integer
        Get
            Return _PageID
        End Get
        Set(ByVal value As Integer)
            _PageID = value
        End Set
    End Property
    '------------------------------------------
    Public Property Marca() As String
        Get
            Return _Marca
        End Get
        Set(ByVal value As String)
            _Marca = value
        End Set
    End Property
    '------------------------------------------
    Public Property Serie() As String
        Get
            Return _Serie
        End Get
        Set(ByVal value As String)
            _Serie = value
        End Set
    End Property
    '------------------------------------------
    Public Property Modello() As String
        Get
            Return _Modello
        End Get
        Set(ByVal value As String)
            _Modello = value
        End Set
    End Property
    '------------------------------------------
    Public Property CodPompaID() As Integer
        Get
            Return _CodPompaID
        End Get
        Set(ByVal value As Integer)
            ' No setter touches another field, so changing CodPompaID leaves DpPompa and the other
            ' values unchanged, and callers must keep related fields in step themselves.
            _CodPompaID = value
        End Set
    End Property
End Class
End Namespace
