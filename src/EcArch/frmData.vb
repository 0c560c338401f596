Namespace EcArch
''' <summary>
''' Scelta di una data (ad esempio la data di aggiornamento di un elemento).
''' </summary>
Public Class frmData

    Public Sub New(ByVal vdatValore As Date)
        InitializeComponent()
        If vdatValore >= dtpValore.MinDate AndAlso vdatValore <= dtpValore.MaxDate Then dtpValore.Value = vdatValore
    End Sub

    Public ReadOnly Property Valore() As Date
        Get
            Return dtpValore.Value.Date
        End Get
    End Property

End Class
End Namespace
