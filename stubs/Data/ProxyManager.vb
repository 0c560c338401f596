' Stands in for Valvano.ProxyManager, the outside reader of the web proxy setting: the proxy
' named in EcArch.ini [Proxy] Address (e.g. http://127.0.0.1:3128), or Nothing (no proxy) when
' none is set.
Imports System.Net

Namespace Valvano

    Public Class ProxyManager

        Public Shared ReadOnly Property GetProxyIni As IWebProxy
            Get
                Dim strAddress As String = EcSystem.IniGet("EcArch.ini", "Proxy", "Address", "").Trim()
                If strAddress.Length = 0 Then Return Nothing
                Return New WebProxy(strAddress)
            End Get
        End Property

    End Class

End Namespace
