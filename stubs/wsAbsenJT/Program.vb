' Stand-in for the wsAbsenJT web service server: answers the SOAP 1.1 call uiMstUpload_SaveAbsen
' and saves the row in MariaDB for the employee with that NIK.
' Usage: wsAbsenJT.exe <listener prefix, e.g. http://127.0.0.1:8731/> <connection string>
Module Program
    Private Const NS = "http://tempuri.org/"
    Private ReadOnly Fields() As String = Split("NIK,Periode,Bulan,Hk,HL,cuti,sakit,izin,tk,hdr,hakcuti,dipakai,sisacuti,shift,uangshift,jmljamlembur,uangmknlembur,ComponentId,UserId", ",")

    Sub Main(ByVal args() As String)
        Execute(args(1), "CREATE TABLE IF NOT EXISTS absen (NIK VARCHAR(20) NOT NULL, Periode INT NOT NULL, Bulan INT NOT NULL, " &
                "Hk DECIMAL(10,2), HL DECIMAL(10,2), cuti DECIMAL(10,2), sakit DECIMAL(10,2), izin DECIMAL(10,2), tk DECIMAL(10,2), " &
                "hdr DECIMAL(10,2), hakcuti DECIMAL(10,2), dipakai DECIMAL(10,2), sisacuti DECIMAL(10,2), shift DECIMAL(10,2), " &
                "uangshift DECIMAL(14,2), jmljamlembur DECIMAL(10,2), uangmknlembur DECIMAL(14,2), ComponentId VARCHAR(20) NOT NULL, " &
                "UserId VARCHAR(50), PRIMARY KEY (NIK, Periode, Bulan, ComponentId))", Nothing)
        Dim listener As New HttpListener
        listener.Prefixes.Add(args(0))
        listener.Start()
        Do
            Dim ctx = listener.GetContext()
            Dim request As New XmlDocument
            request.Load(ctx.Request.InputStream)
            Dim saved As Boolean
            Try
                ' An unknown NIK selects no row, so nothing is saved and the answer is still True.
                Execute(args(1), "REPLACE INTO absen (" & Join(Fields, ",") & ") SELECT @" & Join(Fields, ",@") &
                        " FROM employee WHERE NIK = @NIK", request.GetElementsByTagName("uiMstUpload_SaveAbsen", NS)(0))
                saved = True
            Catch ex As MySqlException
                Console.WriteLine(ex.Message)
                saved = False
            End Try
            Dim body = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" &
                "<uiMstUpload_SaveAbsenResponse xmlns=""" & NS & """><uiMstUpload_SaveAbsenResult>" & saved.ToString.ToLower &
                "</uiMstUpload_SaveAbsenResult></uiMstUpload_SaveAbsenResponse></soap:Body></soap:Envelope>")
            ctx.Response.ContentType = "text/xml; charset=utf-8"
            ctx.Response.OutputStream.Write(body, 0, body.Length)
            ctx.Response.Close()
        Loop
    End Sub

    'Runs sql with each field of the call element as a parameter of its name
    Private Sub Execute(ByVal dsn As String, ByVal sql As String, ByVal call_ As XmlNode)
        Using cn As New MySqlConnection(dsn), cmd As New MySqlCommand(sql, cn)
            If call_ IsNot Nothing Then
                For Each name In Fields
                    Dim field = call_(name, NS)
                    cmd.Parameters.AddWithValue("@" & name, If(field Is Nothing, Nothing, field.InnerText))
                Next
            End If
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Module
