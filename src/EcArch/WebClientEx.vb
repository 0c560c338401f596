' Extends WebClient so that every WebRequest it builds gets the Timeout property in milliseconds,
' which defaults to 60000, or one minute.
Imports System.Net

Namespace EcArch

    Public Class WebClientEx
        Inherits WebClient

        Public Sub New()
            Timeout = 60000
        End Sub

        Public Property Timeout As Integer

        Protected Overrides Function GetWebRequest(ByVal address As Uri) As WebRequest
            Dim result As WebRequest

            result = MyBase.GetWebRequest(address)
            If result IsNot Nothing Then
                result.Timeout = Me.Timeout
            End If
            Return result
        End Function

    End Class

End Namespace
