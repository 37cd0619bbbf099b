Namespace wsAbsenJT

    'SOAP client proxy of the wsAbsenJT web service; Url is set from ServiceUrl
    <System.Web.Services.WebServiceBindingAttribute(Name:="wsAbsenJTSoap", [Namespace]:="http://tempuri.org/")> _
    Partial Public Class wsAbsenJT
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Every argument is typed String, so numeric fields such as Hk or uangshift travel as text
        ''' and are parsed, if at all, on the service side.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/uiMstUpload_SaveAbsen")> _
        Public Function uiMstUpload_SaveAbsen(ByVal NIK As String, ByVal Periode As String, ByVal Bulan As String, ByVal Hk As String, ByVal HL As String, ByVal cuti As String, ByVal sakit As String, ByVal izin As String, ByVal tk As String, ByVal hdr As String, ByVal hakcuti As String, ByVal dipakai As String, ByVal sisacuti As String, ByVal shift As String, ByVal uangshift As String, ByVal jmljamlembur As String, ByVal uangmknlembur As String, ByVal ComponentId As String, ByVal UserId As String) As Boolean
            ' Invoke posts to Url and builds the request from this array in the order given, which
            ' must match the declared parameter order; a SOAP fault or network failure surfaces as
            ' an exception here.
            Dim results() As Object = Me.Invoke("uiMstUpload_SaveAbsen", New Object() {NIK, Periode, Bulan, Hk, HL, cuti, sakit, izin, tk, hdr, hakcuti, dipakai, sisacuti, shift, uangshift, jmljamlembur, uangmknlembur, ComponentId, UserId})
            ' The first element of the reply holds the service's Boolean answer.
            Return CType(results(0), Boolean)
        End Function
    End Class
End Namespace
