' Runs the lookup screen, where an order number, a UPC or an integer key goes from a text box to a
' Get function by the Enter key or a button. Each Get function opens an ERP SQL connection, checks
' it with TryTest, queries, and returns its records through ByRef parameters with a Boolean match
' flag. The click handlers show the outcome in lblResult, and an order lookup also fills grdLines.
' GetOrder, GetItem and GetCount log the search key and the elapsed milliseconds.
Imports System.Data.SqlClient
Imports NorthernApex.GalaxyTrack.UnitedOrtho.Core

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Result of the latest order search. After a miss it is Nothing, or a record whose SO is
    ''' Nothing if the connection test passed.
    ''' </summary>
    Private currentOrder As SalesOrderRecord

    Private Sub btnFind_Click(sender As Object, e As EventArgs)
        lblResult.Text = Nothing
        ClearLabels()
        grdLines.Rows.Clear()
        ' Pads with leading zeros to ten characters, so "1234" becomes "0000001234"; longer text
        ' is unchanged. It is written back so the box shows the value searched.
        txtSO.Text = txtSO.Text.PadLeft(10, "0"c)
        currentOrder = Nothing
        If GetOrder(txtSO.Text, currentOrder) Then
            lblResult.Text = String.Concat(currentOrder.SO, currentOrder.Customer)
            ' Each line is a string array whose elements fill the grid's columns in order.
            For Each line As String() In currentOrder.SOLines
                grdLines.Rows.Add(line)
            Next line
        Else
            lblResult.Text = "No match found"
        End If
    End Sub

    Private Sub txtSO_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Return Then
            ' PerformClick reuses the button handler, so Enter and a click search identically.
            btnFind.PerformClick()
        End If
    End Sub

    Private Sub btnScan_Click(sender As Object, e As EventArgs)
        lblResult.Text = Nothing
        Dim item As timItem = Nothing
        Dim uom As timItemUnitOfMeas = Nothing
        If GetItem(txtUPC.Text, item, uom) Then
            lblResult.Text = String.Concat(item.ItemKey, " - ", uom.UnitOfMeas)
            Return
        End If
        lblResult.Text = "No match found"
    End Sub

    Private Sub txtUPC_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Return Then
            btnScan.PerformClick()
        End If
    End Sub

    Private Sub btnCount_Click(sender As Object, e As EventArgs)
        ' Empty text does nothing at all, not even clearing the previous result.
        If Not String.IsNullOrEmpty(txtCount.Text) Then
            lblResult.Text = Nothing
            Dim count As Integer = 0
            Dim item As timItem = Nothing
            Dim uom As timItemUnitOfMeas = Nothing
            ' TryParse accepts surrounding spaces, so " 42 " becomes 42 and is passed on as "42";
            ' text such as "12a" fails and shows the integer message.
            If Integer.TryParse(txtCount.Text, count) Then
                If GetCount(CStr(count), item, uom) Then
                    lblResult.Text = String.Concat(item.ItemKey, " - ", uom.UnitOfMeas)
                    Return
                End If
                lblResult.Text = "No match found"
                Return
            End If
            lblResult.Text = "Must be integer."
        End If
    End Sub

    Private Sub txtCount_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Return Then
            btnCount.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Returns the first row whose first cell matches value, ignoring case, or Nothing when no row
    ''' matches.
    ''' </summary>
    Private Function GetRowBy(value As String) As DataGridViewRow
        For Each row As DataGridViewRow In grdLines.Rows
            If String.Compare(CStr(row.Cells(0).Value), value, True) = 0 Then
                Return row
            End If
        Next row
        Return Nothing
    End Function

    ''' <summary>
    ''' orders is replaced only when the connection test passes; otherwise it stays as passed in and
    ''' the result is False.
    ''' </summary>
    Private Function GetOrders(ByRef orders As List(Of SalesOrderRecord)) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Dim result As Boolean = False
        Using sqlConn As SqlConnection = ERPSQL.GetOpenConnection()
            Dim errorMessage As String = ""
            If TryTest(sqlConn, errorMessage) Then
                orders = New List(Of SalesOrderRecord)
                result = GetOrders(sqlConn, orders)
            End If
        End Using
        Return result
    End Function

    Private Function GetOrder(soNumber As String, ByRef order As SalesOrderRecord) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Dim result As Boolean = False
        ' Cleared before connecting, so a failed connection test leaves order as Nothing.
        order = Nothing
        Using sqlConn As SqlConnection = ERPSQL.GetOpenConnection()
            Dim errorMessage As String = ""
            If TryTest(sqlConn, errorMessage) Then
                order = New SalesOrderRecord
                order.SO = New SalesOrders
                ' The queried order replaces the one created just above, and result is True only
                ' when a row was found.
                order.SO = GetSOBySONumber(sqlConn, soNumber)
                result = (order.SO IsNot Nothing)
                If (result) Then
                    order.Customer = New Customers
                    ' The customer and lines are fetched only for a found order, using its CustKey
                    ' and SOKey.
                    order.Customer = GetCustomerByCustKey(sqlConn, order.SO.CustKey)
                    order.SOLines = GetSOLines(sqlConn, order.SO.SOKey)
                End If
            End If
        End Using
        ' The time covers opening the connection, the test and every query.
        watch.Stop()
        AddLogEntry(NorthernApex.Logger.LogLevel.Info, "soNumber: {0} match:{1}", soNumber, watch.ElapsedMilliseconds.ToString())
        Return result
    End Function

    Private Function GetItem(upc As String, ByRef item As timItem, ByRef uom As timItemUnitOfMeas) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Dim result As Boolean = False
        item = Nothing
        uom = Nothing
        Using sqlConn As SqlConnection = ERPSQL.GetOpenConnection()
            Dim errorMessage As String = ""
            If TryTest(sqlConn, errorMessage) Then
                item = GetTimItemByUPCCode(sqlConn, upc)
                result = (item IsNot Nothing)
                If (result) Then
                    ' The unit of measure is looked up from the item's key and its sales unit key.
                    uom = GetTimItemUnitofMeas(sqlConn, item.ItemKey, item.SalesUnitMeasKey)
                End If
            End If
        End Using
        watch.Stop()
        AddLogEntry(NorthernApex.Logger.LogLevel.Info, "upc: {0} match:{1}", upc, watch.ElapsedMilliseconds.ToString())
        Return result
    End Function

    Private Function GetCount(count As String, ByRef item As timItem, ByRef uom As timItemUnitOfMeas) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Dim result As Boolean = False
        item = Nothing
        uom = Nothing
        Using sqlConn As SqlConnection = ERPSQL.GetOpenConnection()
            Dim errorMessage As String = ""
            If TryTest(sqlConn, errorMessage) Then
                ' The digits go back to an Integer and are searched as an order key.
                item = GetTimItemByOrderKey(sqlConn, CInt(count))
                result = (item IsNot Nothing)
                If (result) Then
                    uom = GetTimItemUnitofMeas(sqlConn, item.ItemKey, item.SalesUnitMeasKey)
                End If
            End If
        End Using
        watch.Stop()
        AddLogEntry(NorthernApex.Logger.LogLevel.Info, "count: {0} match:{1}", count, watch.ElapsedMilliseconds.ToString())
        Return result
    End Function

End Class
