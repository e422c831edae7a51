' Loads every line of one sales order from SQL Server into a list of tsoSOLine objects for the
' rest of Form1 to use. GetSOLines runs the query text stored in the project resources, passes the
' order key as a parameter and copies each returned row into a new object. The caller supplies the
' connection and keeps ownership of it. Any failure is logged and turned into a Nothing result
' rather than thrown.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.ServiceModel
Imports System.Management
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports NorthernApex
Imports NorthernApex.GalaxyTrack.UnitedOrtho.Core
Imports Westwind.Utilities
Imports NorthernApex.Logger

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns an empty list when the order has no lines and Nothing when anything fails, so
    ''' callers must test for Nothing before using the result.
    ''' </summary>
    Private Function GetSOLines(conAp As SqlConnection, SOKey As Integer) As List(Of tsoSOLine)
        Dim colLines As List(Of tsoSOLine) = Nothing

        Try
            ' The command runs on the caller's connection, which must already be open;
            ' ExecuteReader on a closed connection throws and ends in the catch.
            Using cmd As SqlCommand = conAp.CreateCommand()
                cmd.CommandText = My.Resources.GetSOLine

                'inputs 
                cmd.Parameters.AddWithValue("@SOKey", SOKey)
                ' If an exception is thrown partway through reading, the catch sets the list back
                ' to Nothing, so the lines already added are not returned.
                Using rdr As SqlDataReader = cmd.ExecuteReader()
                    'outputs 

                    colLines = New List(Of tsoSOLine)
                    ' Rows are added in the order the stored query returns them; no sorting
                    ' happens here.
                    Do While rdr.Read()
                        Dim aLine As New tsoSOLine()
                        With aLine
                            ' Columns are looked up by name and converted implicitly to each
                            ' property's type, so a missing column or a value that cannot convert
                            ' throws and is handled by the catch.
                            .SOLineKey = rdr.Item("SOLineKey")
                            .CloseDate = rdr.Item("CloseDate")
                            .CmntOnly = rdr.Item("CmntOnly")
                            .CommClassKey = rdr.Item("CommClassKey")
                            .CommPlanKey = rdr.Item("CommPlanKey")
                            .CustomBTOKit = rdr.Item("CustomBTOKit")
                            .CustQuoteLineKey = rdr.Item("CustQuoteLineKey")
                            .Description = rdr.Item("Description")
                            .EstimateKey = rdr.Item("EstimateKey")
                            .ExtCmnt = rdr.Item("ExtCmnt")
                            .InclOnPackList = rdr.Item("InclOnPackList")
                            .InclOnPickList = rdr.Item("InclOnPickList")
                            .ItemAliasKey = rdr.Item("ItemAliasKey")
                            .ItemKey = rdr.Item("ItemKey")
                            .OrigItemKey = rdr.Item("OrigItemKey")
                            .POLineKey = rdr.Item("POLineKey")
                            .ReqCert = rdr.Item("ReqCert")
                            .SalesPromotionID = rdr.Item("SalesPromotionID")
                            .SalesPromotionKey = rdr.Item("SalesPromotionKey")
                            .SOKey = rdr.Item("SOKey")
                            .SOLineNo = rdr.Item("SOLineNo")
                            .Status = rdr.Item("Status")
                            .STaxClassKey = rdr.Item("STaxClassKey")
                            .SystemPriceDetermination = rdr.Item("SystemPriceDetermination")
                            .UnitMeasKey = rdr.Item("UnitMeasKey")
                            .UnitPrice = rdr.Item("UnitPrice")
                            .UnitPriceFromSalesPromo = rdr.Item("UnitPriceFromSalesPromo")
                            .UnitPriceFromSchedule = rdr.Item("UnitPriceFromSchedule")
                            .UnitPriceOvrd = rdr.Item("UnitPriceOvrd")
                            .UpdateCounter = rdr.Item("UpdateCounter")
                            .UserFld1 = rdr.Item("UserFld1")
                            .UserFld2 = rdr.Item("UserFld2")

                        End With

                        ' A fresh object is created per row, so list entries never share state.
                        colLines.Add(aLine)
                    Loop
                End Using
            End Using

        Catch e As Exception
            ' The exception object itself is passed as the format argument, so its text appears in
            ' the log entry.
            LogMessage(LogLevel.Error, "Exception checking for pick history: {0}", e)
            colLines = Nothing
        End Try

        ' The Using blocks have already disposed the reader and command here, while the connection
        ' stays open for the caller.
        Return colLines
    End Function
End Class
