Option Strict Off
Option Explicit On

Namespace SysaLio.evvavo

    ''' <summary>
    ''' Completed event data of a ServerIF operation, built from what InvokeAsync hands back. Result
    ''' raises the call's error, or InvalidOperationException when it was cancelled.
    ''' </summary>
    Public MustInherit Class ServerIFCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' This holds the values that InvokeAsync returns for the call. Result reads only element
        ''' 0.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly, namely the ServerIF client's
        ''' completion callbacks, can create these objects.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps Error, Cancelled and UserState. The tests read UserState back
            ' and get the same object passed to HelloWorldAsync ("state").
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' If Cancelled is set, this throws InvalidOperationException. If Error is set, it
                ' throws TargetInvocationException wrapping that error, so a faulted call never
                ' reaches the indexing below. The licence test expects TargetInvocationException
                ' from events("ADLogin").Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    '''<remarks/>
    Public Delegate Sub ConnectionChkCompletedEventHandler(ByVal sender As Object, ByVal e As ConnectionChkCompletedEventArgs)

    '''<remarks/>
    Public Class ConnectionChkCompletedEventArgs
        Inherits ServerIFCompletedEventArgs

        ''' <summary>
        ''' Every subclass only passes its arguments to the base. The tests derive the operation
        ''' name by removing "CompletedEventArgs" from the class name, so each class must stay named
        ''' after its operation. Its handler delegate must also be the type of the client's matching
        ''' "&lt;operation&gt;Completed" event.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    '''<remarks/>
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)

    '''<remarks/>
    Public Class HelloWorldCompletedEventArgs
        Inherits ServerIFCompletedEventArgs

        ''' <summary>
        ''' The user state given to HelloWorldAsync ends up here, through the base constructor, as
        ''' UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    '''<remarks/>
    Public Delegate Sub ADLoginCompletedEventHandler(ByVal sender As Object, ByVal e As ADLoginCompletedEventArgs)

    '''<remarks/>
    Public Class ADLoginCompletedEventArgs
        Inherits ServerIFCompletedEventArgs

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    '''<remarks/>
    Public Delegate Sub ADLicenseRequestCompletedEventHandler(ByVal sender As Object, ByVal e As ADLicenseRequestCompletedEventArgs)

    '''<remarks/>
    Public Class ADLicenseRequestCompletedEventArgs
        Inherits ServerIFCompletedEventArgs

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    '''<remarks/>
    Public Delegate Sub ADLicenseRegetCompletedEventHandler(ByVal sender As Object, ByVal e As ADLicenseRegetCompletedEventArgs)

    '''<remarks/>
    Public Class ADLicenseRegetCompletedEventArgs
        Inherits ServerIFCompletedEventArgs

        ''' <summary>
        ''' This class is built like the others. Only the type differs, which lets a handler tell
        ''' the ADLicenseReget completion apart.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    '''<remarks/>
    Public Delegate Sub ADLicenseReturnCompletedEventHandler(ByVal sender As Object, ByVal e As ADLicenseReturnCompletedEventArgs)

    '''<remarks/>
    Public Class ADLicenseReturnCompletedEventArgs
        Inherits ServerIFCompletedEventArgs

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    '''<remarks/>
    Public Delegate Sub BDLoginCompletedEventHandler(ByVal sender As Object, ByVal e As BDLoginCompletedEventArgs)

    '''<remarks/>
    Public Class BDLoginCompletedEventArgs
        Inherits ServerIFCompletedEventArgs

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    '''<remarks/>
    Public Delegate Sub BDLicenseInfoCompletedEventHandler(ByVal sender As Object, ByVal e As BDLicenseInfoCompletedEventArgs)

    '''<remarks/>
    Public Class BDLicenseInfoCompletedEventArgs
        Inherits ServerIFCompletedEventArgs

        ''' <summary>
        ''' BDLicenseInfo's completion arrives with the same results, error and state shape as every
        ''' other operation.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    '''<remarks/>
    Public Delegate Sub BDLicenseRequestCompletedEventHandler(ByVal sender As Object, ByVal e As BDLicenseRequestCompletedEventArgs)

    '''<remarks/>
    Public Class BDLicenseRequestCompletedEventArgs
        Inherits ServerIFCompletedEventArgs

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class

    '''<remarks/>
    Public Delegate Sub BDLicenseReturnRequestCompletedEventHandler(ByVal sender As Object, ByVal e As BDLicenseReturnRequestCompletedEventArgs)

    '''<remarks/>
    Public Class BDLicenseReturnRequestCompletedEventArgs
        Inherits ServerIFCompletedEventArgs

        ''' <summary>
        ''' BDLicenseReturnRequestCompletedEventArgs is the last of the eight licence operations the
        ''' tests subscribe to by name.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
    End Class
End Namespace
