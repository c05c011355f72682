Option Strict On
Option Explicit On


Namespace WebReference
    
    ''' <summary>
    ''' This is a SOAP client for the service. Each operation has a blocking method, plus Async
    ''' overloads that report through a matching Completed event. A blocking call made from a
    ''' Windows Forms UI thread freezes the form until the server answers or the request times out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="FrancobollinoServicesSoap", [Namespace]:="http://stampservice.example/")>  _
    Public Class FrancobollinoServices
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' There is one completion callback per operation, filled lazily by the matching Async
        ''' overload.
        ''' </summary>
        Private P003OperationCompleted As System.Threading.SendOrPostCallback
        
        Private P004OperationCompleted As System.Threading.SendOrPostCallback
        
        Private P006OperationCompleted As System.Threading.SendOrPostCallback
        
        Private P009OperationCompleted As System.Threading.SendOrPostCallback
        
        Private P010OperationCompleted As System.Threading.SendOrPostCallback
        
        Private P011OperationCompleted As System.Threading.SendOrPostCallback
        
        Private P012OperationCompleted As System.Threading.SendOrPostCallback
        
        Private P013OperationCompleted As System.Threading.SendOrPostCallback
        
        Private P014OperationCompleted As System.Threading.SendOrPostCallback
        
        Private P015OperationCompleted As System.Threading.SendOrPostCallback
        
        Private P016OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is true once UseDefaultCredentials has been chosen on purpose, either by a caller
        ''' through the setter or by the constructor for a non-local address. While it is true, the
        ''' Url setter leaves the credentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the starting address from the application settings and sets the first state of the
        ''' credential flag. The shadowed Url and UseDefaultCredentials setters below then keep that
        ''' state.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This assignment runs through the shadowed Url setter below, not through the base
            ' one. useDefaultCredentialsSetExplicitly is still False at this point, so the
            ' setter's credential branch depends only on the base address it replaces and on the
            ' settings value.
            Me.Url = Global.GarraTix.My.MySettings.Default.GarraTix_WebReference_FrancobollinoServices
            ' The setting's address (127.0.0.1, not localhost) is not a local one, so this branch marks the credential
            ' choice as explicit. Later Url changes then never switch default credentials off.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed UseDefaultCredentials setter, which
                ' also sets useDefaultCredentialsSetExplicitly to True.
                Me.UseDefaultCredentials = true
                ' The flag must be reset after the line above. If the two lines were swapped, the
                ' flag would end up True, and a later move to a non-local Url would leave default
                ' credentials on instead of turning them off.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' UseDefaultCredentials keeps the base class value here, and only the flag
                ' changes. Nothing outside this constructor sets the flag back to False, so every
                ' later Url assignment skips the credential branch.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' This is declared Shadows, not Overrides. Code that holds this object as
        ''' SoapHttpClientProtocol or a base type sets the base Url directly and bypasses the
        ''' credential reset.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' The value comes straight from the base, so it is the same whether the object is
                ' held as this class or as its base.
                Return MyBase.Url
            End Get
            Set
                ' The first test reads MyBase.Url before it is replaced, so the old address is
                ' compared with value. Example: the old address is on host localhost, port 8080
                ' (local), the flag is False, and the new address is on another host, port 80 (not
                ' local). All three tests pass and default credentials are turned off. Moving from
                ' one local address to another leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly, so the flag stays False and turning
                    ' credentials off is not counted as an explicit choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' value is parsed as a Uri only when the old address is local and the flag is
                ' False. In that case a malformed value throws in the test above, before this line
                ' runs, and the old address stays. Otherwise the base receives value without that
                ' parse.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' This is shadowed like Url, so a caller that sets the base property through a base-typed
        ''' reference changes the credentials without setting useDefaultCredentialsSetExplicitly.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' This returns the base value, which the Url setter may have turned off without
                ' going through this property.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even one that repeats the current value, marks the choice as
                ' explicit and stops the Url setter from changing it afterwards.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each event is raised only for calls started through the matching Async overload, never
        ''' for the blocking methods.
        ''' </summary>
        Public Event P003Completed As P003CompletedEventHandler
        
        Public Event P004Completed As P004CompletedEventHandler
        
        Public Event P006Completed As P006CompletedEventHandler
        
        ''' <summary>
        ''' A handler receives the RispostaServerSync through e.Result. It should read e.Error and
        ''' e.Cancelled first, because Result throws when either one is set.
        ''' </summary>
        Public Event P009Completed As P009CompletedEventHandler
        
        Public Event P010Completed As P010CompletedEventHandler
        
        Public Event P011Completed As P011CompletedEventHandler
        
        Public Event P012Completed As P012CompletedEventHandler
        
        Public Event P013Completed As P013CompletedEventHandler
        
        ''' <summary>
        ''' e.Result holds the RispostaServer. The handler should look at its Compressi flag before
        ''' passing Dati to code that expects plain bytes.
        ''' </summary>
        Public Event P014Completed As P014CompletedEventHandler
        
        Public Event P015Completed As P015CompletedEventHandler
        
        ''' <summary>
        ''' A handler that needs e.Result must accept P016CompletedEventArgs. A handler written
        ''' against AsyncCompletedEventArgs can serve both P015Completed and P016Completed through
        ''' relaxed delegate conversion, but it cannot see a result.
        ''' </summary>
        Public Event P016Completed As P016CompletedEventHandler
        
        ''' <summary>
        ''' Invoke looks up this method by the name string passed to it and reads this attribute and
        ''' the parameter list. Renaming the method, or reordering or renaming its parameters,
        ''' changes the request sent to the server. With Wrapped Literal style, the parameter names
        ''' become the XML element names.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://stampservice.example/P003", RequestNamespace:="http://stampservice.example/", ResponseNamespace:="http://stampservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function P003(ByVal Pwd As String, ByVal Ck As String, ByVal Tipo As String, ByVal Valore As String) As Boolean
            ' The object array must list the arguments in the same order as the method parameters.
            ' A SOAP fault from the server comes back as an exception thrown here, not as a False
            ' result.
            Dim results() As Object = Me.Invoke("P003", New Object() {Pwd, Ck, Tipo, Valore})
            ' results(0) holds the operation's return value. The server's return element must be
            ' convertible to the declared type.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub P003Async(ByVal Pwd As String, ByVal Ck As String, ByVal Tipo As String, ByVal Valore As String)
            Me.P003Async(Pwd, Ck, Tipo, Valore, Nothing)
        End Sub
        
        Public Overloads Sub P003Async(ByVal Pwd As String, ByVal Ck As String, ByVal Tipo As String, ByVal Valore As String, ByVal userState As Object)
            ' The callback delegate is created once, on first use, and reused for every later call
            ' of this operation.
            If (Me.P003OperationCompleted Is Nothing) Then
                Me.P003OperationCompleted = AddressOf Me.OnP003OperationCompleted
            End If
            ' The call returns at once. Completion is posted to the synchronization context of the
            ' thread that started it, which for a Windows Forms UI thread is that thread, so
            ' handlers may touch controls.
            Me.InvokeAsync("P003", New Object() {Pwd, Ck, Tipo, Valore}, Me.P003OperationCompleted, userState)
        End Sub
        
        Private Sub OnP003OperationCompleted(ByVal arg As Object)
            ' When no handler is attached, the result and any error of the background call are
            ' dropped without notice. Attach the handler before calling the Async overload.
            If (Not (Me.P003CompletedEvent) Is Nothing) Then
                ' arg is the InvokeCompletedEventArgs built by InvokeAsync. Its Error, Cancelled
                ' and UserState are passed on unchanged to the event arguments.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent P003Completed(Me, New P003CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action string in this attribute is sent with the request and, together with the
        ''' body, tells the server which operation is meant. Changing it sends the same body to a
        ''' different operation name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://stampservice.example/P004", RequestNamespace:="http://stampservice.example/", ResponseNamespace:="http://stampservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function P004(ByVal Pwd As String, ByVal Ck As String) As String
            ' Invoke blocks the calling thread until the whole response has been read and
            ' deserialized, then returns the return value at index 0.
            Dim results() As Object = Me.Invoke("P004", New Object() {Pwd, Ck})
            ' If results(0) is Nothing, the cast returns Nothing without an error, so callers
            ' should allow for Nothing as well as an empty string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Calls started through this overload carry Nothing as their userState. e.UserState in the
        ''' handler is therefore Nothing, and two P004 calls running at once cannot be told apart
        ''' there.
        ''' </summary>
        Public Overloads Sub P004Async(ByVal Pwd As String, ByVal Ck As String)
            Me.P004Async(Pwd, Ck, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState travels with the pending call. It comes back unchanged as e.UserState, and it
        ''' is the value CancelAsync takes to cancel this particular call.
        ''' </summary>
        Public Overloads Sub P004Async(ByVal Pwd As String, ByVal Ck As String, ByVal userState As Object)
            ' The test and the assignment are not locked. Two threads making their first call
            ' together may each build a delegate, but both point at OnP004OperationCompleted, so
            ' the result is the same.
            If (Me.P004OperationCompleted Is Nothing) Then
                Me.P004OperationCompleted = AddressOf Me.OnP004OperationCompleted
            End If
            ' The operation name here must match the blocking method P004, because InvokeAsync
            ' looks up that method's SOAP attribute and parameter list by this name.
            Me.InvokeAsync("P004", New Object() {Pwd, Ck}, Me.P004OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs on the context captured when InvokeAsync was called, once the background
        ''' request has finished, failed or been cancelled.
        ''' </summary>
        Private Sub OnP004OperationCompleted(ByVal arg As Object)
            ' P004CompletedEvent is the backing field that Visual Basic creates for the
            ' P004Completed event. It is Nothing while no handler is attached.
            If (Not (Me.P004CompletedEvent) Is Nothing) Then
                ' The cast relies on InvokeAsync passing an InvokeCompletedEventArgs to this
                ' callback. Under Option Strict, any other argument type would throw
                ' InvalidCastException here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array is passed on, and P004CompletedEventArgs.Result later
                ' reads index 0. The handlers run inside this call, so an exception thrown by a
                ' handler propagates out of this callback.
                RaiseEvent P004Completed(Me, New P004CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The Byte result maps to xs:unsignedByte, so the server's value must lie in the range 0
        ''' to 255.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://stampservice.example/P006", RequestNamespace:="http://stampservice.example/", ResponseNamespace:="http://stampservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function P006(ByVal Pwd As String, ByVal Ck As String, ByVal Lk As String, ByVal Nick As String, ByVal Email As String) As Byte
            ' The five strings go in the declared order Pwd, Ck, Lk, Nick, Email. Swapping two
            ' positions in this array would pair each value with the other's element name in the
            ' request.
            Dim results() As Object = Me.Invoke("P006", New Object() {Pwd, Ck, Lk, Nick, Email})
            ' A reply value outside 0 to 255 cannot be read as xs:unsignedByte, so the failure
            ' comes out of Invoke as an exception before this cast runs.
            Return CType(results(0),Byte)
        End Function
        
        ''' <summary>
        ''' This forwards the five strings unchanged and adds Nothing as userState.
        ''' </summary>
        Public Overloads Sub P006Async(ByVal Pwd As String, ByVal Ck As String, ByVal Lk As String, ByVal Nick As String, ByVal Email As String)
            Me.P006Async(Pwd, Ck, Lk, Nick, Email, Nothing)
        End Sub
        
        ''' <summary>
        ''' The array built here must list the values in the same order as in P006, because
        ''' InvokeAsync uses P006's parameter metadata to write them.
        ''' </summary>
        Public Overloads Sub P006Async(ByVal Pwd As String, ByVal Ck As String, ByVal Lk As String, ByVal Nick As String, ByVal Email As String, ByVal userState As Object)
            If (Me.P006OperationCompleted Is Nothing) Then
                Me.P006OperationCompleted = AddressOf Me.OnP006OperationCompleted
            End If
            Me.InvokeAsync("P006", New Object() {Pwd, Ck, Lk, Nick, Email}, Me.P006OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This raises P006Completed with the Byte result wrapped in P006CompletedEventArgs.
        ''' Nothing here looks at Error or Cancelled; the handler, or the Result property, does
        ''' that.
        ''' </summary>
        Private Sub OnP006OperationCompleted(ByVal arg As Object)
            If (Not (Me.P006CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent P006Completed(Me, New P006CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply is a RispostaServerSync. Server-side problems may be reported through its
        ''' Errori and ErroriDettaglio fields rather than as a fault, so check those as well as
        ''' exceptions.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://stampservice.example/P009", RequestNamespace:="http://stampservice.example/", ResponseNamespace:="http://stampservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function P009(ByVal Pwd As String, ByVal CK As String, ByVal Dati As String) As RispostaServerSync
            ' The second parameter is spelled CK, not Ck as in the other operations. In Wrapped
            ' Literal style that spelling becomes the element name, and XML names are
            ' case-sensitive, so this request carries an element named CK.
            Dim results() As Object = Me.Invoke("P009", New Object() {Pwd, CK, Dati})
            ' If results(0) is Nothing, the cast returns Nothing, so test the reply for Nothing
            ' before reading Errori or IdSrv.
            Return CType(results(0),RispostaServerSync)
        End Function
        
        Public Overloads Sub P009Async(ByVal Pwd As String, ByVal CK As String, ByVal Dati As String)
            Me.P009Async(Pwd, CK, Dati, Nothing)
        End Sub
        
        ''' <summary>
        ''' The element name CK comes from P009's declaration, not from these parameters, because
        ''' InvokeAsync reads the metadata of the method named P009.
        ''' </summary>
        Public Overloads Sub P009Async(ByVal Pwd As String, ByVal CK As String, ByVal Dati As String, ByVal userState As Object)
            If (Me.P009OperationCompleted Is Nothing) Then
                Me.P009OperationCompleted = AddressOf Me.OnP009OperationCompleted
            End If
            Me.InvokeAsync("P009", New Object() {Pwd, CK, Dati}, Me.P009OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The handler gets the RispostaServerSync already deserialized, but its Errori flag is not
        ''' examined here. A call that completes with no error can still carry Errori set to True.
        ''' </summary>
        Private Sub OnP009OperationCompleted(ByVal arg As Object)
            If (Not (Me.P009CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent P009Completed(Me, New P009CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Both the old and the new value are sent in one request, so the server can replace one
        ''' with the other in a single call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://stampservice.example/P010", RequestNamespace:="http://stampservice.example/", ResponseNamespace:="http://stampservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function P010(ByVal Pwd As String, ByVal CkOld As String, ByVal CkNew As String) As Boolean
            ' CkOld is sent before CkNew. Exchanging them in this array would send the new value
            ' under the old element name, and the old value under the new one.
            Dim results() As Object = Me.Invoke("P010", New Object() {Pwd, CkOld, CkNew})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub P010Async(ByVal Pwd As String, ByVal CkOld As String, ByVal CkNew As String)
            Me.P010Async(Pwd, CkOld, CkNew, Nothing)
        End Sub
        
        ''' <summary>
        ''' The argument order must stay the same as in P010, because the element names come from
        ''' P010's parameter list.
        ''' </summary>
        Public Overloads Sub P010Async(ByVal Pwd As String, ByVal CkOld As String, ByVal CkNew As String, ByVal userState As Object)
            If (Me.P010OperationCompleted Is Nothing) Then
                Me.P010OperationCompleted = AddressOf Me.OnP010OperationCompleted
            End If
            Me.InvokeAsync("P010", New Object() {Pwd, CkOld, CkNew}, Me.P010OperationCompleted, userState)
        End Sub
        
        Private Sub OnP010OperationCompleted(ByVal arg As Object)
            If (Not (Me.P010CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent P010Completed(Me, New P010CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A and B travel as xs:short and C as xs:long. Values outside those ranges cannot be
        ''' passed, because the types already enforce them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://stampservice.example/P011", RequestNamespace:="http://stampservice.example/", ResponseNamespace:="http://stampservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function P011(ByVal Pwd As String, ByVal Ck As String, ByVal A As Short, ByVal B As Short, ByVal C As Long) As Boolean
            ' Under Option Strict, a caller that holds an Integer must convert it explicitly. For
            ' example, CShort(40000) throws OverflowException before this array is built, because
            ' Short ends at 32767. A, B and C are boxed here and written according to P011's
            ' parameter types.
            Dim results() As Object = Me.Invoke("P011", New Object() {Pwd, Ck, A, B, C})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub P011Async(ByVal Pwd As String, ByVal Ck As String, ByVal A As Short, ByVal B As Short, ByVal C As Long)
            Me.P011Async(Pwd, Ck, A, B, C, Nothing)
        End Sub
        
        ''' <summary>
        ''' userState is the only extra parameter. The three numbers pass through unchanged to the
        ''' same positions as in P011.
        ''' </summary>
        Public Overloads Sub P011Async(ByVal Pwd As String, ByVal Ck As String, ByVal A As Short, ByVal B As Short, ByVal C As Long, ByVal userState As Object)
            If (Me.P011OperationCompleted Is Nothing) Then
                Me.P011OperationCompleted = AddressOf Me.OnP011OperationCompleted
            End If
            Me.InvokeAsync("P011", New Object() {Pwd, Ck, A, B, C}, Me.P011OperationCompleted, userState)
        End Sub
        
        Private Sub OnP011OperationCompleted(ByVal arg As Object)
            If (Not (Me.P011CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent P011Completed(Me, New P011CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' P012 sends one Short besides Pwd and Ck and returns a string. In the Async path, the
        ''' string arrives as e.Result in P012Completed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://stampservice.example/P012", RequestNamespace:="http://stampservice.example/", ResponseNamespace:="http://stampservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function P012(ByVal Pwd As String, ByVal Ck As String, ByVal A As Short) As String
            Dim results() As Object = Me.Invoke("P012", New Object() {Pwd, Ck, A})
            ' As in P004, a Nothing in results(0) comes back as Nothing without an error.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub P012Async(ByVal Pwd As String, ByVal Ck As String, ByVal A As Short)
            Me.P012Async(Pwd, Ck, A, Nothing)
        End Sub
        
        Public Overloads Sub P012Async(ByVal Pwd As String, ByVal Ck As String, ByVal A As Short, ByVal userState As Object)
            If (Me.P012OperationCompleted Is Nothing) Then
                Me.P012OperationCompleted = AddressOf Me.OnP012OperationCompleted
            End If
            Me.InvokeAsync("P012", New Object() {Pwd, Ck, A}, Me.P012OperationCompleted, userState)
        End Sub
        
        Private Sub OnP012OperationCompleted(ByVal arg As Object)
            If (Not (Me.P012CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent P012Completed(Me, New P012CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A is sent as base64 text inside the XML, so the request is about a third larger than the
        ''' byte array. The whole array is held in memory while the request is written.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://stampservice.example/P013", RequestNamespace:="http://stampservice.example/", ResponseNamespace:="http://stampservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function P013(ByVal Pwd As String, ByVal Ck As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal A() As Byte, ByVal B As Byte) As String
            ' B is a single Byte, separate from the array A, and it travels as xs:unsignedByte.
            Dim results() As Object = Me.Invoke("P013", New Object() {Pwd, Ck, A, B})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The Async overloads carry no XmlElement attribute on A. The base64 encoding still
        ''' applies, because InvokeAsync writes the request according to P013's declaration.
        ''' </summary>
        Public Overloads Sub P013Async(ByVal Pwd As String, ByVal Ck As String, ByVal A() As Byte, ByVal B As Byte)
            Me.P013Async(Pwd, Ck, A, B, Nothing)
        End Sub
        
        Public Overloads Sub P013Async(ByVal Pwd As String, ByVal Ck As String, ByVal A() As Byte, ByVal B As Byte, ByVal userState As Object)
            If (Me.P013OperationCompleted Is Nothing) Then
                Me.P013OperationCompleted = AddressOf Me.OnP013OperationCompleted
            End If
            Me.InvokeAsync("P013", New Object() {Pwd, Ck, A, B}, Me.P013OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' If no handler is attached, the string the server returned for the uploaded bytes is
        ''' dropped along with any error.
        ''' </summary>
        Private Sub OnP013OperationCompleted(ByVal arg As Object)
            If (Not (Me.P013CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent P013Completed(Me, New P013CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The reply is a RispostaServer. When its Compressi flag is set, Dati must be decompressed
        ''' before use.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://stampservice.example/P014", RequestNamespace:="http://stampservice.example/", ResponseNamespace:="http://stampservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function P014(ByVal Pwd As String, ByVal Ck As String, ByVal A As String, ByVal B As String, ByVal C As String, ByVal Tp As Boolean) As RispostaServer
            ' Tp is a Boolean and is written as the XML boolean text true or false. The strings A,
            ' B and C keep their positions between Ck and Tp.
            Dim results() As Object = Me.Invoke("P014", New Object() {Pwd, Ck, A, B, C, Tp})
            Return CType(results(0),RispostaServer)
        End Function
        
        Public Overloads Sub P014Async(ByVal Pwd As String, ByVal Ck As String, ByVal A As String, ByVal B As String, ByVal C As String, ByVal Tp As Boolean)
            Me.P014Async(Pwd, Ck, A, B, C, Tp, Nothing)
        End Sub
        
        Public Overloads Sub P014Async(ByVal Pwd As String, ByVal Ck As String, ByVal A As String, ByVal B As String, ByVal C As String, ByVal Tp As Boolean, ByVal userState As Object)
            If (Me.P014OperationCompleted Is Nothing) Then
                Me.P014OperationCompleted = AddressOf Me.OnP014OperationCompleted
            End If
            Me.InvokeAsync("P014", New Object() {Pwd, Ck, A, B, C, Tp}, Me.P014OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' e.Result gives the handler the same kind of RispostaServer that P014 returns. Dati is
        ''' already decoded from base64, and nothing here decompresses it.
        ''' </summary>
        Private Sub OnP014OperationCompleted(ByVal arg As Object)
            If (Not (Me.P014CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent P014Completed(Me, New P014CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This has the same parameter shape as P016. Only the SOAP action and method name tell the
        ''' two requests apart.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://stampservice.example/P015", RequestNamespace:="http://stampservice.example/", ResponseNamespace:="http://stampservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function P015(ByVal Pwd As String, ByVal Ck As String, ByVal A As String, ByVal T As Byte) As Boolean
            ' T is the last argument, after the string A. P016 takes the same four values in the
            ' same order.
            Dim results() As Object = Me.Invoke("P015", New Object() {Pwd, Ck, A, T})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub P015Async(ByVal Pwd As String, ByVal Ck As String, ByVal A As String, ByVal T As Byte)
            Me.P015Async(Pwd, Ck, A, T, Nothing)
        End Sub
        
        Public Overloads Sub P015Async(ByVal Pwd As String, ByVal Ck As String, ByVal A As String, ByVal T As Byte, ByVal userState As Object)
            If (Me.P015OperationCompleted Is Nothing) Then
                Me.P015OperationCompleted = AddressOf Me.OnP015OperationCompleted
            End If
            ' Only the operation name string differs from P016Async. Writing "P016" here would
            ' send the request to the other operation, and no error would show the mix-up.
            Me.InvokeAsync("P015", New Object() {Pwd, Ck, A, T}, Me.P015OperationCompleted, userState)
        End Sub
        
        Private Sub OnP015OperationCompleted(ByVal arg As Object)
            If (Not (Me.P015CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent P015Completed(Me, New P015CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' P016 matches P015 in parameters and result type. The action string in this attribute is
        ''' what sends the request to a different operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://stampservice.example/P016", RequestNamespace:="http://stampservice.example/", ResponseNamespace:="http://stampservice.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function P016(ByVal Pwd As String, ByVal Ck As String, ByVal A As String, ByVal T As Byte) As Boolean
            Dim results() As Object = Me.Invoke("P016", New Object() {Pwd, Ck, A, T})
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub P016Async(ByVal Pwd As String, ByVal Ck As String, ByVal A As String, ByVal T As Byte)
            Me.P016Async(Pwd, Ck, A, T, Nothing)
        End Sub
        
        Public Overloads Sub P016Async(ByVal Pwd As String, ByVal Ck As String, ByVal A As String, ByVal T As Byte, ByVal userState As Object)
            If (Me.P016OperationCompleted Is Nothing) Then
                Me.P016OperationCompleted = AddressOf Me.OnP016OperationCompleted
            End If
            Me.InvokeAsync("P016", New Object() {Pwd, Ck, A, T}, Me.P016OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Every P016Async call on this instance shares this callback, because its delegate is
        ''' built once and kept in P016OperationCompleted.
        ''' </summary>
        Private Sub OnP016OperationCompleted(ByVal arg As Object)
            If (Not (Me.P016CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent P016Completed(Me, New P016CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Pass the same userState object that was given to an Async overload to cancel that call.
        ''' A cancelled call still raises its Completed event, with Cancelled set.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The shadowing adds no behavior and goes straight to the base. Calling CancelAsync
            ' through a base-typed reference therefore has the same effect.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Parses the address and tests its host and port to decide whether it counts as local. The
        ''' constructor and the Url setter use the result to choose whether default credentials
        ''' apply.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and String.Empty count as not local, so an unset address never turns default
            ' credentials on.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed non-empty url makes the Uri constructor throw. The exception
            ' then comes out of the Url setter or the constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Example: host localhost on port 8080 gives True, because 8080 is at least 1024 and
            ' the host matches ignoring case. The same host on port 80 gives False, as does a
            ' numeric IP address on any port, because the host text must be localhost. An address
            ' with no port takes the scheme's default, so plain http means port 80 and False.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            ' This is reached for every parsed address whose port is below 1024 or whose host is
            ' not localhost.
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' This is the reply type of P009. The property names are the XML element names in the
    ''' response, so renaming a property stops that field from being filled.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://stampservice.example/")>  _
    Public Class RispostaServerSync
        Inherits Object
        
        ''' <summary>
        ''' IdSrv travels as xs:long. If the response has no IdSrv element, the field keeps its
        ''' default of 0, which cannot be told apart from a real 0.
        ''' </summary>
        Private idSrvField As Long
        
        ''' <summary>
        ''' When Errori is set, ErroriDettaglio may hold the server's description of the problem.
        ''' </summary>
        Private erroriField As Boolean
        
        ''' <summary>
        ''' This is Nothing unless the response contains an ErroriDettaglio element, so code that
        ''' shows it should allow for Nothing.
        ''' </summary>
        Private erroriDettaglioField As String
        
        ''' <summary>
        ''' The XML serializer fills a property only if it has a public getter and setter. Making
        ''' this property read-only would leave it unset on deserialization.
        ''' </summary>
        Public Property IdSrv() As Long
            Get
                Return Me.idSrvField
            End Get
            Set
                Me.idSrvField = value
            End Set
        End Property
        
        ''' <summary>
        ''' If the response has no Errori element, this stays False, so the reply reads as a
        ''' success.
        ''' </summary>
        Public Property Errori() As Boolean
            Get
                Return Me.erroriField
            End Get
            Set
                Me.erroriField = value
            End Set
        End Property
        
        Public Property ErroriDettaglio() As String
            Get
                Return Me.erroriDettaglioField
            End Get
            Set
                Me.erroriDettaglioField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' This is the reply type of P014. It carries a data block and a flag that says whether the
    ''' block is compressed.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.233"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://stampservice.example/")>  _
    Public Class RispostaServer
        Inherits Object
        
        ''' <summary>
        ''' Holds the bytes decoded from the Dati element. The getter returns this same array
        ''' without copying it, so a caller that changes the array changes the reply object.
        ''' </summary>
        Private datiField() As Byte
        
        ''' <summary>
        ''' This flag tells the caller how to read Dati. Treat the bytes as compressed only when it
        ''' is true.
        ''' </summary>
        Private compressiField As Boolean
        
        ''' <summary>
        ''' Dati arrives as base64 text and is decoded into bytes during deserialization. An absent
        ''' element leaves it Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property Dati() As Byte()
            Get
                Return Me.datiField
            End Get
            Set
                Me.datiField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Compressi defaults to False when the response omits it, and Dati is then read as
        ''' uncompressed.
        ''' </summary>
        Public Property Compressi() As Boolean
            Get
                Return Me.compressiField
            End Get
            Set
                Me.compressiField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' This is the handler type for P003Completed. Its second argument exposes the Boolean result
    ''' through Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub P003CompletedEventHandler(ByVal sender As Object, ByVal e As P003CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class P003CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the Results array taken from InvokeCompletedEventArgs. Result reads only index 0
        ''' of it.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' The constructor is Friend, so only code in this assembly can build these arguments.
        ''' OnP003OperationCompleted builds them when a handler is attached.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reading Result is where an error or a cancellation of the background call turns into an
        ''' exception.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException that wraps Error
                ' when Error is set, and an InvalidOperationException when Cancelled is True. The
                ' cast below runs only when neither holds.
                Me.RaiseExceptionIfNecessary
                ' CType turns the boxed response value back into a Boolean.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This is the handler type for P004Completed, whose Result is a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub P004CompletedEventHandler(ByVal sender As Object, ByVal e As P004CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class P004CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Error, Cancelled and UserState go to the AsyncCompletedEventArgs base, and only the
        ''' results array is kept here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' A handler that tests e.Error and e.Cancelled itself first can avoid the
                ' exception thrown here.
                Me.RaiseExceptionIfNecessary
                ' A Nothing in the results array comes out as Nothing, with no exception.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This is the handler type for P006Completed, whose Result is a Byte.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub P006CompletedEventHandler(ByVal sender As Object, ByVal e As P006CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class P006CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Byte
            Get
                ' If the call failed or was cancelled, this throws before the Byte is read, so no
                ' default 0 is handed back for a failed call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Byte)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This is the handler type for P009Completed, whose Result is a RispostaServerSync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub P009CompletedEventHandler(ByVal sender As Object, ByVal e As P009CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class P009CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RispostaServerSync
            Get
                Me.RaiseExceptionIfNecessary
                ' The reply object itself is returned. Changes a handler makes to it are seen by
                ' any later reader of Result on the same arguments.
                Return CType(Me.results(0),RispostaServerSync)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This is the handler type for P010Completed, whose Result is a Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub P010CompletedEventHandler(ByVal sender As Object, ByVal e As P010CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class P010CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' A cancelled P010 call throws here instead of returning False, so False always
                ' means the server answered False.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This is the handler type for P011Completed, whose Result is a Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub P011CompletedEventHandler(ByVal sender As Object, ByVal e As P011CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class P011CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' The error surfaces here, wrapped in a TargetInvocationException. Its
                ' InnerException holds the original exception from the background request.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This is the handler type for P012Completed, whose Result is a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub P012CompletedEventHandler(ByVal sender As Object, ByVal e As P012CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class P012CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Only the reference to the array is stored, and Result reads from it later.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This is the handler type for P013Completed, whose Result is a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub P013CompletedEventHandler(ByVal sender As Object, ByVal e As P013CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class P013CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' As with P004, a Nothing at index 0 comes out as Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This is the handler type for P014Completed, whose Result is a RispostaServer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub P014CompletedEventHandler(ByVal sender As Object, ByVal e As P014CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class P014CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As RispostaServer
            Get
                Me.RaiseExceptionIfNecessary
                ' The same RispostaServer is returned on each read, and its Dati array is shared
                ' as well.
                Return CType(Me.results(0),RispostaServer)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This is the handler type for P015Completed, whose Result is a Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub P015CompletedEventHandler(ByVal sender As Object, ByVal e As P015CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class P015CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                ' The check comes before the cast, so reading Result after a failed call throws
                ' instead of returning a default False.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' This is the handler type for P016Completed, whose Result is a Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1")>  _
    Public Delegate Sub P016CompletedEventHandler(ByVal sender As Object, ByVal e As P016CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.0.30319.1"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class P016CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' The results array comes straight from InvokeCompletedEventArgs, with the return
            ' value at index 0.
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' CType turns the boxed response value back into a Boolean.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
End Namespace
