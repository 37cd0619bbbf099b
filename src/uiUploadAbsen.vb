' Loads a comma-separated attendance file into an in-memory table and sends each row, with the
' chosen month, year, salary component and current user, to the wsAbsenJT web service save call.
' On load the form fills the month list and a year range, and points the service at ServiceUrl.
' The browse button picks the file, the select button picks a component through a dialog, and the
' upload button parses the file, saves row by row, and then shows the parsed table in the grid.
' The upload button is enabled as soon as a file path is present.
Imports System.Data.OleDb
Imports System.IO
Public Class uiUploadAbsen
    Inherits uiBase
#Region "Member Variable"

    Private Const mUiName = "Upload Absensi"
    Private Const SHOW_SAVE_CONFIRMATION = True

    'Working form mode Variable
    Private FILTER_QUERY_MODE As Boolean
    Private DATA_ISLOCKED As Boolean
    'ErrorProvider Component
    Private objFormError As New ErrorProvider
    Friend List_Criteria As String

    Private day_start, month_start, year_start, day_end, month_end, year_end As String
    Private result_Start_date, result_End_date As String
    Private DateStart, DateEnd As Date
    Friend wsDataset As New wsAbsenJT.wsAbsenJT
    Public WithEvents fLoadingIndicator As New frmLoading
    Friend Page As Integer
    Private objNewThread As Threading.Thread
    Private mdataset As DataSet
    Private worker As Boolean = True
    Private finish As Boolean = False
    Private bulan As New ArrayList
    Private obj_bulan As clsBulan

#End Region
#Region "Upload Salary"

    ''' <summary>
    ''' Creates one clsBulan with the month number and display name, appends it to the list passed
    ''' in and returns that same list. The obj_bulan field is overwritten on each call, so
    ''' afterwards it holds only the last entry added.
    ''' </summary>
    Private Function addbulan(ByRef blns As ArrayList, ByVal id As Integer, ByVal name As String) As ArrayList

        obj_bulan = New clsBulan()
        obj_bulan.workschemamonth_month = id
        obj_bulan.bulan_name = name
        blns.Add(obj_bulan)

        Return blns

    End Function

    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Upload.Click
        Try
            Upload_salary()
        Catch ex As Exception
            Cursor = Cursors.Arrow
            MsgBox(ex.Message)
        End Try
    End Sub

    Dim tbl_Salary As DataTable
    Private SheetName As String
    ''' <summary>
    ''' Parsing treats the first line as the header and uses each trimmed cell as a column name.
    ''' Every later line is split on commas with no quote handling, so a value containing a comma
    ''' shifts the fields after it. A line with more fields than the header throws when myRow(i) is
    ''' set. Missing trailing fields stay DBNull, and ToString reads them as "".
    ''' </summary>
    Private Function Upload_salary() As Boolean
        Cursor = Cursors.WaitCursor

        Dim NIK, Periode As String
        Dim cuti, tk, hdr, hakcuti, dipakai As String
        Dim sisacuti, shift, uangshift, jmljamlembur, uangmknlembur, sakit, izin As String


        Dim Hk, HL As String

        ' Each early exit resets the cursor because WaitCursor was set just above.
        If txt_file.Text = "" Then
            Cursor = Cursors.Arrow
            MsgBox("Path Not Found...")
            Exit Function
        End If
        If obj_year.Text = "" Then
            Cursor = Cursors.Arrow
            MsgBox("Tahun Not Found...")
            Exit Function
        End If
        Dim myDataSet As DataSet
        Dim BulanValue As String
        ' The reader is opened before the Try, and the Finally closes it even if a line fails to
        ' parse.
        Dim sr As StreamReader = File.OpenText(txt_file.Text)

        Dim col() As String
        Dim myTable As DataTable
        Dim myRow As DataRow
        Dim S As String
        myDataSet = New DataSet()
        myTable = myDataSet.Tables.Add("TheData")
        Try
            S = sr.ReadLine()
            col = Split(S, ",")
            Dim i As Integer
            For i = 0 To col.GetUpperBound(0)
                myTable.Columns.Add(col(i).Trim)
            Next

            S = sr.ReadLine()

            ' ReadLine returns Nothing at end of file, which ends the loop.
            Do Until S Is Nothing
                col = Split(S, ",")
                myRow = myTable.NewRow()
                For i = 0 To col.GetUpperBound(0)
                    myRow(i) = col(i).Trim
                Next
                myTable.Rows.Add(myRow)
                S = sr.ReadLine()
                Console.WriteLine(S)
            Loop
        Finally
            sr.Close()
        End Try

        Dim a As Integer
        Dim b As Integer = 0
        Dim ComponentId As String = ""
        Dim UserId As String = ""
        Dim cn = New OleDbConnection(DSN)
        Dim tbl As New DataTable
        Dim z As Integer = 0

        ' Every row must have the header columns NIK, q, menit, cuti and the others read below. A
        ' missing column throws and ends the loop, and rows saved before that point stay saved.
        For a = 0 To myTable.Rows.Count - 1
            b = b + 1
            NIK = myTable.Rows(a).Item("NIK").ToString
            Hk = myTable.Rows(a).Item("q").ToString
            HL = myTable.Rows(a).Item("menit").ToString
            cuti = myTable.Rows(a).Item("cuti").ToString
            sakit = myTable.Rows(a).Item("sakit").ToString
            izin = myTable.Rows(a).Item("izin").ToString
            tk = myTable.Rows(a).Item("tk").ToString
            hdr = myTable.Rows(a).Item("hdr").ToString
            hakcuti = myTable.Rows(a).Item("hakcuti").ToString
            dipakai = myTable.Rows(a).Item("dipakai").ToString
            sisacuti = myTable.Rows(a).Item("sisacuti").ToString
            shift = myTable.Rows(a).Item("shift").ToString
            uangshift = myTable.Rows(a).Item("uangshift").ToString
            jmljamlembur = myTable.Rows(a).Item("jmljamlembur").ToString
            uangmknlembur = myTable.Rows(a).Item("uangmknlembur").ToString

            DataFillFromCache(tbl, "empEmployeeSalary_SelectEmployee", NIK, "")

            ' An unknown NIK shows a warning, is counted in z and is not saved.
            If tbl.Rows(0).Item("jumlah") = 0 Then
                MsgBox("Data karyawan dengan NIK : " & NIK & " tidak ada")
                z = z + 1
                Continue For
            End If

            lbl_record.Visible = True
            ' The loop runs on the UI thread, so Refresh forces the progress label to repaint
            ' before the blocking service call.
            lbl_record.Text = b & "   " & NIK & "   " & Hk
            lbl_record.Refresh()
            ' SelectedValue is the month number 1 to 12 because ValueMember is bound in the Load
            ' handler.
            BulanValue = obj_month.SelectedValue
            ' The year combo allows typing, so this is whatever text is shown.
            Periode = obj_year.Text
            ComponentId = txt_component_id.Text
            UserId = UserName

            Dim saved As Boolean = wsDataset.uiMstUpload_SaveAbsen(NIK, Periode, BulanValue, Hk, HL, cuti, sakit, izin, tk, hdr, hakcuti, dipakai, sisacuti, shift, uangshift, jmljamlembur, uangmknlembur, ComponentId, UserId)

            ' A failed save throws out of the loop into btnUpload_Click, which resets the cursor
            ' and shows the message, so the summary and grid are never shown.
            If Not saved Then Throw New Exception("Cannot Save Data")
        Next


        ' b counted every row, including skipped ones, so subtracting z gives the saved count. For
        ' example, 10 rows with 2 unknown NIKs report 8 uploaded and 2 not.
        b = b - z
        MessageBox.Show("Berhasil upload " + b.ToString + " data dan " + z.ToString + " data tidak dapat diupload")

        ' The grid shows every parsed row, including those skipped for an unknown NIK.
        DgvSalary.DataSource = myTable
        DgvSalary.Visible = True
        lbl_record.Visible = False
        Cursor = Cursors.Arrow
        lbl_record.Enabled = True

    End Function

    ''' <summary>
    ''' Enabling upload depends only on a file path being present, not on a component having been
    ''' chosen.
    ''' </summary>
    Private Sub btn_Select_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Select.Click
        Load_Component()
        If txt_file.Text <> "" Then btn_Upload.Enabled = True
    End Sub

    ''' <summary>
    ''' Opens the component dialog filtered by the current text. If it returns a Collection, the
    ''' salary_id and salary_name items replace the id and name boxes. If it returns Nothing, both
    ''' boxes are left unchanged. The result is True in both cases.
    ''' </summary>
    Public Overridable Function Load_Component() As Boolean
        Dim objResult As Object
        Dim objCol As Collection
        Dim salary_id, salary_name As String


        objResult = Open_Component(txt_Component.Text)
        If objResult Is Nothing Then

        Else
            objCol = objResult
            salary_id = CStr(objCol.Item("salary_id"))
            salary_name = CStr(objCol.Item("salary_name"))
            txt_component_id.Text = salary_id
            txt_Component.Text = salary_name
        End If

        Return True

    End Function


    ''' <summary>
    ''' Configures the dialog as a fixed, centred, non-taskbar window, passes the name in through
    ''' dlgSetDataRequirement, and returns whatever OpenDialog gives back. The ByRef argument is not
    ''' reassigned here.
    ''' </summary>
    Friend Function Open_Component(ByRef salary_name As String) As Object

        Dim objF As New dlgSelect_Component

        objF.ShowInTaskbar = False
        objF.StartPosition = FormStartPosition.CenterParent
        objF.MinimizeBox = False
        objF.MaximizeBox = False

        objF.dlgSetDataRequirement(salary_name)
        Return objF.OpenDialog(Me, Me, "")
    End Function

#End Region
#Region "Get File Excel"

    ''' <summary>
    ''' After the dialog closes, txt_file takes FileName and SheetName takes only its file-name
    ''' part. btn_browse_Click then enables upload when the text is not empty.
    ''' </summary>
    Private Sub GetFile()
        Try
            With BukaFile
                .Title = "Pilih File Csv"
                .CheckFileExists = True
                .CheckPathExists = True
                .Filter = "File Excel (*.csv)|*.csv"
                .ShowDialog()
                txt_file.Text = .FileName
                SheetName = System.IO.Path.GetFileName(.FileName)
            End With
        Catch ex As Exception
            MsgBox("Error On : " + ex.Source + vbCr + ex.Message)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The years are filled and the service URL is set before any upload can happen. The month list
    ''' is then built and bound.
    ''' </summary>
    Private Sub uiUploadAbsen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadYears(2, obj_year)
        wsDataset.Url = ServiceUrl
        DgvSalary.Visible = False
        btn_Upload.Enabled = False
        obj_month.Visible = True
        obj_year.Visible = True

        addbulan(bulan, 1, "Januari")
        addbulan(bulan, 2, "Februari")
        addbulan(bulan, 3, "Maret")
        addbulan(bulan, 4, "April")
        addbulan(bulan, 5, "Mei")
        addbulan(bulan, 6, "Juni")
        addbulan(bulan, 7, "Juli")
        addbulan(bulan, 8, "Agustus")
        addbulan(bulan, 9, "September")
        addbulan(bulan, 10, "Oktober")
        addbulan(bulan, 11, "Nopember")
        addbulan(bulan, 12, "Desember")

        ' DisplayMember and ValueMember name clsBulan properties. DropDownList blocks typed text,
        ' so SelectedValue always comes from the list.
        obj_month.DataSource = bulan
        obj_month.DisplayMember = "bulan_name"
        obj_month.ValueMember = "workschemamonth_month"
        obj_month.DropDownStyle = ComboBoxStyle.DropDownList


    End Sub

    Private Sub btn_browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_browse.Click
        GetFile()
        If txt_file.Text <> "" Then btn_Upload.Enabled = True
    End Sub

#Region "Fungsi Tahun untuk Absen"

    ''' <summary>
    ''' Adds years in descending order from the current year plus years down to the current year
    ''' minus years. With years = 2 and current year Y, that gives five entries: Y+2, Y+1, Y, Y-1,
    ''' Y-2.
    ''' </summary>
    Private Sub LoadYears(ByVal years As Integer, ByVal cmb As ComboBox)
        'Declaration of local Variables
        Dim intMaxYear, intMinYear As Integer

        'Get Maxyear & MinYear
        intMaxYear = Year(Date.Now) + years
        intMinYear = Year(Date.Now) - years
        'Insert the year to the combobox list
        With cmb
            For i As Integer = intMaxYear To intMinYear Step -1
                .Items.Add(i)
            Next
        End With
    End Sub

#End Region
End Class
