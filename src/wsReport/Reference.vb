Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsReport
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     WebServiceBinding(Name:="ServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class Service
        Inherits SoapHttpClientProtocol
        
        ''' <summary>
        ''' Sets a default endpoint for every new proxy; callers can assign Url before calling a
        ''' method to point at a different server.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = "http://localhost:8080/Service.asmx"
        End Sub
        
        ''' <summary>
        ''' Raised from OnDataFillOperationCompleted once a DataFillAsync call finishes, fails or is
        ''' cancelled; with no handler attached, RaiseEvent does nothing and the results are
        ''' dropped.
        ''' </summary>
        Public Event DataFillCompleted As DataFillCompletedEventHandler
        
        Public Event DataFillLimitCompleted As DataFillLimitCompletedEventHandler
        
        <SoapDocumentMethod("http://tempuri.org/DataFill")>  _
        Public Function DataFill(ByVal sql As String, <Runtime.InteropServices.Out()> ByRef dataset As DataSet) As Boolean
            ' Blocks until the SOAP reply arrives; the response values come back in order: the
            ' Boolean return first, then the out dataset, which is why slots 0 and 1 are read
            ' below.
            Dim results() As Object = Me.Invoke("DataFill", New Object() {sql})
            ' The out parameter is filled before the return value is read, so the caller sees both
            ' when the call succeeds.
            dataset = CType(results(1),DataSet)
            Return CType(results(0),Boolean)
        End Function
        
        Public Sub DataFillAsync(ByVal sql As String, ByVal userState As Object)
            ' Returns at once; the callback runs when the reply arrives, and userState is carried
            ' through to the event and is the key CancelAsync uses to find this call.
            Me.InvokeAsync("DataFill", New Object() {sql}, AddressOf Me.OnDataFillOperationCompleted, userState)
        End Sub
        
        Private Sub OnDataFillOperationCompleted(ByVal arg As Object)
            ' Failure and cancellation are not thrown here: they are passed into the event args,
            ' whose properties throw only when read.
            Dim invokeArgs As InvokeCompletedEventArgs = CType(arg,InvokeCompletedEventArgs)
            RaiseEvent DataFillCompleted(Me, New DataFillCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End Sub
        
        <SoapDocumentMethod("http://tempuri.org/DataFillLimit")>  _
        Public Function DataFillLimit(ByVal sql As String, ByVal startRecord As Integer, ByVal maxRecords As Integer, <Runtime.InteropServices.Out()> ByRef dataset As DataSet) As Boolean
            ' The argument array must follow the service's parameter order; for example sql, 20,
            ' 10 sends startRecord 20 and maxRecords 10, boxed as objects.
            Dim results() As Object = Me.Invoke("DataFillLimit", New Object() {sql, startRecord, maxRecords})
            dataset = CType(results(1),DataSet)
            Return CType(results(0),Boolean)
        End Function
        
        Public Sub DataFillLimitAsync(ByVal sql As String, ByVal startRecord As Integer, ByVal maxRecords As Integer, ByVal userState As Object)
            ' Same argument order as the blocking DataFillLimit, so both forms send an identical
            ' request.
            Me.InvokeAsync("DataFillLimit", New Object() {sql, startRecord, maxRecords}, AddressOf Me.OnDataFillLimitOperationCompleted, userState)
        End Sub
        
        Private Sub OnDataFillLimitOperationCompleted(ByVal arg As Object)
            Dim invokeArgs As InvokeCompletedEventArgs = CType(arg,InvokeCompletedEventArgs)
            ' Uses the same results layout as DataFill, so DataFillLimitCompletedEventArgs reads
            ' slot 0 and slot 1 the same way.
            RaiseEvent DataFillLimitCompleted(Me, New DataFillLimitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End Sub
        
        ''' <summary>
        ''' Shadows the base method to make cancellation public; pass the same userState given to
        ''' the Async call, and the Completed event then reports Cancelled rather than results.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
    End Class
    
    ''' <summary>
    ''' Handlers receive the proxy as sender and typed args whose properties rethrow any call error.
    ''' </summary>
    Public Delegate Sub DataFillCompletedEventHandler(ByVal sender As Object, ByVal e As DataFillCompletedEventArgs)
    
    Public Delegate Sub DataFillLimitCompletedEventHandler(ByVal sender As Object, ByVal e As DataFillLimitCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DataFillCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array passed to the constructor, in response order.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly creates these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the error, cancel flag and userState that
            ' RaiseExceptionIfNecessary checks before any result is read.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws if the call failed or was cancelled, so a failed call never reads as a
                ' plain False here.
                Me.RaiseExceptionIfNecessary
                ' Slot 0 holds the service's Boolean return and slot 1 the dataset, so this order
                ' must match the array passed to the constructor.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property dataset() As System.Data.DataSet
            Get
                ' Checked again because either property may be read first.
                Me.RaiseExceptionIfNecessary
                ' A missing dataset in the reply casts to Nothing rather than throwing.
                Return CType(Me.results(1),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class DataFillLimitCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same response-ordered array as in DataFillCompletedEventArgs.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Same layout as DataFillCompletedEventArgs: slot 0 is the Boolean result, slot 1 the
        ''' dataset.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Reading Result after a failed or cancelled DataFillLimitAsync throws instead of
                ' returning False.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property dataset() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Reaches this slot only when the call succeeded, because the check above throws
                ' first.
                Return CType(Me.results(1),System.Data.DataSet)
            End Get
        End Property
    End Class
    
End Namespace
