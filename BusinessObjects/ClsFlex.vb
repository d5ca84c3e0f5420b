Imports MySql.Data.MySqlClient

''' <summary>
''' Transfers the records not yet synced to the Flex tables. Each row is copied into its kind's
''' Flex table and marked synced by that kind's transfer procedure, and all rows of one run go in
''' one transaction: a run moves all of its rows or none, and its error reaches the caller.
''' </summary>
Public Class ClsFlex
    Private connString As String

    Public Sub New(ByVal myConnString As String)
        connString = myConnString
    End Sub

    Public Sub SyncInvoices()
        Transfer(New ClsInvoice(connString).GetNonSyncedInvoices(), "AutoID", "usp_TransferInvoice")
    End Sub

    Public Sub SyncInvoiceDetails()
        Transfer(New ClsInvoiceDetails(connString).GetNonSyncedInvoiceDetails(), "AutoID", "usp_TransferInvoiceDetail")
    End Sub

    Public Sub SyncOrders()
        Transfer(New ClsOrders(connString).GetNonSyncedOrders(), "OrderNo", "usp_TransferOrder")
    End Sub

    Public Sub SyncOrderDetails()
        Transfer(New ClsOrderDetails(connString).GetNonSyncedDetails(), "AutoID", "usp_TransferOrderDetail")
    End Sub

    Public Sub SyncTCs()
        Transfer(New ClsTC(connString).GetNonSyncedTCs(), "AutoID", "usp_TransferTC")
    End Sub

    Public Sub SyncSReads()
        Transfer(New ClsSysRead(connString).GetNonSyncedSReads(), "AutoID", "usp_TransferSRead")
    End Sub

    ''' <summary>
    ''' Runs the transfer procedure for each row by its key, the first row's call with the others
    ''' queued behind it. A run with no rows does nothing.
    ''' </summary>
    Private Sub Transfer(ByVal ds As DataSet, ByVal key As String, ByVal procedure As String)
        Dim rows As DataRowCollection = ds.Tables(0).Rows
        If rows.Count = 0 Then Return
        Dim arrayCmdText(rows.Count - 2) As String
        Dim arrayCmdType(rows.Count - 2) As CommandType
        Dim arrayParams(rows.Count - 2) As Array
        For i As Integer = 1 To rows.Count - 1
            arrayCmdText(i - 1) = procedure
            arrayCmdType(i - 1) = CommandType.StoredProcedure
            arrayParams(i - 1) = New MySqlParameter() {New MySqlParameter("iID", rows(i)(key))}
        Next
        Dim myDA As New DataLayer.DataAccess(connString)
        myDA.PerformCommandTrans(procedure, CommandType.StoredProcedure, New MySqlParameter() {New MySqlParameter("iID", rows(0)(key))},
                                 arrayCmdText, arrayCmdType, arrayParams)
    End Sub
End Class
