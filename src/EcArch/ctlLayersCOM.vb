Imports System.Data.OleDb
Imports Valvano.EcDataObj

Namespace EcArch

    ''' <summary>
    ''' The class, interface and events GUIDs identify the control to COM clients. Changing them
    ''' breaks existing registrations.
    ''' </summary>
    <ComClass(ctlLayersCOM.ClassId, ctlLayersCOM.InterfaceId, ctlLayersCOM.EventsId)> _
    Public Class ctlLayersCOM

#Region "Interfaccia del controllo ActiveX"

        ' Qui si definiscono gli identificatori GUID di classe, interfaccia e di binding in "IDs Namespace" nella lista di riferimento di esempio ActiveX Control className.idl
        Public Const ClassId As String = "19ab5212-b5e4-4fd6-accb-88911fbbd239"
        Public Const InterfaceId As String = "fc364972-20b8-4deb-acb3-6e5429e955c9"
        Public Const EventsId As String = "1477d6e1-85be-44bb-afbe-b5c6ba139dda"

        Private mstrDBPath As String = ""
        Private mstrDBPwd As String = ""
        Private mstrNomeTabStrati As String = ""
        ''' <summary>
        ''' -1 means all structures, with no WHERE clause.
        ''' </summary>
        Private mintCodStruttura As Integer = -1

#End Region


#Region "Metodi e proprietà del controllo"

        ''' <summary>
        ''' Modalità di disegno degli strati. Vedi ctlEcLayers.eLayersDrawMode
        ''' </summary>
        Public Property DrawMode() As Integer
            Get
                ' Exposed as Integer for COM callers. The setter casts the value to
                ' eLayersDrawMode.
                Return CInt(uecLayers.DrawMode)
            End Get
            Set(value As Integer)
                uecLayers.DrawMode = CType(value, Valvano.ctlEcLayers.eLayersDrawMode)
            End Set
        End Property

        ''' <summary>
        ''' Se = Vero mostra gli indici e lo spessore dello strato
        ''' </summary>
        Public Property ShowIndices As Boolean
            Get
                Return uecLayers.ShowIndices
            End Get
            Set(value As Boolean)
                uecLayers.ShowIndices = value
            End Set
        End Property

        ''' <summary>
        ''' Margine intorno alla partizione disegnata. Nel caso di ClipImage_Ratio deformata.
        ''' </summary>
        Public Property ImageMargin As Single
            Get
                Return uecLayers.ImageMargin
            End Get
            Set(value As Single)
                uecLayers.ImageMargin = value
            End Set
        End Property

        ''' <summary>
        ''' Valore di spessore massimo seguendo il quale si determina la grandezza del controllo snz barre. Default a 500.
        ''' </summary>
        Public Property MaxSpessoreTotale As Single
            Get
                Return uecLayers.MaxSpessoreTotale
            End Get
            Set(value As Single)
                uecLayers.MaxSpessoreTotale = value
            End Set
        End Property

        ''' <summary>
        ''' Imposta la stringa da visualizzare a NULL
        ''' </summary>
        Public Property NoLayerString As String
            Get
                Return uecLayers.NoLayerString
            End Get
            Set(value As String)
                uecLayers.NoLayerString = value
            End Set
        End Property

        ''' <summary>
        ''' Indice dello strato selezionato
        ''' </summary>
        ''' <remarks>Da 0 a Infinito</remarks>
        Public Property SelectedLayer As Int32
            Get
                Return uecLayers.SelectedLayer
            End Get
            Set(value As Int32)
                uecLayers.SelectedLayer = value
            End Set
        End Property

        ''' <summary>
        ''' Se True mostra la selezione (bordo rosso)
        ''' </summary>
        Public Property ShowSelection As Boolean
            Get
                Return uecLayers.ShowSelection
            End Get
            Set(value As Boolean)
                uecLayers.ShowSelection = value
            End Set
        End Property

        ''' <summary>
        ''' Indica il percorso del database secondario da cui ricavare i dati di stratigrafia.
        ''' </summary>
        Public Property DBPath As String
            Get
                Return mstrDBPath
            End Get
            Set(value As String)
                mstrDBPath = value
            End Set
        End Property

        ''' <summary>
        ''' Password del database secondario da cui ricavare i dati di stratigrafia.
        ''' </summary>
        Public Property DBPwd As String
            Get
                Return mstrDBPwd
            End Get
            Set(value As String)
                mstrDBPwd = value
            End Set
        End Property

        ''' <summary>
        ''' Indica il nome della tabella degli strati all'interno del database secondario
        ''' </summary>
        Public Property NomeTabStrati As String
            Get
                Return mstrNomeTabStrati
            End Get
            Set(value As String)
                mstrNomeTabStrati = value
            End Set
        End Property

        ''' <summary>
        ''' Indica il codice della struttura di cui recuperare i dati di partizione.
        ''' Se = -1 tutte le strutture.
        ''' </summary>
        Public Property CodStruttura As Integer
            Get
                Return mintCodStruttura
            End Get
            Set(value As Integer)
                mintCodStruttura = value

            End Set
        End Property

        ''' <summary>
        ''' Cerca sul database secondario (indicato da DBPath e DBPwd) i dati di stratigrafia
        ''' nella tabella NomeTabStrati, filtrati per CodStruttura se diverso da -1,
        ''' e li mostra sul controllo ctlEcLayers.
        ''' Chiamare solo dopo averlo dimensionato, eventualmente con DockStyle.Fill.
        ''' </summary>
        Public Sub UpdateLayers()
            ' With an empty or missing path nothing is read, and the control keeps its current
            ' layers.
            If DBPath.Length > 0 AndAlso IO.File.Exists(DBPath) Then
                Dim dbConn As New OleDbConnection
                Dim rstLayers As OleDbDataReader = Nothing
                Dim strErrore As String = ""
                Dim strSQL As String = ""

                ' The Jet 4.0 OLE DB provider opens the Access file with the given password.
                If EcDatabase(dbConn, "Microsoft.Jet.OLEDB.4.0", DBPath, "", DBPwd, strErrore) = eDataErr.NoError Then
                    If NomeTabStrati.Length > 0 Then
                        'Cerco i dati di stratigrafia
                        strSQL = String.Format("SELECT * FROM [{0}]", NomeTabStrati.Replace("]", "]]"))
                        If CodStruttura <> -1 Then
                            strSQL &= String.Format(" WHERE Codice = {0}", CodStruttura)
                        End If
                        ' Layers are added in ascending Strato order, which fixes their drawing
                        ' order.
                        strSQL &= " ORDER BY Strato ASC"

                        If EcForwardOnly(rstLayers, strSQL, dbConn, strErrore) = eDataErr.NoError Then
                            ' Existing layers are cleared only once the query has opened. If it
                            ' fails, the previous layers stay on screen.
                            uecLayers.Clear()
                            Do While rstLayers.Read
                                ' The table must have Disegno and Spessore columns.
                                uecLayers.AddLayer(Pattern(checkString(rstLayers("Disegno"))), checkSingle(rstLayers("Spessore")))
                            Loop
                        End If
                        ' The reader is closed before the connection. This also runs when the
                        ' query failed.
                        EcObjClose(rstLayers)   'Chiudo il recordset
                    End If
                    EcObjClose(dbConn)          'Chiudo la connessione
                End If
            End If
        End Sub
#End Region

    End Class

End Namespace
