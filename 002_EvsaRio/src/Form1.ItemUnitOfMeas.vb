' Reads one item unit-of-measure row for an item key and unit key from SQL Server into a
' timItemUnitOfMeas. It returns Nothing when no row matches or the query fails. The connection
' must already be open, since the command runs on it directly.
Imports System.ServiceModel
Imports RenleTro.Zebra.BarcodeEngine
Imports RenleTro.SoapClient
Imports System.Data.SqlClient
Imports RenleTro.GalaxyTrack.FenvoVia.Core
Imports DevExpress.XtraBars
Imports NA.DevExpress

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Function GetItemUnitOfMeasFromDatabase(sqlConn As SqlConnection, itemKey As Integer, itemUnitMeasKey As Integer) As timItemUnitOfMeas
        Dim itemUnitOfMeas As timItemUnitOfMeas = Nothing

        Try
            Using sqlCmd = sqlConn.CreateCommand
                sqlCmd.CommandText = SQL_GetTimItemUnitOfMeas
                sqlCmd.Parameters.AddWithValue("Param_ItemKey", itemKey)
                sqlCmd.Parameters.AddWithValue("Param_ItemUnitMeasKey", itemUnitMeasKey)
                Using sqlDr = sqlCmd.ExecuteReader()
                    ' Only the first row is mapped, and any further rows are ignored.
                    If sqlDr.Read() Then
                        itemUnitOfMeas = New timItemUnitOfMeas
                        With itemUnitOfMeas
                            .ItemKey = sqlDr.GetInt32OrDefault("ItemKey")
                            .TargetUnitMeasKey = sqlDr.GetInt32OrDefault("TargetUnitMeasKey")
                            .ConversionFactor = sqlDr.GetDecimalOrDefault("ConversionFactor")
                            .ConversionType = sqlDr.GetInt16OrDefault("ConversionType")
                            ' Flag columns such as this one stay Int16 numbers rather than
                            ' Booleans.
                            .IsSmallestUOM = sqlDr.GetInt16OrDefault("IsSmallestUOM")
                            .UnitVolume = sqlDr.GetDoubleOrDefault("UnitVolume")
                            .UnitWeight = sqlDr.GetDoubleOrDefault("UnitWeight")
                            .UPC = sqlDr.GetStringOrDefault("UPC")
                            .UseForPurchases = sqlDr.GetInt16OrDefault("UseForPurchases")
                            .UseForSales = sqlDr.GetInt16OrDefault("UseForSales")
                            .UseStdConv = sqlDr.GetInt16OrDefault("UseStdConv")
                        End With
                    End If
                End Using
            End Using
        Catch exp As Exception
            RenleTro.Logger.LogMessage(RenleTro.Logger.LogLevel.[Error], "exception: {0}", exp)
            ' Reset so that an object left half-filled by a failure partway through the mapping is
            ' never returned.
            itemUnitOfMeas = Nothing
            ' Stops here only under a debugger. Otherwise the error is just logged.
            If Debugger.IsAttached Then Debugger.Break()
        End Try

        ' Nothing covers both "no match" and "error", so callers cannot tell these apart.
        Return itemUnitOfMeas
    End Function
End Class
