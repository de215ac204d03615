' Stand-in for the registration (licence) web service that DalriVan.lt.prinotia.www.Service calls:
' a small SOAP server on 127.0.0.1 that always refuses. SyroLixCodes answers an empty code table, which
' the callers show as "code does not exist"; every other operation gets a SOAP fault. It knows no codes and makes none.
Imports System.Data
Imports System.IO
Imports System.Net

Public Module Program
    Sub Main(args As String())
        Dim ini = Path.Combine(AppContext.BaseDirectory, "..", "Registration.ini"), s As New Dictionary(Of String, String)
        For Each l In File.ReadAllLines(ini).Concat(args).Where(Function(x) x.Contains("=") AndAlso Not x.StartsWith("#"))
            s(l.Substring(0, l.IndexOf("=")).Trim()) = l.Substring(l.IndexOf("=") + 1).Trim()
        Next
        Dim listener As New HttpListener
        listener.Prefixes.Add($"http://127.0.0.1:{s("Port")}/")
        listener.Start()
        Console.WriteLine("Registration (stand-in for the registration service, always refuses) listening on 127.0.0.1:{0}", s("Port"))
        Do
            Dim c = listener.GetContext(), answer As XElement
            Try
                Dim op = XElement.Load(c.Request.InputStream).Descendants().First(Function(e) e.Name.LocalName = "Body").Elements().First()
                If op.Name.LocalName <> "SyroLixCodes" Then Throw New NotSupportedException("Registration refused (stand-in)")
                Dim ds As New DataSet("NewDataSet"), diffgram As New StringWriter
                ds.Tables.Add("Table").Columns.Add("Acode")
                ds.WriteXml(diffgram, XmlWriteMode.DiffGram)
                answer = New XElement(op.Name.Namespace + "SyroLixCodesResponse", New XElement(op.Name.Namespace + "SyroLixCodesResult", XElement.Parse(ds.GetXmlSchema()), XElement.Parse(diffgram.ToString())))
            Catch ex As Exception
                c.Response.StatusCode = 500
                answer = <s:Fault xmlns:s="http://schemas.xmlsoap.org/soap/envelope/"><faultcode>s:Server</faultcode><faultstring><%= ex.Message %></faultstring></s:Fault>
            End Try
            c.Response.ContentType = "text/xml; charset=utf-8"
            Dim reply = <s:Envelope xmlns:s="http://schemas.xmlsoap.org/soap/envelope/"><s:Body><%= answer %></s:Body></s:Envelope>
            reply.Save(c.Response.OutputStream, SaveOptions.DisableFormatting)
            c.Response.Close()
        Loop
    End Sub
End Module
