' Loads one item record by its integer key and returns it as a timItem, or Nothing. GatherTimItem
' builds a command on a connection the caller supplies, takes both the query text and the
' parameter name from project resources, and runs the query through the NA.SqlServer helpers. It
' then maps the first returned row column by column through NA.StringUtils converters. Only the
' command and the reader are disposed here, so the connection's lifetime stays with the caller.
' Any exception is logged and not rethrown, so callers see a failure only as a Nothing result.
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports RenleTro
Imports NA = RenleTro
Imports WA = System.Web.Services
Imports System.ServiceModel
Imports RenleTro.GalaxyTrack.FenvoVia.Core

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in three stages: prepare the parameterised command, read at most one row, then convert
    ''' each column into the matching typed property. The connection is not placed in a Using block,
    ''' so it stays usable for the caller's next query.
    ''' </summary>
    Private Function GatherTimItem(ByVal sqlCn As SqlClient.SqlConnection, ByVal itemKey As Integer) As timItem

        ' Starting at Nothing means a query that returns no rows falls straight through to the
        ' Return with Nothing, without needing a separate branch.
        Dim ret As timItem = Nothing

        ' The Try covers the whole command lifecycle. Failures while building the command,
        ' executing it, or converting any single column all end in the same Catch.
        Try

            ' The Using disposes the command when the block ends, even when an exception leaves it
            ' early. The nested reader's Using closes the reader first, in reverse order.
            Using sqlCmd As SqlClient.SqlCommand = NA.SqlServer.BuildCommand(sqlCn)

                ' The SQL text lives in the resources. Changing the selected columns means editing
                ' that resource and the mapping below together.
                NA.SqlServer.SetText(sqlCmd, My.Resources.timItem)

                ' The item key is bound as a parameter rather than spliced into the text. The
                ' parameter name comes from Param_ItemKey and has to match the placeholder the
                ' resource query uses; otherwise execution fails and the method returns Nothing.
                Dim sqlParam As SqlClient.SqlParameter = NA.SqlServer.InsertParam(sqlCmd, My.Resources.Param_ItemKey, itemKey)

                Using sqlRdr As SqlClient.SqlDataReader = NA.SqlServer.ExecuteReader(sqlCmd)

                    ' Read is called only once, so only the first row is mapped, and any further
                    ' rows for the same key are ignored. With no rows at all, ret stays Nothing.
                    If NA.SqlServer.Read(sqlRdr) Then

                        #Region "Reader Map"

                        ' The object is created before any field is mapped. If a conversion throws
                        ' partway through, the catch below sets it back to Nothing, so a partly
                        ' filled object is never returned.
                        ret = New timItem()
                        With ret

                            ' Each column is looked up by the name stored in a col_ resource, so
                            ' the assignments below don't depend on the query's column order.
                            ' Adding a column means adding both a resource name and a line here.
                            ' The converter on each line must suit the property's type: GetInt32
                            ' for key columns such as ItemKey, GetInt16 for small coded values and
                            ' flags, GetDecimal for quantities, prices and rates, GetDateTime for
                            ' dates, and GetString for text.
                            .ItemKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_ItemKey))
                            .AdjQtyRoundMeth = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_AdjQtyRoundMeth))
                            .AllowCostOvrd = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_AllowCostOvrd))
                            .AllowDecimalQty = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_AllowDecimalQty))
                            .AllowDropShip = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_AllowDropShip))
                            .AllowPriceOvrd = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_AllowPriceOvrd))
                            .AllowRtrns = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_AllowRtrns))
                            .AvailForSale = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_AvailForSale))
                            .CommClassKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_CommClassKey))
                            .CommodityCodeKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_CommodityCodeKey))
                            .CompanyID = NA.StringUtils.GetString(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_CompanyID))
                            ' CreateDate, DateEstab, SuccessorDate and UpdateDate are the only
                            ' fields in this map converted with GetDateTime.
                            .CreateDate = NA.StringUtils.GetDateTime(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_CreateDate))
                            .CreateType = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_CreateType))
                            .CreateUserID = NA.StringUtils.GetString(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_CreateUserID))
                            .COSAcctKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_COSAcctKey))
                            .CRMItemID = NA.StringUtils.GetString(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_CRMItemID))
                            .DateEstab = NA.StringUtils.GetDateTime(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_DateEstab))
                            ' DfltSaleQty, MinSaleQty and SaleMultiple are read as Decimal. A
                            ' stored fractional amount such as 2.5 therefore stays a fractional
                            ' value on the item.
                            .DfltSaleQty = NA.StringUtils.GetDecimal(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_DfltSaleQty))
                            .DfltWhseKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_DfltWhseKey))
                            .ExpAcctKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_ExpAcctKey))
                            .FASAssetTemplate = NA.StringUtils.GetString(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_FASAssetTemplate))
                            .FreightClassKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_FreightClassKey))
                            .HazMat = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_HazMat))
                            .ImportLogKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_ImportLogKey))
                            .InclOnPackList = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_InclOnPackList))
                            .InternalLongDesc = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_InternalLongDesc))
                            .IntrnlDeliveryReq = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_IntrnlDeliveryReq))
                            .ItemClassKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_ItemClassKey))
                            .ItemID = NA.StringUtils.GetString(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_ItemID))
                            .ItemSubType = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_ItemSubType))
                            .ItemType = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_ItemType))
                            .MatchToleranceKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_MatchToleranceKey))
                            .MatSafetySheetKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_MatSafetySheetKey))
                            .MinFactorUnitMeasKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_MinFactorUnitMeasKey))
                            ' MinGrossProfitPct and TargetMargin go through GetDecimal, the same
                            ' converter as the prices StdPrice and StdUnitCost.
                            .MinGrossProfitPct = NA.StringUtils.GetDecimal(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_MinGrossProfitPct))
                            .MinSaleQty = NA.StringUtils.GetDecimal(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_MinSaleQty))
                            .PerUsageOrdLimit = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_PerUsageOrdLimit))
                            .PriceSeq = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_PriceSeq))
                            .PriceUnitMeasKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_PriceUnitMeasKey))
                            .ProdDetlLink = NA.StringUtils.GetString(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_ProdDetlLink))
                            .ProdPriceGroupKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_ProdPriceGroupKey))
                            .PurchProdLineKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_PurchProdLineKey))
                            .PurchUnitMeasKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_PurchUnitMeasKey))
                            .RcptReq = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_RcptReq))
                            .RcvgCmnt = NA.StringUtils.GetString(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_RcvgCmnt))
                            .RestockRate = NA.StringUtils.GetDecimal(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_RestockRate))
                            .ReturnsAcctKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_ReturnsAcctKey))
                            .SaleMultiple = NA.StringUtils.GetDecimal(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_SaleMultiple))
                            .SalesAcctKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_SalesAcctKey))
                            .SalesProdLineKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_SalesProdLineKey))
                            .SalesUnitMeasKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_SalesUnitMeasKey))
                            .Seasonal = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_Seasonal))
                            .SerialIncrement = NA.StringUtils.GetString(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_SerialIncrement))
                            .SerialMask = NA.StringUtils.GetString(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_SerialMask))
                            .ShelfLife = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_ShelfLife))
                            .Status = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_Status))
                            .STaxClassKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_STaxClassKey))
                            .StdPrice = NA.StringUtils.GetDecimal(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_StdPrice))
                            .StdUnitCost = NA.StringUtils.GetDecimal(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_StdUnitCost))
                            .StockUnitMeasKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_StockUnitMeasKey))
                            .SubjToTradeDisc = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_SubjToTradeDisc))
                            .SuccessorDate = NA.StringUtils.GetDateTime(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_SuccessorDate))
                            .SuccessorItemKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_SuccessorItemKey))
                            .TargetMargin = NA.StringUtils.GetDecimal(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_TargetMargin))
                            .TrackMeth = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_TrackMeth))
                            ' UpdateCounter is copied as an Int32 alongside UpdateDate and
                            ' UpdateUserID. The method only reads these values and never changes
                            ' them.
                            .UpdateCounter = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_UpdateCounter))
                            .UpdateDate = NA.StringUtils.GetDateTime(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_UpdateDate))
                            .UpdateUserID = NA.StringUtils.GetString(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_UpdateUserID))
                            ' The six user-defined fields UserFld1 to UserFld6 are all mapped as
                            ' strings, one line and one resource entry per column.
                            .UserFld1 = NA.StringUtils.GetString(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_UserFld1))
                            .UserFld2 = NA.StringUtils.GetString(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_UserFld2))
                            .UserFld3 = NA.StringUtils.GetString(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_UserFld3))
                            .UserFld4 = NA.StringUtils.GetString(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_UserFld4))
                            .UserFld5 = NA.StringUtils.GetString(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_UserFld5))
                            .UserFld6 = NA.StringUtils.GetString(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_UserFld6))
                            .ValuationMeth = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_ValuationMeth))
                            .VendFamilyKey = NA.StringUtils.GetInt32(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_VendFamilyKey))
                            .WarrantyDays = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_WarrantyDays))
                            ' A column the query returns but no line here maps is simply not
                            ' copied into the item. New columns need an assignment in this block
                            ' to appear on timItem.
                            .WarrantyProvider = NA.StringUtils.GetInt16(NA.SqlServer.GetValue(sqlRdr, My.Resources.col_WarrantyProvider))

                        End With ' ret

                        #End Region

                    End If

                End Using

            End Using

        Catch ex As Exception
            ' The log entry names the method through NameOf, which stays correct if the method is
            ' renamed. The exception itself is passed so that its details reach the logger at
            ' Error level.
            NA.Logger.WriteError(NA.Logger.LogLevel.[Error], "Error in method '{0}'", NameOf(GatherTimItem), ex)
            ' Because the exception is not rethrown, this assignment is the only signal of the
            ' failure that the caller receives.
            ret = Nothing

        End Try

        ' This is either Nothing (no row, or an exception was thrown) or a fully mapped item.
        Return ret

    End Function

End Class
