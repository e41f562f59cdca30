' Stands in for the aldaVik key-phrase web service (the WCF service DBIXService.svc that the
' program's aldavikService.DBIXServiceClient calls). It answers GetExtraction as SOAP 1.1 over
' basicHttpBinding on http://localhost:8731/ only. Every subscription counts as not paid unless
' the stand-in was started with --paid ID for that ID.
'
'   dotnet run --project stubs/aldaVikService [-- --paid ID [--paid ID ...]]

Module Program

    Private Const ListenPrefix As String = "http://localhost:8731/"
    Private Const LoopbackPrefix As String = "http://127.0.0.1:8731/"

    Private Const SoapNamespace As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const ServiceNamespace As String = "http://tempuri.org/"
    Private Const ContractNamespace As String = "http://schemas.datacontract.org/2004/07/DBIXSvcWebRole"
    Private Const InstanceNamespace As String = "http://www.w3.org/2001/XMLSchema-instance"
    Private Const GetExtractionAction As String = "http://tempuri.org/IDBIXService/GetExtraction"

    Private Const NotActiveFault As String = "The aldaVik subscription is not active."

    Private ReadOnly paidSubscriptions As New HashSet(Of String)(StringComparer.Ordinal)
    Private ReadOnly listener As New HttpListener

    Function Main(args As String()) As Integer

        For i As Integer = 0 To args.Length - 1
            If args(i) = "--paid" AndAlso i + 1 < args.Length Then
                i += 1
                paidSubscriptions.Add(args(i))
            Else
                Console.Error.WriteLine("usage: aldaVikService [--paid SUBSCRIPTION_ID]...")
                Return 2
            End If
        Next

        ' The localhost prefix binds the loopback address localhost resolves to; the 127.0.0.1
        ' prefix answers requests whose Host header is the address itself.
        listener.Prefixes.Add(ListenPrefix)
        listener.Prefixes.Add(LoopbackPrefix)
        Try
            listener.Start()
        Catch ex As HttpListenerException
            Console.Error.WriteLine("aldaVik stand-in cannot listen on " & ListenPrefix & ": " & ex.Message)
            Return 1
        End Try

        ' Ctrl+C closes the listener, which ends the loop below; SIGTERM and kill end the process.
        AddHandler Console.CancelKeyPress, Sub(sender, e)
                                               e.Cancel = True
                                               listener.Close()
                                           End Sub

        Console.WriteLine("aldaVik stand-in listening on " & ListenPrefix)

        Do
            Dim myContext As HttpListenerContext
            Try
                myContext = listener.GetContext()
            Catch ex As Exception When TypeOf ex Is HttpListenerException OrElse TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is InvalidOperationException
                Exit Do
            End Try
            Task.Run(Sub() Answer(myContext))
        Loop

        Return 0

    End Function

    ''' <summary>
    ''' Answers one request: the key phrases of XTractionDocument, or a SOAP fault.
    ''' </summary>
    Private Sub Answer(context As HttpListenerContext)

        Try
            If context.Request.HttpMethod <> "POST" Then
                context.Response.AddHeader("Allow", "POST")
                Send(context, 405, "text/plain; charset=utf-8", Encoding.UTF8.GetBytes("POST a SOAP GetExtraction request."))
                Return
            End If

            Dim myAction As String = If(context.Request.Headers("SOAPAction"), "").Trim.Trim(""""c)
            If myAction.Length > 0 AndAlso myAction <> GetExtractionAction Then
                SendFault(context, "s:Client", "The action '" & myAction & "' is not supported by this service.")
                Return
            End If

            Dim myRequest As New XmlDocument
            Dim mySettings As New XmlReaderSettings With {.DtdProcessing = DtdProcessing.Prohibit, .XmlResolver = Nothing}
            Using myReader As XmlReader = XmlReader.Create(context.Request.InputStream, mySettings)
                myRequest.Load(myReader)
            End Using

            Dim myNames As New XmlNamespaceManager(myRequest.NameTable)
            myNames.AddNamespace("s", SoapNamespace)
            myNames.AddNamespace("t", ServiceNamespace)
            myNames.AddNamespace("d", ContractNamespace)

            Dim myExtraction As XmlNode = myRequest.SelectSingleNode("/s:Envelope/s:Body/t:GetExtraction/t:XtractionRequest", myNames)
            If myExtraction Is Nothing Then
                SendFault(context, "s:Client", "The request holds no GetExtraction/XtractionRequest.")
                Return
            End If

            Dim mySubscriptionID As String = MemberText(myExtraction, "SubscriptionID", myNames)
            If mySubscriptionID Is Nothing OrElse Not paidSubscriptions.Contains(mySubscriptionID) Then
                SendFault(context, "s:Client", NotActiveFault)
                Return
            End If

            Dim myCount As Integer = 0
            Dim myCountText As String = MemberText(myExtraction, "NumberOfPhrasesToReturn", myNames)
            If myCountText IsNot Nothing AndAlso Not Integer.TryParse(myCountText.Trim, NumberStyles.Integer, CultureInfo.InvariantCulture, myCount) Then
                SendFault(context, "s:Client", "NumberOfPhrasesToReturn is not a whole number.")
                Return
            End If

            Dim myPhrases = KeyPhraseExtractor.Extract(MemberText(myExtraction, "XTractionDocument", myNames), myCount)

            Send(context, 200, "text/xml; charset=utf-8", WriteEnvelope(
                Sub(w)
                    w.WriteStartElement("GetExtractionResponse", ServiceNamespace)
                    w.WriteStartElement("GetExtractionResult", ServiceNamespace)
                    w.WriteAttributeString("xmlns", "a", Nothing, ContractNamespace)
                    w.WriteAttributeString("xmlns", "i", Nothing, InstanceNamespace)
                    ' Always written, empty when there are no phrases, so the client's array is
                    ' never Nothing. KeyPhrase members go in the alphabetical order the data
                    ' contract serializer expects.
                    w.WriteStartElement("a", "KeyPhrases", ContractNamespace)
                    For Each myPhrase In myPhrases
                        w.WriteStartElement("a", "KeyPhrase", ContractNamespace)
                        w.WriteElementString("a", "Highlight", ContractNamespace, myPhrase.Highlight)
                        w.WriteElementString("a", "Phrase", ContractNamespace, myPhrase.Phrase)
                        w.WriteElementString("a", "Score", ContractNamespace, XmlConvert.ToString(myPhrase.Score))
                        w.WriteEndElement()
                    Next
                    w.WriteEndElement()
                    w.WriteEndElement()
                    w.WriteEndElement()
                End Sub))

        Catch ex As XmlException
            SendFault(context, "s:Client", "The request is not well-formed XML: " & ex.Message)
        Catch ex As Exception
            Try
                SendFault(context, "s:Server", ex.Message)
            Catch
                ' The client has gone; there is no one left to tell.
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' The text of the named member of the request, or Nothing when it is missing or nil.
    ''' </summary>
    Private Function MemberText(extraction As XmlNode, name As String, names As XmlNamespaceManager) As String
        Dim myMember = TryCast(extraction.SelectSingleNode("d:" & name, names), XmlElement)
        If myMember Is Nothing OrElse myMember.GetAttribute("nil", InstanceNamespace) = "true" Then
            Return Nothing
        End If
        Return myMember.InnerText
    End Function

    ''' <summary>
    ''' A SOAP 1.1 fault with HTTP status 500; the WCF client raises it as a FaultException whose
    ''' Message is faultString.
    ''' </summary>
    Private Sub SendFault(context As HttpListenerContext, faultCode As String, faultString As String)
        Send(context, 500, "text/xml; charset=utf-8", WriteEnvelope(
            Sub(w)
                w.WriteStartElement("s", "Fault", SoapNamespace)
                w.WriteElementString("faultcode", faultCode)
                w.WriteStartElement("faultstring")
                w.WriteAttributeString("xml", "lang", Nothing, "en-US")
                w.WriteString(faultString)
                w.WriteEndElement()
                w.WriteEndElement()
            End Sub))
    End Sub

    Private Function WriteEnvelope(writeBody As Action(Of XmlWriter)) As Byte()
        Dim mySettings As New XmlWriterSettings With {.Encoding = New UTF8Encoding(False), .OmitXmlDeclaration = True}
        Using myStream As New MemoryStream
            Using w As XmlWriter = XmlWriter.Create(myStream, mySettings)
                w.WriteStartElement("s", "Envelope", SoapNamespace)
                w.WriteStartElement("s", "Body", SoapNamespace)
                writeBody(w)
                w.WriteEndElement()
                w.WriteEndElement()
            End Using
            Return myStream.ToArray
        End Using
    End Function

    Private Sub Send(context As HttpListenerContext, status As Integer, contentType As String, body As Byte())
        context.Response.StatusCode = status
        context.Response.ContentType = contentType
        context.Response.ContentLength64 = body.Length
        context.Response.OutputStream.Write(body, 0, body.Length)
        context.Response.Close()
    End Sub

End Module
