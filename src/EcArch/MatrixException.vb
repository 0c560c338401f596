Option Strict On
Option Explicit On


Namespace EcArch
  ''' <summary>
  ''' Derives directly from Exception, so callers can catch matrix errors separately while keeping
  ''' the message and inner exception chain.
  ''' </summary>
  Public Class MatrixException
        Inherits Exception

        ' Exceptions typically contain three constructors.  The first simply
        ' defines the exception object.  The second accepts an additional
        ' String parameter, which contains a user-defined message.  The final
        ' constructor accepts a String parameter, which contains the user 
        ' defined message, and an Inner Exception object.
        Public Sub New()
            MyBase.New()
        End Sub
        Public Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub
        Public Sub New(ByVal Message As String, _
                       ByVal InnerException As Exception)
            MyBase.New(Message, InnerException)
        End Sub


    End Class 'MatrixException
End Namespace
