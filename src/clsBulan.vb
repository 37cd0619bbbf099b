''' <summary>
''' Holds a month number together with the name shown for it.
''' </summary>
Public Class clsBulan
    Public Property workschemamonth_month As Integer
    Public Property bulan_name As String
End Class
