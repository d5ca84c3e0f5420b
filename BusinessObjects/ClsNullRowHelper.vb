''' <summary>
''' Reads one column of a DataRow as a typed value, returning a fixed default instead of failing
''' when the column holds a database null.
''' </summary>
Public Class ClsNullRowHelper
    Public Function Int(ByVal dr As DataRow, ByVal col As String) As Integer
        If dr.IsNull(col) = True Then
            Return 0
        Else
            Return CInt(dr(col))
        End If
    End Function
    Public Function Dec(ByVal dr As DataRow, ByVal col As String) As Double
        If dr.IsNull(col) = True Then
            Return 0
        Else
            Return CDbl(dr(col))
        End If
    End Function
    Public Function Bool(ByVal dr As DataRow, ByVal col As String) As Boolean
        If dr.IsNull(col) = True Then
            Return False
        Else
            Return CBool(dr(col))
        End If
    End Function

    ''' <summary>
    ''' A null gives the all-zero date string; any other value is formatted with a 24-hour clock, so
    ''' 2:05 PM becomes "14:05:00".
    ''' </summary>
    Public Function iDate(ByVal dr As DataRow, ByVal col As String) As String
        If dr.IsNull(col) = True Then
            Return "0000-00-00 00:00:00"
        Else
            Return CDate(dr(col)).ToString("yyyy-MM-dd HH:mm:ss")
        End If
    End Function
    ''' <summary>
    ''' A null yields the current local time rather than a fixed default.
    ''' </summary>
    Public Function DateNow(ByVal dr As DataRow, ByVal col As String) As Date

        If dr.IsNull(col) = True Then
            Return Now
        Else
            Return CDate(dr(col))
        End If

    End Function
End Class
