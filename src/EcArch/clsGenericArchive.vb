' Base for the archives. The constructor stores the settings and has the subclass fill a
' key-to-table Hashtable through CreateTabs. It then picks one of two shared connections by the
' Valvano flag and increments the matching open counter. Subclasses record which keys hold the
' group and element tables; TabGruppi and TabElementi resolve them through TrovaTabella, which
' yields Nothing for a missing key or an entry of the wrong type.
Option Strict Off

Namespace EcArch
Friend MustInherit Class clsGenericArchive
    Implements IGenericArchive


#Region " Inner Classes "

#End Region

#Region " Variables "

    'Costanti di default per le tabelle
    '-1 indica che la tabella non è presente
    Protected mintTabGruppi As Integer = -1
    ''' <summary>
    ''' The subclasses here use keys 0 to 3, so -1 finds no entry and the accessors return Nothing.
    ''' These initializers run before the constructor body, so the values written by CreateTabs are
    ''' not overwritten.
    ''' </summary>
    Protected mintTabElementi As Integer = -1

    Private mobjConnection As Common.DbConnection

    ''' <summary>
    ''' Keyed by Integer table index; it holds the table objects added by CreateTabs.
    ''' </summary>
    Private mobjTabelle As New Hashtable
    Private mblnValvano As Boolean = False

    Protected meTipoArc As Valvano.EcDitte.eArcType
    Protected mblnAllReadOnly As Boolean = False
    Protected mobjTipoFinestra As eCodFinestra

#End Region

#Region " Public + Must Override "
    Public MustOverride Sub CreateTabs(ByVal vobjTipoFinestra As eCodFinestra) Implements IGenericArchive.CreateTabs
#End Region

#Region " Private + Friend "

    ''' <summary>
    ''' Initialize runs first, so CreateTabs executes inside this base constructor, before any
    ''' subclass constructor body. mobjConnection is still Nothing while the tables are being built.
    ''' </summary>
    Sub New(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        Initialize(vblnValvano, veTipoArc, vobjTipoFinestra, vblnAllReadOnly)
        ' mblnValvano is read here only after Initialize has stored it; it picks both the
        ' connection and which open counter is incremented.
        If Me.mblnValvano Then
            ApertiEC += 1
            mobjConnection = ECConnection
        Else
            ApertiUs += 1
            mobjConnection = USConnection
        End If
    End Sub

    ''' <summary>
    ''' Hashtable returns Nothing for a missing key and DirectCast passes Nothing through, so an
    ''' index like -1 gives Nothing. The Catch handles an entry that does not implement
    ''' IGenericTable, which DirectCast rejects with an exception.
    ''' </summary>
    Public Function TrovaTabella(ByVal vintTabella As Integer) As IGenericTable Implements IGenericArchive.TrovaTabella
        Try
            TrovaTabella = DirectCast(Tabelle(vintTabella), IGenericTable)
        Catch ex As Exception
            TrovaTabella = Nothing
        End Try
    End Function

#End Region

#Region " Protected "

    ''' <summary>
    ''' The fields are stored before CreateTabs so the override can pass the current mblnAllReadOnly
    ''' to each table it builds.
    ''' </summary>
    Friend Sub Initialize(ByVal vblnValvano As Boolean, ByVal veTipoArc As Valvano.EcDitte.eArcType, ByVal vobjTipoFinestra As eCodFinestra, ByVal vblnAllReadOnly As Boolean)
        'inserire qui le tabelle aperte da inizializzare 
        'e' questa la parte + specifica per ogni archivio...
        mblnValvano = vblnValvano
        meTipoArc = veTipoArc
        mblnAllReadOnly = vblnAllReadOnly
        mobjTipoFinestra = vobjTipoFinestra
        Me.CreateTabs(vobjTipoFinestra)
    End Sub

    Protected ReadOnly Property Tabelle() As Hashtable
        Get
            Tabelle = Me.mobjTabelle
        End Get
    End Property

#End Region

#Region " Public "
#Region " Proprietà "

    Public ReadOnly Property DBConnection() As System.Data.Common.DbConnection Implements IGenericArchive.DBConnection
        Get
            DBConnection = Me.mobjConnection
        End Get
    End Property


    Public ReadOnly Property Valvano() As Boolean Implements IGenericArchive.Valvano
        Get
            Valvano = Me.mblnValvano
        End Get
    End Property

    ''' <summary>
    ''' CType of Nothing yields Nothing. An entry that implements IGenericTable but not
    ''' IGenericElementsTable makes this cast throw.
    ''' </summary>
    Public ReadOnly Property TabElementi() As IGenericElementsTable Implements IGenericArchive.TabElementi
        Get
            TabElementi = CType(TrovaTabella(mintTabElementi), IGenericElementsTable)
        End Get
    End Property

    Public ReadOnly Property TabGruppi() As IGenericTable Implements IGenericArchive.TabGruppi
        Get
            TabGruppi = CType(TrovaTabella(mintTabGruppi), IGenericTable)
        End Get
    End Property

    Public ReadOnly Property ArcReadOnly() As Boolean Implements IGenericArchive.ArcReadOnly
        Get
            ' Defaults to True, so EC archives, and every window other than Gestione and
            ' GestioneDitta, are read-only. Only a non-EC archive in one of those two windows
            ' follows mblnAllReadOnly. Example: non-EC with Gestione and AllReadOnly False returns
            ' False; the same settings on an EC archive return True.
            Dim bRet As Boolean = True

            If Not Me.meTipoArc = Global.Valvano.EcDitte.eArcType.EC Then
                If mobjTipoFinestra = eCodFinestra.Gestione OrElse mobjTipoFinestra = eCodFinestra.GestioneDitta Then
                    bRet = Me.mblnAllReadOnly
                End If
            End If
            Return bRet
        End Get
    End Property

    ReadOnly Property TipoFinestra() As eCodFinestra
        Get
            TipoFinestra = mobjTipoFinestra
        End Get
    End Property

    ReadOnly Property AllReadOnly() As Boolean
        Get
            AllReadOnly = Me.mblnAllReadOnly
        End Get
    End Property
#End Region
#End Region

End Class
End Namespace
