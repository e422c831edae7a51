' Looks up a single inventory item by its ID and returns it as a timItem record. getItem builds a
' command on the caller's connection from the query text stored in the tim_GetPickingItem
' resource, binds the ID as a parameter, reads at most one row and copies each column into the
' record through RecordUtil converters. A missing row and any failure both end with Nothing being
' returned, and failures are logged rather than thrown. The caller supplies and keeps ownership of
' the connection.
Option Explicit On
Option Strict On

Imports RenleTro.GalaxyTrack.FenvoVia.Core
Imports System.Data.SqlClient
Imports RenleTro

Partial Public Class Form1
    Inherits Form

#Region "Data Access"
    ''' <summary>
    ''' The connection is used as given and is not closed here. If it cannot run the command when
    ''' ExecuteReader is called, that exception is caught like any other and the function returns
    ''' Nothing.
    ''' </summary>
    Private Function getItem(ByVal cn As SqlConnection, ByVal itemID As String) As timItem
        ' Starting from Nothing is what makes a lookup with no matching row return Nothing. That
        ' result looks the same as a failed lookup, so callers cannot tell "not found" from
        ' "error" by the return value alone.
        Dim data As timItem = Nothing

        Try
            ' The Using block disposes the command on every path, including when an exception
            ' leaves the block early and control moves to the Catch.
            Using cm As SqlCommand = NewCommand(cn)
                ' The SQL lives in a project resource rather than in this file. Any column read
                ' below through an St field name has to be returned by that query, and changing
                ' the query means editing the resource.
                cm.CommandText = My.Resources.tim_GetPickingItem
                ' The item ID is bound as a SQL parameter, so its value is not spliced into the
                ' command text. The name in St.Param_ItemID must match the parameter name the
                ' resource query refers to.
                Dim itemIDParam As SqlParameter = AddParam(cm, St.Param_ItemID, itemID)

                ' The reader sits inside the command's Using and is disposed first. Because it is
                ' open on the caller's connection, it must be closed before that connection can
                ' run another command. Leaving this block guarantees that.
                Using dr As SqlDataReader = cm.ExecuteReader
                    ' Read is called once with If, not in a loop. If the query returns several
                    ' rows for one ID, only the first is used and the rest are ignored.
                    If dr.Read Then
                        ' The record is created only after a row exists. It is assigned before
                        ' the fields below are read, so an exception while reading or converting
                        ' any later column is caught and the record is set back to Nothing.
                        data = TI.getFromDB
                        ' Each column goes through the RecordUtil converter that matches the
                        ' property's type. DataToLong is used for the key columns, DataToShort for
                        ' flag and code columns, DataToDecimal for quantities, prices and
                        ' percentages, and DataToDateTime for dates. A new column should follow
                        ' the same pattern, with its St field name and a converter matching the
                        ' property type.
                        With data
                            ' The item key is read first, but the order has no effect on the
                            ' result. Each property is set from its own named column,
                            ' independently of the others.
                            .ItemKey = RecordUtil.DataToLong(DC(dr, St.fldItemKey))
                            .AdjQtyRoundMeth = RecordUtil.DataToShort(DC(dr, St.fldAdjQtyRoundMeth))
                            .AllowCostOvrd = RecordUtil.DataToShort(DC(dr, St.fldAllowCostOvrd))
                            .AllowDecimalQty = RecordUtil.DataToShort(DC(dr, St.fldAllowDecimalQty))
                            .AllowDropShip = RecordUtil.DataToShort(DC(dr, St.fldAllowDropShip))
                            .AllowPriceOvrd = RecordUtil.DataToShort(DC(dr, St.fldAllowPriceOvrd))
                            .AllowRtrns = RecordUtil.DataToShort(DC(dr, St.fldAllowRtrns))
                            .AvailForSale = RecordUtil.DataToShort(DC(dr, St.fldAvailForSale))
                            .CommClassKey = RecordUtil.DataToLong(DC(dr, St.fldCommClassKey))
                            .CommodityCodeKey = RecordUtil.DataToLong(DC(dr, St.fldCommodityCodeKey))
                            ' Every string column is read with the same second argument, False.
                            ' New string columns should keep that argument consistent with these.
                            .CompanyID = RecordUtil.DataToString(DC(dr, St.fldCompanyID), False)
                            .CreateDate = RecordUtil.DataToDateTime(DC(dr, St.fldCreateDate))
                            .CreateType = RecordUtil.DataToShort(DC(dr, St.fldCreateType))
                            .CreateUserID = RecordUtil.DataToString(DC(dr, St.fldCreateUserID), False)
                            .COSAcctKey = RecordUtil.DataToLong(DC(dr, St.fldCOSAcctKey))
                            .CRMItemID = RecordUtil.DataToString(DC(dr, St.fldCRMItemID), False)
                            .DateEstab = RecordUtil.DataToDateTime(DC(dr, St.fldDateEstab))
                            ' DfltSaleQty, MinSaleQty and SaleMultiple are read as Decimal, so
                            ' fractional quantities pass through unchanged.
                            .DfltSaleQty = RecordUtil.DataToDecimal(DC(dr, St.fldDfltSaleQty))
                            .DfltWhseKey = RecordUtil.DataToLong(DC(dr, St.fldDfltWhseKey))
                            .ExpAcctKey = RecordUtil.DataToLong(DC(dr, St.fldExpAcctKey))
                            .FASAssetTemplate = RecordUtil.DataToString(DC(dr, St.fldFASAssetTemplate), False)
                            .FreightClassKey = RecordUtil.DataToLong(DC(dr, St.fldFreightClassKey))
                            .HazMat = RecordUtil.DataToShort(DC(dr, St.fldHazMat))
                            .ImportLogKey = RecordUtil.DataToLong(DC(dr, St.fldImportLogKey))
                            .InclOnPackList = RecordUtil.DataToShort(DC(dr, St.fldInclOnPackList))
                            .InternalLongDesc = RecordUtil.DataToShort(DC(dr, St.fldInternalLongDesc))
                            .IntrnlDeliveryReq = RecordUtil.DataToShort(DC(dr, St.fldIntrnlDeliveryReq))
                            .ItemClassKey = RecordUtil.DataToLong(DC(dr, St.fldItemClassKey))
                            .ItemID = RecordUtil.DataToString(DC(dr, St.fldItemID), False)
                            .ItemSubType = RecordUtil.DataToShort(DC(dr, St.fldItemSubType))
                            .ItemType = RecordUtil.DataToShort(DC(dr, St.fldItemType))
                            .MatchToleranceKey = RecordUtil.DataToLong(DC(dr, St.fldMatchToleranceKey))
                            .MatSafetySheetKey = RecordUtil.DataToLong(DC(dr, St.fldMatSafetySheetKey))
                            .MinFactorUnitMeasKey = RecordUtil.DataToLong(DC(dr, St.fldMinFactorUnitMeasKey))
                            .MinGrossProfitPct = RecordUtil.DataToDecimal(DC(dr, St.fldMinGrossProfitPct))
                            .MinSaleQty = RecordUtil.DataToDecimal(DC(dr, St.fldMinSaleQty))
                            .PerUsageOrdLimit = RecordUtil.DataToShort(DC(dr, St.fldPerUsageOrdLimit))
                            .PriceSeq = RecordUtil.DataToLong(DC(dr, St.fldPriceSeq))
                            .PriceUnitMeasKey = RecordUtil.DataToLong(DC(dr, St.fldPriceUnitMeasKey))
                            .ProdDetlLink = RecordUtil.DataToString(DC(dr, St.fldProdDetlLink), False)
                            .ProdPriceGroupKey = RecordUtil.DataToLong(DC(dr, St.fldProdPriceGroupKey))
                            .PurchProdLineKey = RecordUtil.DataToLong(DC(dr, St.fldPurchProdLineKey))
                            .PurchUnitMeasKey = RecordUtil.DataToLong(DC(dr, St.fldPurchUnitMeasKey))
                            .RcptReq = RecordUtil.DataToShort(DC(dr, St.fldRcptReq))
                            .RcvgCmnt = RecordUtil.DataToString(DC(dr, St.fldRcvgCmnt), False)
                            .RestockRate = RecordUtil.DataToDecimal(DC(dr, St.fldRestockRate))
                            .ReturnsAcctKey = RecordUtil.DataToLong(DC(dr, St.fldReturnsAcctKey))
                            .SaleMultiple = RecordUtil.DataToDecimal(DC(dr, St.fldSaleMultiple))
                            .SalesAcctKey = RecordUtil.DataToLong(DC(dr, St.fldSalesAcctKey))
                            .SalesProdLineKey = RecordUtil.DataToLong(DC(dr, St.fldSalesProdLineKey))
                            .SalesUnitMeasKey = RecordUtil.DataToLong(DC(dr, St.fldSalesUnitMeasKey))
                            .Seasonal = RecordUtil.DataToShort(DC(dr, St.fldSeasonal))
                            .SerialIncrement = RecordUtil.DataToString(DC(dr, St.fldSerialIncrement), False)
                            .SerialMask = RecordUtil.DataToString(DC(dr, St.fldSerialMask), False)
                            .ShelfLife = RecordUtil.DataToShort(DC(dr, St.fldShelfLife))
                            .Status = RecordUtil.DataToShort(DC(dr, St.fldStatus))
                            .STaxClassKey = RecordUtil.DataToLong(DC(dr, St.fldSTaxClassKey))
                            .StdPrice = RecordUtil.DataToDecimal(DC(dr, St.fldStdPrice))
                            .StdUnitCost = RecordUtil.DataToDecimal(DC(dr, St.fldStdUnitCost))
                            .StockUnitMeasKey = RecordUtil.DataToLong(DC(dr, St.fldStockUnitMeasKey))
                            .SubjToTradeDisc = RecordUtil.DataToShort(DC(dr, St.fldSubjToTradeDisc))
                            .SuccessorDate = RecordUtil.DataToDateTime(DC(dr, St.fldSuccessorDate))
                            .SuccessorItemKey = RecordUtil.DataToLong(DC(dr, St.fldSuccessorItemKey))
                            .TargetMargin = RecordUtil.DataToDecimal(DC(dr, St.fldTargetMargin))
                            .TrackMeth = RecordUtil.DataToShort(DC(dr, St.fldTrackMeth))
                            ' UpdateCounter and UpdateDate are copied from the row like every
                            ' other column. The record therefore carries the values current at the
                            ' moment of the read.
                            .UpdateCounter = RecordUtil.DataToLong(DC(dr, St.fldUpdateCounter))
                            .UpdateDate = RecordUtil.DataToDateTime(DC(dr, St.fldUpdateDate))
                            .UpdateUserID = RecordUtil.DataToString(DC(dr, St.fldUpdateUserID), False)
                            .UserFld1 = RecordUtil.DataToString(DC(dr, St.fldUserFld1), False)
                            .UserFld2 = RecordUtil.DataToString(DC(dr, St.fldUserFld2), False)
                            .UserFld3 = RecordUtil.DataToString(DC(dr, St.fldUserFld3), False)
                            .UserFld4 = RecordUtil.DataToString(DC(dr, St.fldUserFld4), False)
                            .UserFld5 = RecordUtil.DataToString(DC(dr, St.fldUserFld5), False)
                            .UserFld6 = RecordUtil.DataToString(DC(dr, St.fldUserFld6), False)
                            .ValuationMeth = RecordUtil.DataToShort(DC(dr, St.fldValuationMeth))
                            .VendFamilyKey = RecordUtil.DataToLong(DC(dr, St.fldVendFamilyKey))
                            .WarrantyDays = RecordUtil.DataToShort(DC(dr, St.fldWarrantyDays))
                            ' This is the last column mapped. If an exception occurs at any point
                            ' up to here, the Catch discards the record, even if it is partly
                            ' filled.
                            .WarrantyProvider = RecordUtil.DataToShort(DC(dr, St.fldWarrantyProvider))
                        End With
                    End If
                End Using
            End Using
        Catch ex As Exception
            ' Every exception is logged at error level and then swallowed, so the caller never
            ' sees it. The returned value is Nothing whether the failure came before a row was read
            ' or during field reads.
            Log.Instance.Add("Exception in getItem", Logger.LogLevel.Errors, ex)
            ' Without this reset, a conversion failure part-way through the With block would hand
            ' the caller a record with only some of its properties set.
            data = Nothing
        End Try

        ' This is the single exit point of the function. The result is a fully populated record
        ' only when a row was found and every column converted without an exception. Otherwise it
        ' is Nothing.
        Return data
    End Function


#End Region

End Class
