' Stands in for Valvano.EcHwk, the outside hardware key and licence reader. There is no key and
' no licence here, and this stand-in forges none: Hwk always refuses, ReadKeyData and ReadUserCfg
' give no key data, and CheckLastVersion has no version service to ask.

Namespace Valvano

    Public Module EcHwk

        ''' <summary>The product the next Hwk call checks the key for.</summary>
        Public Property KeyProduct As Integer

        ''' <summary>Key check with the licence file: refused (False); the outputs stay empty.</summary>
        Public Function Hwk(ByRef rstrSerial As String, ByRef rstrHdSerial As String, ByRef rstrUserCode As String,
                            ByVal vstrLicPath As String, ByVal vstrMode As String, ByRef raintProducts As Integer()) As Boolean
            rstrSerial = ""
            rstrHdSerial = ""
            rstrUserCode = ""
            raintProducts = New Integer() {}
            Return False
        End Function

        ''' <summary>Licence check: refused (False); no licence key and no customer code.</summary>
        Public Function Hwk(ByRef rblnLicenceType As Boolean, ByRef rstrLicenceKey As String, ByVal vstrUser As String,
                            ByRef rstrCustomerCode As String, ByVal vstrLicPath As String) As Boolean
            rblnLicenceType = False
            rstrLicenceKey = ""
            rstrCustomerCode = ""
            Return False
        End Function

        ''' <summary>No key: type -1, empty serial, expiration and info.</summary>
        Public Sub ReadKeyData(ByRef rintKeyType As Integer, ByRef rstrSerial As String, ByRef rstrExpiration As String, ByRef rstrInfo As String)
            rintKeyType = -1
            rstrSerial = ""
            rstrExpiration = ""
            rstrInfo = ""
        End Sub

        ''' <summary>No key, so no user data: empty strings and -1.</summary>
        Public Function ReadUserCfg(ByRef rstrUser As String, ByRef rstrNome As String, ByRef rstrIndir As String) As Integer
            rstrUser = ""
            rstrNome = ""
            rstrIndir = ""
            Return -1
        End Function

        ''' <summary>No version service here: 0, no newer version known.</summary>
        Public Function CheckLastVersion(ByVal vstrAppName As String, ByVal vintAppMajor As Integer) As Integer
            Return 0
        End Function

    End Module

End Namespace
