' Loads every line of one sales order from SQL Server into a list of tsoSOLine objects. The caller
' supplies the connection, and the query text, parameter name and column names are all looked up
' from Viewgl_TBO by index. Each row is mapped field by field, with a fallback value for each
' column. Any error is logged and turns into a Nothing result instead of an exception.
Imports System.Web
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports Westwind.Utilities
Imports RenleTro
Imports RenleTro.GalaxyTrack.FenvoVia.Core

Partial Public Class Form1

#Region "Sales Orders"
    ''' <summary>
    ''' The connection must already be open, because ExecuteReader needs an open connection, and it
    ''' is not closed or disposed here, so the caller still owns it.
    ''' </summary>
    Private Function GetSalesOrderLines(connection As SqlConnection, soKey As Integer) As List(Of tsoSOLine)
        Dim result As List(Of tsoSOLine) = Nothing
        Try
            Using cmd As SqlCommand = connection.CreateCommand()
                cmd.CommandText = Viewgl_TBO(19)
                ' soKey is bound as a parameter, not concatenated into the SQL, and AddWithValue
                ' takes its SQL type from the Integer argument.
                Dim param As SqlParameter = cmd.Parameters.AddWithValue(Viewgl_TBO(20), soKey)
                Using reader As SqlDataReader = cmd.ExecuteReader()
                    ' Created only once the reader is open. A failure inside the loop sets it back
                    ' to Nothing in the catch, so a partial list is never returned.
                    result = New List(Of tsoSOLine)
                    Do While reader.Read()
                        Dim line As New tsoSOLine()
                        With line
                            ' The second argument to NullSafe is the fallback for the column, so
                            ' numeric keys get 0, dates Date.MinValue and prices Decimal.Zero.
                            .SOLineKey = NullSafe(reader(Viewgl_TBO(22)), 0)
                            .CloseDate = NullSafe(reader(Viewgl_TBO(1)), Date.MinValue)
                            ' CShort narrows flag-style columns to Short. A value outside -32768
                            ' to 32767 throws OverflowException, which the catch turns into a
                            ' Nothing result for the whole call.
                            .CmntOnly = CShort(NullSafe(reader(Viewgl_TBO(26)), 0))
                            .CommClassKey = NullSafe(reader(Viewgl_TBO(29)), 0)
                            .CommPlanKey = NullSafe(reader(Viewgl_TBO(32)), 0)
                            .CustomBTOKit = CShort(NullSafe(reader(Viewgl_TBO(36)), 0))
                            .CustQuoteLineKey = NullSafe(reader(Viewgl_TBO(40)), 0)
                            ' Text columns use Nothing as their fallback, so Description and other
                            ' string fields may stay Nothing and callers should not assume an
                            ' empty string.
                            .Description = NullSafeString(reader(Viewgl_TBO(44)), Nothing, False)
                            .EstimateKey = NullSafe(reader(Viewgl_TBO(46)), 0)
                            .ExtCmnt = NullSafeString(reader(Viewgl_TBO(50)), Nothing, False)
                            .InclOnPackList = CShort(NullSafe(reader(Viewgl_TBO(52)), 0))
                            .InclOnPickList = CShort(NullSafe(reader(Viewgl_TBO(54)), 0))
                            .ItemAliasKey = NullSafe(reader(Viewgl_TBO(56)), 0)
                            .ItemKey = NullSafe(reader(Viewgl_TBO(16)), 0)
                            .OrigItemKey = NullSafe(reader(Viewgl_TBO(58)), 0)
                            .POLineKey = NullSafe(reader(Viewgl_TBO(60)), 0)
                            .ReqCert = CShort(NullSafe(reader(Viewgl_TBO(62)), 0))
                            .SalesPromotionID = NullSafeString(reader(Viewgl_TBO(64)), Nothing, False)
                            .SalesPromotionKey = NullSafe(reader(Viewgl_TBO(66)), 0)
                            .SOKey = NullSafe(reader(Viewgl_TBO(13)), 0)
                            .SOLineNo = NullSafe(reader(Viewgl_TBO(68)), 0)
                            .Status = CShort(NullSafe(reader(Viewgl_TBO(18)), 0))
                            .STaxClassKey = NullSafe(reader(Viewgl_TBO(70)), 0)
                            .SystemPriceDetermination = CShort(NullSafe(reader(Viewgl_TBO(72)), 0))
                            .UnitMeasKey = NullSafe(reader(Viewgl_TBO(74)), 0)
                            .UnitPrice = NullSafe(reader(Viewgl_TBO(76)), Decimal.Zero)
                            .UnitPriceFromSalesPromo = NullSafe(reader(Viewgl_TBO(78)), Decimal.Zero)
                            .UnitPriceFromSchedule = NullSafe(reader(Viewgl_TBO(80)), Decimal.Zero)
                            .UnitPriceOvrd = CShort(NullSafe(reader(Viewgl_TBO(82)), 0))
                            .UpdateCounter = NullSafe(reader(Viewgl_TBO(5)), 0)
                            .UserFld1 = NullSafeString(reader(Viewgl_TBO(84)), Nothing, False)
                            .UserFld2 = NullSafeString(reader(Viewgl_TBO(85)), Nothing, False)
                        End With
                        result.Add(line)
                    Loop
                End Using
            End Using
        Catch ex As Exception
            ' The exception is logged and not rethrown, so a failing query never reaches the
            ' caller as an error.
            Logger.Log(Logger.LogLevel.Fatal, "There was an issue!", ex)
            result = Nothing
        End Try
        ' Nothing means the read failed, while an empty list means the order has no lines, and
        ' callers must check for both.
        Return result
    End Function
#End Region

End Class
