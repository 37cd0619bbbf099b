'The screen hosted in a Form as the host program does, against MariaDB (DSN) and the wsAbsenJT stub (SERVICE_URL).
<TestFixture>
Public Class UploadAbsenTests
    ''' <summary>
    ''' CSV header the uploads start with; the Upload test shows the mapping, with the second column
    ''' landing in Hk and the last in uangmknlembur.
    ''' </summary>
    Private Const HEADER = "NIK,q,menit,cuti,sakit,izin,tk,hdr,hakcuti,dipakai,sisacuti,shift,uangshift,jmljamlembur,uangmknlembur"
    Private host As Form
    Private screen As uiUploadAbsen
    ''' <summary>
    ''' Texts of every message box closed by Click, in the order they appeared.
    ''' </summary>
    Private messages As List(Of String)

    <SetUp>
    Public Sub OpenScreen()
        ' The absen table is emptied so each test counts only the rows it saved itself.
        Query("DELETE FROM absen")
        messages = New List(Of String)
        screen = New uiUploadAbsen With {.DSN = Environment.GetEnvironmentVariable("DSN"),
            .ServiceUrl = Environment.GetEnvironmentVariable("SERVICE_URL"), .UserName = "tester"}
        host = New Form With {.ClientSize = New Drawing.Size(760, 555)}
        host.Controls.Add(screen)
        host.Show()
        ' Lets the form finish showing before a test reads the screen's lists.
        Application.DoEvents()
    End Sub

    <TearDown>
    Public Sub CloseScreen()
        ' Disposing the form also disposes the screen it contains.
        host.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row, or Nothing when the statement yields no rows, so
    ''' it serves both for DELETE and for counts.
    ''' </summary>
    Private Function Query(ByVal sql As String) As Object
        Using cn As New MySqlConnection(Environment.GetEnvironmentVariable("DSN")), cmd As New MySqlCommand(sql, cn)
            cn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    'Clicks the button while a timer answers each modal window: message boxes are read and closed, the others go to answer
    Private Sub Click(ByVal button As Button, Optional ByVal answer As Action(Of Form) = Nothing)
        ' A WinForms timer ticks on the UI thread, and the modal loop of a dialog or message box
        ' keeps pumping messages, so Tick still runs while PerformClick is blocked.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' The list is copied first because closing a form changes
                                   ' OpenForms during the loop.
                                   For Each f In Application.OpenForms.Cast(Of Form).ToList()
                                       If f Is host OrElse Not f.Visible Then Continue For
                                       ' Message boxes are recognised by type name and their text
                                       ' read from a private field by reflection, so this depends
                                       ' on the runtime's internal layout.
                                       If f.GetType.Name = "MessageBoxForm" Then
                                           messages.Add(f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                                           f.Close()
                                       Else
                                           ' Callers must pass answer whenever the click opens a
                                           ' window other than a message box, since it is Nothing
                                           ' by default.
                                           answer(f)
                                       End If
                                   Next
                               End Sub
        ' Started before the click because PerformClick does not return until every modal window
        ' is closed.
        timer.Start()
        Try
            button.PerformClick()
        Finally
            ' Disposed in Finally so no later modal window is answered by a stale timer.
            timer.Dispose()
        End Try
    End Sub

    Private Sub Upload(ByVal ParamArray lines() As String)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "absen.csv")
        IO.File.WriteAllLines(path, lines)
        screen.txt_file.Text = path
        ' Index 0 is the newest year, Now.Year + 2, because Load lists the years in descending
        ' order.
        screen.obj_year.SelectedIndex = 0
        ' Index 2 is March, month value 3, which is why saved rows carry Bulan 3.
        screen.obj_month.SelectedIndex = 2
        screen.btn_Upload.Enabled = True
        Click(screen.btn_Upload)
    End Sub

    <Test>
    Public Sub Load_FillsYearsAndMonths_UploadDisabled()
        ' Range(Now.Year - 2, 5) reversed gives, say for 2020, the list 2022, 2021, 2020, 2019,
        ' 2018.
        Assert.That(screen.obj_year.Items, [Is].EqualTo(Enumerable.Range(Now.Year - 2, 5).Reverse()))
        Assert.That(screen.obj_month.Items.Count, [Is].EqualTo(12))
        Assert.That(screen.obj_month.DropDownStyle, [Is].EqualTo(ComboBoxStyle.DropDownList))
        For i = 0 To 11
            screen.obj_month.SelectedIndex = i
            ' Each month's value is its index plus one, so the values run from 1 to 12.
            Assert.That(screen.obj_month.SelectedValue, [Is].EqualTo(i + 1))
        Next
        ' After the loop, index 11 is still selected.
        Assert.That(screen.obj_month.Text, [Is].EqualTo("Desember"))
        screen.obj_month.SelectedIndex = 0
        Assert.That(screen.obj_month.Text, [Is].EqualTo("Januari"))
        Assert.That(screen.btn_Upload.Enabled, [Is].False)
        Assert.That(screen.DgvSalary.Visible, [Is].False)
    End Sub

    <Test>
    Public Sub Select_FillsComponent_CancelKeepsIt_EnablesUploadOnlyWithPath()
        Click(screen.btn_Select, Sub(f)
                                     Dim dlg As dlgSelect_Component = f
                                     ' Row 1 is the second listed component, expected to be 10005
                                     ' Lembur.
                                     dlg.dgv_Component.CurrentCell = dlg.dgv_Component.Rows(1).Cells(0)
                                     dlg.btn_OK.PerformClick()
                                 End Sub)
        Assert.That(screen.txt_component_id.Text, [Is].EqualTo("10005"))
        Assert.That(screen.txt_Component.Text, [Is].EqualTo("Lembur"))
        ' Upload stays disabled because no file path has been given yet.
        Assert.That(screen.btn_Upload.Enabled, [Is].False)

        Dim listed As Integer
        screen.txt_file.Text = "absen.csv"
        ' The current component text is passed as the search, so reopening lists only the matching
        ' component.
        Click(screen.btn_Select, Sub(f)
                                     listed = CType(f, dlgSelect_Component).dgv_Component.Rows.Count
                                     CType(f, dlgSelect_Component).btn_Cancel.PerformClick()
                                 End Sub)
        Assert.That(listed, [Is].EqualTo(1), "listed for the text Lembur")
        Assert.That(screen.txt_component_id.Text, [Is].EqualTo("10005"))
        Assert.That(screen.txt_Component.Text, [Is].EqualTo("Lembur"))
        ' With a path present, even a cancelled Select leaves Upload enabled.
        Assert.That(screen.btn_Upload.Enabled, [Is].True)
    End Sub

    <Test>
    Public Sub Browse_PutsPathAndEnablesUpload()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "browse.csv")
        IO.File.WriteAllText(path, HEADER)
        Click(screen.btn_browse, Sub(f)
                                     ' The dialog's file name box and open button are private
                                     ' FileDialog fields, reached by reflection.
                                     Dim field = Function(name As String) GetType(FileDialog).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(screen.BukaFile)
                                     CType(field("fileNameComboBox"), ComboBox).Text = path
                                     CType(field("openSaveButton"), Button).PerformClick()
                                 End Sub)
        Assert.That(screen.txt_file.Text, [Is].EqualTo(path))
        Assert.That(screen.btn_Upload.Enabled, [Is].True)
    End Sub

    <Test>
    Public Sub Upload_SavesKnownNiks_WarnsForUnknown_ShowsRows()
        ' NIK 9999 is not an employee, so it is named in a warning and counted as not uploaded,
        ' giving 2 saved and 1 refused.
        Upload(HEADER, "1001,20,15,1,0,0,0,20,12,3,9,2,50000,4,30000", "9999,18,0,0,1,0,0,18,12,0,12,0,0,0,0", "1002,21,5,0,0,1,0,21,12,1,11,1,25000,2,15000")
        Assert.That(messages, [Is].EqualTo({"Data karyawan dengan NIK : 9999 tidak ada", "Berhasil upload 2 data dan 1 data tidak dapat diupload"}))
        ' Periode is Now.Year + 2 and Bulan is 3 from the selections in Upload, UserId comes from
        ' SetUp, and ComponentId is 10004 although no component was picked.
        Assert.That(Query("SELECT GROUP_CONCAT(CONCAT_WS('/', NIK, Periode, Bulan, Hk, uangmknlembur, ComponentId, UserId) ORDER BY NIK) FROM absen"),
                    [Is].EqualTo($"1001/{Now.Year + 2}/3/20.00/30000.00/10004/tester,1002/{Now.Year + 2}/3/21.00/15000.00/10004/tester"))
        ' The grid shows all three CSV rows, including the refused one.
        Assert.That(CType(screen.DgvSalary.DataSource, DataTable).Rows.Count, [Is].EqualTo(3))
        Assert.That(screen.DgvSalary.Visible, [Is].True)

        'An unknown NIK is not sent: with no service to answer, the upload still ends
        messages.Clear()
        ' Nothing listens on port 1, so any call to the service would fail.
        screen.wsDataset.Url = "http://localhost:1/"
        Upload(HEADER, "9999,18,0,0,1,0,0,18,12,0,12,0,0,0,0")
        Assert.That(messages, [Is].EqualTo({"Data karyawan dengan NIK : 9999 tidak ada", "Berhasil upload 0 data dan 1 data tidak dapat diupload"}))
    End Sub

    <Test>
    Public Sub Upload_RefusedRow_StopsWithCannotSaveData()
        ' The "x" in the Hk column aborts the whole upload, so even the valid 1002 row is not
        ' saved.
        Upload(HEADER, "1001,x,15,1,0,0,0,20,12,3,9,2,50000,4,30000", "1002,21,5,0,0,1,0,21,12,1,11,1,25000,2,15000")
        Assert.That(messages, [Is].EqualTo({"Cannot Save Data"}))
        ' The wait cursor must be reset even when the upload stops early.
        Assert.That(screen.Cursor, [Is].EqualTo(Cursors.Arrow))
        Assert.That(Query("SELECT COUNT(*) FROM absen"), [Is].EqualTo(0))
        Assert.That(screen.DgvSalary.Visible, [Is].False)
    End Sub

    <Test>
    Public Sub Upload_EmptyPathYearOrHeaderOnly_SavesNothing()
        screen.txt_file.Text = ""
        screen.btn_Upload.Enabled = True
        Click(screen.btn_Upload)
        Assert.That(messages, [Is].EqualTo({"Path Not Found..."}))

        messages.Clear()
        ' A header-only file gives counts of 0 and 0 and an empty grid.
        Upload(HEADER)
        Assert.That(messages, [Is].EqualTo({"Berhasil upload 0 data dan 0 data tidak dapat diupload"}))
        Assert.That(CType(screen.DgvSalary.DataSource, DataTable).Rows.Count, [Is].EqualTo(0))

        messages.Clear()
        IO.File.WriteAllLines(screen.txt_file.Text, {HEADER, "1001,20,15,1,0,0,0,20,12,3,9,2,50000,4,30000"})
        ' Clearing the year selection stops the upload before any row is sent.
        screen.obj_year.SelectedIndex = -1
        Click(screen.btn_Upload)
        Assert.That(messages, [Is].EqualTo({"Tahun Not Found..."}))
        Assert.That(Query("SELECT COUNT(*) FROM absen"), [Is].EqualTo(0))
    End Sub
End Class
