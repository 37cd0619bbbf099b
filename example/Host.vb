'The host program's part: sets DSN, ServiceUrl and UserName from App.config and shows the screen in a Form.
Module Host
    Sub Main()
        Dim screen As New SAL01HRJTMABSEN.uiUploadAbsen With {.Dock = DockStyle.Fill}
        screen.DSN = ConfigurationManager.AppSettings("DSN")
        screen.ServiceUrl = ConfigurationManager.AppSettings("ServiceUrl")
        screen.UserName = ConfigurationManager.AppSettings("UserName")
        Dim frm As New Form With {.Text = "Upload Absensi", .ClientSize = New System.Drawing.Size(760, 555)}
        frm.Controls.Add(screen)
        Application.Run(frm)
    End Sub
End Module
