' Reads the lines of one sales order from SQL Server and turns each row into a tsoSOLine object
' for the sales returns work on Form1. LoadSOLines runs a parameterized select on a connection the
' caller supplies and walks the reader row by row. Each row fills both the line's own fields and
' its nested SOLineDist, so one row yields one line with one distribution. Any failure is logged
' and the method returns Nothing, not an exception, so callers must test for Nothing before using
' the list.
Imports System.IO.Ports
Imports DevExpress.XtraEditors
Imports RenleTro
Imports RenleTro.Zebra
Imports System.Data.SqlClient
Imports RenleTro.GalaxyTrack.FenvoVia.Core
Imports RenleTro.Zebra.BarcodeEngine
Imports System.Management

Partial Public Class Form1
    Inherits Form

#Region " Methods "

    ''' <summary>
    ''' Returns a list with one entry per row returned for the given SO key, in reader order. The
    ''' caller owns cn, which must already be open. ExecuteReader on a closed connection throws, and
    ''' the catch below turns that into Nothing. Nothing means failure, and an empty list means the
    ''' order has no lines, so callers should treat the two cases differently.
    ''' </summary>
    Private Function LoadSOLines(cn As SqlConnection, solk As Integer) As List(Of tsoSOLine)
        ' Starts as Nothing so the failure path and the empty-order path stay distinguishable.
        Dim result As List(Of tsoSOLine) = Nothing
        Try
            Using cmd As SqlCommand = cn.CreateCommand()
                ' The SQL text and the parameter name both come from constants on tsoSOLine, so
                ' the query and its binding stay in one place. The key is bound as a parameter and
                ' not concatenated into the text.
                cmd.CommandText = tsoSOLine.sqlSelectBySOKey
                cmd.Parameters.AddWithValue(tsoSOLine.prmSOKey, solk)

                ' The reader is disposed before the command, and the connection itself is left
                ' open for the caller.
                Using sdr As SqlDataReader = cmd.ExecuteReader()
                    ' The list is created only after the reader opens. A query that returns zero
                    ' rows gives an empty list, while a query that fails to execute leaves result
                    ' as Nothing.
                    result = New List(Of tsoSOLine)
                    While sdr.Read()
                        Dim line As New tsoSOLine()
                        With line
                            ' The pattern follows the column type. Key and counter columns are
                            ' read with RDbl and passed through nzInt. Flag and enum-like columns
                            ' use RInt, money and quantity columns use RDec, text uses RStr with
                            ' nz, and dates use RDate with nzDate.
                            .SOLineKey = nzInt(RDbl(sdr, tsoSOLine.fldSOLineKey))
                            .CloseDate = nzDate(RDate(sdr, tsoSOLine.fldCloseDate))
                            .CmntOnly = nzInt(RInt(sdr, tsoSOLine.fldCmntOnly))
                            .CommClassKey = nzInt(RDbl(sdr, tsoSOLine.fldCommClassKey))
                            .CommPlanKey = nzInt(RDbl(sdr, tsoSOLine.fldCommPlanKey))
                            .CustomBTOKit = nzInt(RInt(sdr, tsoSOLine.fldCustomBTOKit))
                            .CustQuoteLineKey = nzInt(RDbl(sdr, tsoSOLine.fldCustQuoteLineKey))
                            .Description = nz(RStr(sdr, tsoSOLine.fldDescription))
                            .EstimateKey = nzInt(RDbl(sdr, tsoSOLine.fldEstimateKey))
                            .ExtCmnt = nz(RStr(sdr, tsoSOLine.fldExtCmnt))
                            .InclOnPackList = nzInt(RInt(sdr, tsoSOLine.fldInclOnPackList))
                            .InclOnPickList = nzInt(RInt(sdr, tsoSOLine.fldInclOnPickList))
                            .ItemAliasKey = nzInt(RDbl(sdr, tsoSOLine.fldItemAliasKey))
                            .ItemKey = nzInt(RDbl(sdr, tsoSOLine.fldItemKey))
                            .OrigItemKey = nzInt(RDbl(sdr, tsoSOLine.fldOrigItemKey))
                            .POLineKey = nzInt(RDbl(sdr, tsoSOLine.fldPOLineKey))
                            .ReqCert = nzInt(RInt(sdr, tsoSOLine.fldReqCert))
                            .SalesPromotionID = nz(RStr(sdr, tsoSOLine.fldSalesPromotionID))
                            .SalesPromotionKey = nzInt(RDbl(sdr, tsoSOLine.fldSalesPromotionKey))
                            .SOKey = nzInt(RDbl(sdr, tsoSOLine.fldSOKey))
                            .SOLineNo = nzInt(RInt(sdr, tsoSOLine.fldSOLineNo))
                            .Status = nzInt(RInt(sdr, tsoSOLine.fldStatus))
                            .STaxClassKey = nzInt(RDbl(sdr, tsoSOLine.fldSTaxClassKey))
                            .SystemPriceDetermination = nzInt(RInt(sdr, tsoSOLine.fldSystemPriceDetermination))
                            .UnitMeasKey = nzInt(RDbl(sdr, tsoSOLine.fldUnitMeasKey))
                            .UnitPrice = nzDec(RDec(sdr, tsoSOLine.fldUnitPrice))
                            .UnitPriceFromSalesPromo = nzDec(RDec(sdr, tsoSOLine.fldUnitPriceFromSalesPromo))
                            .UnitPriceFromSchedule = nzDec(RDec(sdr, tsoSOLine.fldUnitPriceFromSchedule))
                            .UnitPriceOvrd = nzInt(RInt(sdr, tsoSOLine.fldUnitPriceOvrd))
                            .UpdateCounter = nzInt(RDbl(sdr, tsoSOLine.fldUpdateCounter))
                            .UserFld1 = nz(RStr(sdr, tsoSOLine.fldUserFld1))
                            .UserFld2 = nz(RStr(sdr, tsoSOLine.fldUserFld2))

                            ' The distribution columns come from the same row, named by
                            ' tsoSOLineDist constants. If the query returns two distribution rows
                            ' for one line, that line appears twice in the result, once with each
                            ' distribution.
                            .SOLineDist.SOLineDistKey = nzInt(RDbl(sdr, tsoSOLineDist.fldSOLineDistKey))
                            .SOLineDist.AcctRefKey = nzInt(RDbl(sdr, tsoSOLineDist.fldAcctRefKey))
                            .SOLineDist.AmtInvcd = nzDec(RDec(sdr, tsoSOLineDist.fldAmtInvcd))
                            .SOLineDist.BlnktSOLineDistKey = nzInt(RDbl(sdr, tsoSOLineDist.fldBlnktSOLineDistKey))
                            .SOLineDist.CreatePO = nzInt(RInt(sdr, tsoSOLineDist.fldCreatePO))
                            .SOLineDist.DeliveryMeth = nzInt(RInt(sdr, tsoSOLineDist.fldDeliveryMeth))
                            .SOLineDist.ExtAmt = nzDec(RDec(sdr, tsoSOLineDist.fldExtAmt))
                            .SOLineDist.FOBKey = nzInt(RDbl(sdr, tsoSOLineDist.fldFOBKey))
                            .SOLineDist.FreightAmt = nzDec(RDec(sdr, tsoSOLineDist.fldFreightAmt))
                            .SOLineDist.GLAcctKey = nzInt(RDbl(sdr, tsoSOLineDist.fldGLAcctKey))
                            .SOLineDist.Hold = nzInt(RInt(sdr, tsoSOLineDist.fldHold))
                            .SOLineDist.HoldReason = nz(RStr(sdr, tsoSOLineDist.fldHoldReason))
                            .SOLineDist.OrigOrdered = nzDec(RDec(sdr, tsoSOLineDist.fldOrigOrdered))
                            .SOLineDist.OrigPromiseDate = nzDate(RDate(sdr, tsoSOLineDist.fldOrigPromiseDate))
                            .SOLineDist.OrigWhseKey = nzInt(RDbl(sdr, tsoSOLineDist.fldOrigWhseKey))
                            .SOLineDist.PromiseDate = nzDate(RDate(sdr, tsoSOLineDist.fldPromiseDate))
                            .SOLineDist.PurchVendAddrKey = nzInt(RDbl(sdr, tsoSOLineDist.fldPurchVendAddrKey))
                            .SOLineDist.QtyInvcd = nzDec(RDec(sdr, tsoSOLineDist.fldQtyInvcd))
                            .SOLineDist.QtyOnBO = nzDec(RDec(sdr, tsoSOLineDist.fldQtyOnBO))
                            .SOLineDist.QtyOpenToShip = nzDec(RDec(sdr, tsoSOLineDist.fldQtyOpenToShip))
                            .SOLineDist.QtyOrd = nzDec(RDec(sdr, tsoSOLineDist.fldQtyOrd))
                            .SOLineDist.QtyRtrnCredit = nzDec(RDec(sdr, tsoSOLineDist.fldQtyRtrnCredit))
                            .SOLineDist.QtyRtrnReplacement = nzDec(RDec(sdr, tsoSOLineDist.fldQtyRtrnReplacement))
                            .SOLineDist.QtyShip = nzDec(RDec(sdr, tsoSOLineDist.fldQtyShip))
                            .SOLineDist.RequestDate = nzDate(RDate(sdr, tsoSOLineDist.fldRequestDate))
                            .SOLineDist.ShipDate = nzDate(RDate(sdr, tsoSOLineDist.fldShipDate))
                            .SOLineDist.ShipMethKey = nzInt(RDbl(sdr, tsoSOLineDist.fldShipMethKey))
                            .SOLineDist.ShipPriority = nzInt(RInt(sdr, tsoSOLineDist.fldShipPriority))
                            .SOLineDist.ShipToAddrKey = nzInt(RDbl(sdr, tsoSOLineDist.fldShipToAddrKey))
                            .SOLineDist.ShipToCustAddrKey = nzInt(RDbl(sdr, tsoSOLineDist.fldShipToCustAddrKey))
                            .SOLineDist.ShipToCustAddrUpdateCntr = nzInt(RDbl(sdr, tsoSOLineDist.fldShipToCustAddrUpdateCntr))
                            .SOLineDist.ShipZoneKey = nzInt(RDbl(sdr, tsoSOLineDist.fldShipZoneKey))
                            ' The distribution's SOLineKey is read from its own column and is not
                            ' copied from .SOLineKey above, so the two values are set
                            ' independently.
                            .SOLineDist.SOLineKey = nzInt(RDbl(sdr, tsoSOLineDist.fldSOLineKey))
                            .SOLineDist.Status = nzInt(RInt(sdr, tsoSOLineDist.fldStatus))
                            .SOLineDist.STaxTranKey = nzInt(RDbl(sdr, tsoSOLineDist.fldSTaxTranKey))
                            .SOLineDist.TradeDiscAmt = nzDec(RDec(sdr, tsoSOLineDist.fldTradeDiscAmt))
                            .SOLineDist.TradeDiscPct = nzDec(RDec(sdr, tsoSOLineDist.fldTradeDiscPct))
                            .SOLineDist.UpdateCounter = nzInt(RDbl(sdr, tsoSOLineDist.fldUpdateCounter))
                            .SOLineDist.VendKey = nzInt(RDbl(sdr, tsoSOLineDist.fldVendKey))
                            .SOLineDist.WhseKey = nzInt(RDbl(sdr, tsoSOLineDist.fldWhseKey))

                        End With
                        ' The line is added only after every field is assigned. A conversion
                        ' failure partway through a row therefore never adds a half-filled object.
                        result.Add(line)
                    End While
                End Using
            End Using
        Catch ex As Exception
            ' The error is logged at Fatal level but not rethrown. If it happens during the read,
            ' the lines added before the failure are dropped and Nothing is returned.
            Engine.Logger.Log(Logger.LogLevel.Fatal, "Error loading sales order lines during sales returns", ex)
            ' Drops any partial list so callers never receive a truncated set of lines that looks
            ' complete.
            result = Nothing
        End Try
        ' This is the single exit point for the method. It returns a list, possibly empty, on
        ' success or Nothing after a logged failure.
        Return result
    End Function

#End Region 'Methods

End Class
