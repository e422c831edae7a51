' Loads every sales order line of one order from the database into tsoSOLine objects for Form1. A
' stored procedure is run with the order number. Each row it returns is a flat record holding
' columns for the line, its distribution, its item, the item's unit-of-measure conversion and a
' unit of measure, so one row becomes one tsoSOLine with those nested objects filled in. Every
' column is read by name through GetGuid, GetDate, GetInt16, GetInt, GetDecimal or GetString, and
' most of these reads are wrapped in a NothingToZero helper. The caller supplies the connection,
' and the method returns either the list or Nothing after logging and e-mailing an exception.
Imports System.Data.Entity.Core.Objects
Imports System.Data.SqlClient
Imports System.Management
Imports System.Reflection.MethodBase
Imports System.Transactions
Imports DevExpress.Printing.Core.ErrorHandler
Imports DevExpress.Utils.Drawing
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.CompilerServices
Imports NorthernApex
Imports NorthernApex.ADOExt
Imports NorthernApex.Datamember
Imports NorthernApex.Email
Imports NorthernApex.File
Imports NorthernApex.[Shared]
Imports NorthernApex.GalaxyTrack.FenvoVia.Core
Imports NorthernApex.OrderHelper
Imports DialogResult = System.Windows.Forms.DialogResult
Imports Shortcut = System.Windows.Forms.Shortcut
Imports SqlParameter = NorthernApex.Datamember.SqlParameter
Imports DevExpress.CodeParser
Imports NorthernApex.GalaxyTrack.FenvoVia.Core.TalteTro
Imports DevExpress.XtraEditors.Filtering.Templates
Imports DevExpress.XtraGrid.Views.Grid
Imports NorthernApex.ACCPAC
Imports NorthernApex.Barcode
Imports NorthernApex.GalaxyTrack.FenvoVia.Core.tctSOTypeEmail
Imports NorthernApex.GalaxyTrack.FenvoVia.Core.trcManifest
Imports NorthernApex.GalaxyTrack.FenvoVia.Core.UOSO
Imports NorthernApex.Logger
Imports EvsaRio.Form1
Imports DevExpress.XtraPdfViewer.Commands
Imports Microsoft.Reporting.WinForms
Imports DevExpress.Internal.WinApi.Windows.UI.Notifications
Imports DevExpress.CodeParser.CodeStyle.Formatting.Rules
Imports NorthernApex.ACCPAC.tarAcctRef
Imports NorthernApex.GalaxyTrack.FenvoVia.Core.Enums
Imports NorthernApex.GalaxyTrack.FenvoVia.Core.tsoSOPicking
Imports DevExpress.XtraPrinting.Export.Pdf
Imports NorthernApex.GalaxyTrack.FenvoVia.Core.PickingTypes
Imports NorthernApex.GalaxyTrack.FenvoVia.Core.timItem
Imports DevExpress.Utils.Filtering.Internal
Imports NorthernApex.GalaxyTrack.FenvoVia.BusinessLogic
Imports DevExpress.XtraRichEdit.Commands.Internal
Imports DevExpress.XtraExport.Xsl
Imports NorthernApex.GalaxyTrack.FenvoVia.Core.timPickable
Imports DevExpress.XtraPrinting
Imports DevExpress.Pdf.Native.BouncyCastle.Utilities
Imports Westwind.Utilities
Imports System.ServiceModel.Security
Imports NorthernApex.GalaxyTrack.FenvoVia.Core.tarOrigOrdGroup
Imports NorthernApex.GalaxyTrack.FenvoVia.Core.tarEstimateTotal
Imports System.Runtime.InteropServices.WindowsRuntime
Imports DevExpress.Utils

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '***************************************************************************************************

    Private Function GetSOLinesFromDB(con As SqlConnection, orderID As Integer) As List(Of tsoSOLine)

        ' Declared outside the Try so the Return after End Try can reach it; it stays Nothing if
        ' anything throws before the list is created.
        Dim soLines As List(Of tsoSOLine) = Nothing

        ' Command creation, execution and every column read share this one Try, so a column
        ' missing from the result or renamed in it makes the reader's name indexer throw and ends
        ' the whole call in the catch.
        Try

            ' This Using disposes only the command; this method does not dispose the connection,
            ' which belongs to the caller.
            Using comm As SqlCommand = NorthernApex.Datamember.GetCommand(con)
                ' The procedure name is resolved by GetStoredProcName from a new SoLinesByOrderID
                ' value, so a different procedure is chosen there, and any procedure used must
                ' return every column name read below.
                NorthernApex.Datamember.InitCommand(comm, GetStoredProcName(New PickingTypes.SoLinesByOrderID))
                ' AddWithValue infers the parameter type from the Integer argument, giving an int
                ' parameter; the order number is passed as given, with no check for zero or
                ' negative values.
                comm.Parameters.AddWithValue("@nSoOrdNumber", orderID)

                ' The reader is opened inside the command's Using, so it is closed first when both
                ' blocks end, including when an exception leaves them.
                Using DRCustomer As SqlDataReader = NorthernApex.Datamember.ExecuteReader(comm)

                    ' The list is created only after the reader has opened, so an order with no
                    ' rows gives an empty list rather than Nothing.
                    soLines = New List(Of tsoSOLine)

                    ' Each Read moves to the next row and returns False after the last; the list
                    ' keeps the row order the procedure returns, with no sorting or duplicate
                    ' check here.
                    While DRCustomer.Read()
                        ' A fresh object for each row keeps lines from sharing any nested object.
                        Dim newsoLine As New tsoSOLine

                        ' Inside this block and the nested ones, a member with a leading dot
                        ' belongs to the innermost With, so UpdateCounter, Status, SOLineKey and
                        ' UserFld1 refer to different objects depending on the block a statement
                        ' sits in.
                        With newsoLine

                            ' cSOLineKey is read again for SOLineDist.SOLineKey, which keeps the
                            ' distribution tied to its line within each row.
                            .SOLineKey = NothingToZeroGuid(GetGuid(DRCustomer("cSOLineKey")))
                            .CloseDate = NothingToZeroDate(GetDate(DRCustomer("dtSOLineClose")))
                            ' Every Int16 value in this method goes through NothingToZeroInt16
                            ' with 1 as the second argument, and every Integer through
                            ' NothingToZeroInt with 1, while most decimals use NothingToZeroDec
                            ' with no second argument.
                            .CmntOnly = NothingToZeroInt16(GetInt16(DRCustomer("cmntOnlySOLine")), 1)
                            .CommClassKey = NothingToZeroGuid(GetGuid(DRCustomer("cCommClassKey")))
                            .CommPlanKey = NothingToZeroGuid(GetGuid(DRCustomer("cCommPlanKey")))
                            .CustomBTOKit = NothingToZeroInt16(GetInt16(DRCustomer("cSOLineCustomBTOKit")), 1)
                            .CustQuoteLineKey = NothingToZeroGuid(GetGuid(DRCustomer("cCustQuoteLineKey")))
                            ' Strings come straight from GetString without a NothingToZero
                            ' wrapper, unlike the keys, dates and numbers around them.
                            .Description = GetString(DRCustomer("curSOLineDescText"))
                            .EstimateKey = NothingToZeroGuid(GetGuid(DRCustomer("cEstimateKey")))
                            .ExtCmnt = GetString(DRCustomer("curExtCmnt"))

                            ' cinclOnPackList is read again for Item.InclOnPackList, so the line
                            ' and its item get the same value here.
                            .InclOnPackList = NothingToZeroInt16(GetInt16(DRCustomer("cinclOnPackList")), 1)

                            .InclOnPickList = NothingToZeroInt16(GetInt16(DRCustomer("cinclonpicklist")), 1)
                            .ItemAliasKey = NothingToZeroGuid(GetGuid(DRCustomer("cItemAliasKey")))
                            .ItemKey = NothingToZeroGuid(GetGuid(DRCustomer("cItemKey")))
                            .OrigItemKey = NothingToZeroGuid(GetGuid(DRCustomer("corigitemkey")))
                            .POLineKey = NothingToZeroGuid(GetGuid(DRCustomer("cPOLineKey")))

                            .ReqCert = NothingToZeroInt16(GetInt16(DRCustomer("cReqCert")), 1)
                            .SalesPromotionID = GetString(DRCustomer("curSalesPromotionID"))
                            .SalesPromotionKey = NothingToZeroGuid(GetGuid(DRCustomer("cSalesPromotionKey")))
                            ' SOKey comes from the cSoOrdNumber column of each row, not from the
                            ' orderID argument.
                            .SOKey = NothingToZeroGuid(GetGuid(DRCustomer("cSoOrdNumber")))
                            .SOLineNo = GetString(DRCustomer("cSOLineNo"))
                            .Status = NothingToZeroInt16(GetInt16(DRCustomer("cSOLineStatus")), 1)
                            .STaxClassKey = NothingToZeroGuid(GetGuid(DRCustomer("cSTaxClassKey")))
                            .SystemPriceDetermination = NothingToZeroInt16(GetInt16(DRCustomer("csystempricedetermination")), 1)
                            ' The line's UnitMeasKey comes from cItemSalesUnitMeasKey, a different
                            ' column from the cUnitMeasKey used for UOM.UnitMeasKey, so the two
                            ' keys can differ.
                            .UnitMeasKey = NothingToZeroGuid(GetGuid(DRCustomer("cItemSalesUnitMeasKey")))
                            ' The three unit prices are read from separate columns, and none is
                            ' computed from another here.
                            .UnitPrice = NothingToZeroDec(GetDecimal(DRCustomer("cmoneySOUnitPrice")))
                            .UnitPriceFromSalesPromo = NothingToZeroDec(GetDecimal(DRCustomer("cmoneySOUnitPriceFromSales")))
                            .UnitPriceFromSchedule = NothingToZeroDec(GetDecimal(DRCustomer("cmoneySOUnitPriceFromSched")))
                            .UnitPriceOvrd = NothingToZeroInt16(GetInt16(DRCustomer("cSOUnitPriceOvrd")), 1)
                            ' iupdctr is read again for Item and UOM, and the reader's name lookup
                            ' returns the first column with that name, so all three receive the
                            ' same counter value.
                            .UpdateCounter = NothingToZeroInt(GetInt(DRCustomer("iupdctr")), 1)

                            ' The curgalIsPicked and curgalIDAutoPick columns are stored in the
                            ' line's UserFld1 and UserFld2, so code that reads those fields later
                            ' gets these values.
                            .UserFld1 = GetString(DRCustomer("curgalIsPicked"))

                            .UserFld2 = GetString(DRCustomer("curgalIDAutoPick"))

                            ' SOLineDist is not created here, unlike Item, ItemUOM and UOM below.
                            ' A new tsoSOLine must already hold one. Otherwise the first
                            ' assignment throws, and the catch returns Nothing.
                            With .SOLineDist

                                ' The distribution is filled from the same row as the line, so
                                ' each tsoSOLine holds exactly one distribution; data with several
                                ' distributions per line would arrive as several rows and become
                                ' several tsoSOLine objects.
                                .SOLineDistKey = NothingToZeroGuid(GetGuid(DRCustomer("cSoLineDistKey")))
                                .AcctRefKey = NothingToZeroGuid(GetGuid(DRCustomer("cAcctRefKey")))
                                .AmtInvcd = NothingToZeroDec(GetDecimal(DRCustomer("cmoneySoAmtInvcd")))
                                .BlnktSOLineDistKey = NothingToZeroGuid(GetGuid(DRCustomer("cBlnktSOLineDistKey")))
                                ' CreatePO is filled from the csoLineDistDeferedPO column; the
                                ' property and column names differ here, as they do for
                                ' ShipPriority and cinitialshippriority.
                                .CreatePO = NothingToZeroInt16(GetInt16(DRCustomer("csoLineDistDeferedPO")), 1)
                                .DeliveryMeth = NothingToZeroInt16(GetInt16(DRCustomer("cdeliveryMeth")), 1)
                                .ExtAmt = NothingToZeroDec(GetDecimal(DRCustomer("cmoneyExtAmt")))
                                .FOBKey = NothingToZeroGuid(GetGuid(DRCustomer("cFOBKey")))
                                .FreightAmt = NothingToZeroDec(GetDecimal(DRCustomer("cmoneyFreightAmt")))
                                .GLAcctKey = NothingToZeroGuid(GetGuid(DRCustomer("cGlAcctKey")))
                                .Hold = NothingToZeroInt16(GetInt16(DRCustomer("csoLineDistHold")), 1)
                                .HoldReason = GetString(DRCustomer("curHoldReason"))
                                .OrigOrdered = NothingToZeroDec(GetDecimal(DRCustomer("cmoneyOrigOrdered")))
                                .OrigPromiseDate = NothingToZeroDate(GetDate(DRCustomer("dOrigPromiseDate")))
                                .OrigWhseKey = NothingToZeroGuid(GetGuid(DRCustomer("cOrigWhseKey")))
                                .PromiseDate = NothingToZeroDate(GetDate(DRCustomer("dPromiseDate")))
                                .PurchVendAddrKey = NothingToZeroGuid(GetGuid(DRCustomer("cPurchVendAddrKey")))
                                ' The quantity fields are decimals read from cmoney-prefixed
                                ' columns, so fractional quantities are kept as returned.
                                .QtyInvcd = NothingToZeroDec(GetDecimal(DRCustomer("cmoneyQtyInvcd")))
                                .QtyOnBO = NothingToZeroDec(GetDecimal(DRCustomer("cmoneyQtyOnBO")))
                                .QtyOpenToShip = NothingToZeroDec(GetDecimal(DRCustomer("cmoneyQtyOpenToShip")))
                                .QtyOrd = NothingToZeroDec(GetDecimal(DRCustomer("cmoneyQtyOrd")))
                                .QtyRtrnCredit = NothingToZeroDec(GetDecimal(DRCustomer("cmoneyQtyRtrnCredit")))
                                .QtyRtrnReplacement = NothingToZeroDec(GetDecimal(DRCustomer("cmoneyQtyRtrnReplacement")))
                                .QtyShip = NothingToZeroDec(GetDecimal(DRCustomer("cmoneyqtyship")))
                                .RequestDate = NothingToZeroDate(GetDate(DRCustomer("dRequestDate")))
                                .ShipDate = NothingToZeroDate(GetDate(DRCustomer("dShipDate")))
                                .ShipMethKey = NothingToZeroGuid(GetGuid(DRCustomer("cShipMethKey")))
                                .ShipPriority = NothingToZeroInt16(GetInt16(DRCustomer("cinitialshippriority")), 1)
                                .ShipToAddrKey = NothingToZeroGuid(GetGuid(DRCustomer("cShipToAddrKey")))
                                .ShipToCustAddrKey = NothingToZeroGuid(GetGuid(DRCustomer("cShipToCustAddrKey")))
                                .ShipToCustAddrUpdateCntr = NothingToZeroInt(GetInt(DRCustomer("ishipToCustAddrUpdateCntr")), 1)
                                .ShipZoneKey = NothingToZeroGuid(GetGuid(DRCustomer("cShipZoneKey")))
                                .SOLineKey = NothingToZeroGuid(GetGuid(DRCustomer("cSOLineKey")))
                                ' The distribution status comes from csoLineDistStatus, separate
                                ' from the line's cSOLineStatus, so the two can differ.
                                .Status = NothingToZeroInt16(GetInt16(DRCustomer("csoLineDistStatus")), 1)
                                .STaxTranKey = NothingToZeroGuid(GetGuid(DRCustomer("cSTaxTranKey")))
                                .TradeDiscAmt = NothingToZeroDec(GetDecimal(DRCustomer("cmoneyTradeDiscAmt")))
                                ' TradeDiscPct is read as a decimal from an i-prefixed column and
                                ' stored without any scaling here.
                                .TradeDiscPct = NothingToZeroDec(GetDecimal(DRCustomer("itradeDiscPct")))
                                ' iUpdctr differs from iupdctr only in case; the reader's name
                                ' lookup falls back to a case-insensitive match, so unless the
                                ' result has a column spelled exactly this way, this resolves to
                                ' the same column as the line's counter.
                                .UpdateCounter = NothingToZeroInt(GetInt(DRCustomer("iUpdctr")), 1)
                                .VendKey = NothingToZeroGuid(GetGuid(DRCustomer("cVendKey")))
                                .WhseKey = NothingToZeroGuid(GetGuid(DRCustomer("cWhseKey")))

                            End With

                            ' A new timItem is made for every row, so two lines with the same item
                            ' hold separate objects with equal data, and changing one does not
                            ' change the other.
                            .Item = New timItem

                            With .Item
                                ' Item.ItemKey reads the same cItemKey column as the line's
                                ' ItemKey and ItemUOM.ItemKey, so all three agree within a row.
                                .ItemKey = NothingToZeroGuid(GetGuid(DRCustomer("cItemKey")))
                                .AdjQtyRoundMeth = NothingToZeroInt16(GetInt16(DRCustomer("CadjQtyRoundMeth")), 1)
                                .AllowCostOvrd = NothingToZeroInt16(GetInt16(DRCustomer("callowCostOvrd")), 1)
                                .AllowDecimalQty = NothingToZeroInt16(GetInt16(DRCustomer("callowDecimalQty")), 1)
                                .AllowDropShip = NothingToZeroInt16(GetInt16(DRCustomer("callowDropShip")), 1)
                                .AllowPriceOvrd = NothingToZeroInt16(GetInt16(DRCustomer("callowPriceOvrd")), 1)
                                .AllowRtrns = NothingToZeroInt16(GetInt16(DRCustomer("callowRtrns")), 1)
                                .AvailForSale = NothingToZeroInt16(GetInt16(DRCustomer("cavailForSale")), 1)
                                ' Item.CommClassKey reads the same cCommClassKey column as the
                                ' line's CommClassKey.
                                .CommClassKey = NothingToZeroGuid(GetGuid(DRCustomer("cCommClassKey")))
                                .CommodityCodeKey = NothingToZeroGuid(GetGuid(DRCustomer("cCommodityCodeKey")))
                                ' cCompanyID is read again for UOM.CompanyID, so the item and unit
                                ' of measure of one line share a company ID.
                                .CompanyID = GetString(DRCustomer("cCompanyID"))
                                .CreateDate = NothingToZeroDate(GetDate(DRCustomer("dtCreate")))
                                .CreateType = NothingToZeroInt16(GetInt16(DRCustomer("cCreateType")), 1)
                                .CreateUserID = GetString(DRCustomer("cCreateUserID"))
                                .COSAcctKey = NothingToZeroGuid(GetGuid(DRCustomer("cCOSAcctKey")))
                                .CRMItemID = GetString(DRCustomer("cCRMItemID"))
                                .DateEstab = NothingToZeroDate(GetDate(DRCustomer("dteEstab")))
                                .DfltSaleQty = NothingToZeroDec(GetDecimal(DRCustomer("cmoneyDfltSaleQty")))
                                .DfltWhseKey = NothingToZeroGuid(GetGuid(DRCustomer("cDfltWhseKey")))
                                .ExpAcctKey = NothingToZeroGuid(GetGuid(DRCustomer("cExpAcctKey")))
                                .FASAssetTemplate = GetString(DRCustomer("cFASAssetTemplate"))
                                .FreightClassKey = NothingToZeroGuid(GetGuid(DRCustomer("cFreightClassKey")))
                                .HazMat = NothingToZeroInt16(GetInt16(DRCustomer("chazMat")), 1)
                                .ImportLogKey = NothingToZeroGuid(GetGuid(DRCustomer("cImportLogKey")))
                                .InclOnPackList = NothingToZeroInt16(GetInt16(DRCustomer("cinclOnPackList")), 1)
                                .InternalLongDesc = NothingToZeroInt16(GetInt16(DRCustomer("cInternalLongDesc")), 1)
                                .IntrnlDeliveryReq = NothingToZeroInt16(GetInt16(DRCustomer("cIntrnlDeliveryReq")), 1)
                                .ItemClassKey = NothingToZeroGuid(GetGuid(DRCustomer("cItemClasskey")))
                                .ItemID = GetString(DRCustomer("cItemID"))
                                .ItemSubType = NothingToZeroInt16(GetInt16(DRCustomer("citemsubtype")), 1)
                                .ItemType = NothingToZeroInt16(GetInt16(DRCustomer("cItemType")), 1)
                                .MatchToleranceKey = NothingToZeroGuid(GetGuid(DRCustomer("cMatchToleranceKey")))
                                .MatSafetySheetKey = NothingToZeroGuid(GetGuid(DRCustomer("cMatSafetySheetKey")))
                                .MinFactorUnitMeasKey = NothingToZeroGuid(GetGuid(DRCustomer("cMinFactorUnitMeasKey")))
                                ' MinGrossProfitPct, like TargetMargin and RestockRate, is read as
                                ' a decimal from an i-prefixed column and stored without
                                ' conversion.
                                .MinGrossProfitPct = NothingToZeroDec(GetDecimal(DRCustomer("imingrossProfitPct")))
                                .MinSaleQty = NothingToZeroDec(GetDecimal(DRCustomer("cmoneyMinSaleQty")))
                                .PerUsageOrdLimit = NothingToZeroInt16(GetInt16(DRCustomer("cperUsageOrdLimit")), 1)

                                ' PriceSeq holds the value GetGuid returns for the cPriceSeqKey
                                ' column.
                                .PriceSeq = NothingToZeroGuid(GetGuid(DRCustomer("cPriceSeqKey")))
                                .PriceUnitMeasKey = NothingToZeroGuid(GetGuid(DRCustomer("cPriceUnitMeasKey")))
                                .ProdDetlLink = GetString(DRCustomer("curProdDetlLink"))
                                .ProdPriceGroupKey = NothingToZeroGuid(GetGuid(DRCustomer("cProdPriceGroupKey")))
                                .PurchProdLineKey = NothingToZeroGuid(GetGuid(DRCustomer("cPurchProdLineKey")))
                                .PurchUnitMeasKey = NothingToZeroGuid(GetGuid(DRCustomer("cPurchUnitMeasKey")))
                                .RcptReq = NothingToZeroInt16(GetInt16(DRCustomer("crcptreq")), 1)
                                .RcvgCmnt = GetString(DRCustomer("curRcvgComment"))
                                .RestockRate = NothingToZeroDec(GetDecimal(DRCustomer("imStockRate")))
                                .ReturnsAcctKey = NothingToZeroGuid(GetGuid(DRCustomer("cReturnsAcctKey")))
                                .SaleMultiple = NothingToZeroDec(GetDecimal(DRCustomer("cmoneySaleMultiple")))
                                .SalesAcctKey = NothingToZeroGuid(GetGuid(DRCustomer("cSalesAcctKey")))
                                .SalesProdLineKey = NothingToZeroGuid(GetGuid(DRCustomer("cSalesProdLineKey")))
                                .SalesUnitMeasKey = NothingToZeroGuid(GetGuid(DRCustomer("cSalesUnitMeasKey")))
                                .Seasonal = NothingToZeroInt16(GetInt16(DRCustomer("cSeasonal")), 1)
                                .SerialIncrement = GetString(DRCustomer("curSerialIncrement"))
                                .SerialMask = GetString(DRCustomer("curSerialMask"))
                                .ShelfLife = NothingToZeroInt16(GetInt16(DRCustomer("iShelfLife")), 1)
                                .Status = NothingToZeroInt16(GetInt16(DRCustomer("cItemStatus")), 1)
                                ' The item's STaxClassKey comes from cItemSTaxClassKey, separate
                                ' from the line's cSTaxClassKey, so a line can carry a different
                                ' tax class from its item.
                                .STaxClassKey = NothingToZeroGuid(GetGuid(DRCustomer("cItemSTaxClassKey")))
                                .StdPrice = NothingToZeroDec(GetDecimal(DRCustomer("cmoneyStdPrice")))
                                .StdUnitCost = NothingToZeroDec(GetDecimal(DRCustomer("cmoneyStdUnitCost")))
                                .StockUnitMeasKey = NothingToZeroGuid(GetGuid(DRCustomer("cStockUnitMeasKey")))
                                .SubjToTradeDisc = NothingToZeroInt16(GetInt16(DRCustomer("csubjToTradeDisc")), 1)
                                .SuccessorDate = NothingToZeroDate(GetDate(DRCustomer("dtSuccessDate")))
                                .SuccessorItemKey = NothingToZeroGuid(GetGuid(DRCustomer("cSuccessorItemKey")))
                                .TargetMargin = NothingToZeroDec(GetDecimal(DRCustomer("itargetMargin")))
                                .TrackMeth = NothingToZeroInt16(GetInt16(DRCustomer("cTrackMeth")), 1)
                                .UpdateCounter = NothingToZeroInt(GetInt(DRCustomer("iupdctr")), 1)
                                .UpdateDate = NothingToZeroDate(GetDate(DRCustomer("dtUpdate")))
                                .UpdateUserID = GetString(DRCustomer("cUpdateUserID"))
                                ' The item's six user fields come from curUserFld1 to curUserFld6,
                                ' not from the gal columns placed in the line's UserFld1 and
                                ' UserFld2.
                                .UserFld1 = GetString(DRCustomer("curUserFld1"))
                                .UserFld2 = GetString(DRCustomer("curUserFld2"))
                                .UserFld3 = GetString(DRCustomer("curUserFld3"))
                                .UserFld4 = GetString(DRCustomer("curUserFld4"))
                                .UserFld5 = GetString(DRCustomer("curUserFld5"))
                                .UserFld6 = GetString(DRCustomer("curUserFld6"))
                                .ValuationMeth = NothingToZeroInt16(GetInt16(DRCustomer("cValuationMeth")), 1)
                                .VendFamilyKey = NothingToZeroGuid(GetGuid(DRCustomer("cVendFamilyKey")))
                                .WarrantyDays = NothingToZeroInt16(GetInt16(DRCustomer("iwarrantyDays")), 1)
                                .WarrantyProvider = NothingToZeroInt16(GetInt16(DRCustomer("cWarrantyProvider")), 1)

                                ' ItemUOM sits under Item rather than under the line and is filled
                                ' from the same row, so each line's item carries exactly one
                                ' conversion, the one the procedure returned in that row.
                                .ItemUOM = New timItemUnitOfMeas

                                With .ItemUOM
                                    .ItemKey = NothingToZeroGuid(GetGuid(DRCustomer("cItemKey")))
                                    .TargetUnitMeasKey = NothingToZeroGuid(GetGuid(DRCustomer("cTargetUnitMeasKey")))
                                    ' ConversionFactor is read as a decimal, so fractional factors
                                    ' are kept; nothing here applies it to any quantity.
                                    .ConversionFactor = NothingToZeroDec(GetDecimal(DRCustomer("iconversionFactor")))
                                    .ConversionType = NothingToZeroInt16(GetInt16(DRCustomer("cConversionType")), 1)
                                    .IsSmallestUOM = NothingToZeroInt16(GetInt16(DRCustomer("cIsSmallestUOM")), 1)
                                    ' UnitVolume and UnitWeight use NothingToZeroDecimal with an
                                    ' explicit default, New Decimal(0, 0, 0, False, 10), which is
                                    ' zero carried with a scale of ten (0.0000000000); it compares
                                    ' equal to zero but keeps those ten places when turned into
                                    ' text.
                                    .UnitVolume = NothingToZeroDecimal(GetDecimal(DRCustomer("mUnitVolume")), New Decimal(0, 0, 0, False, 10))
                                    .UnitWeight = NothingToZeroDecimal(GetDecimal(DRCustomer("mUnitWeight")), New Decimal(0, 0, 0, False, 10))
                                    .UPC = GetString(DRCustomer("curUPC"))
                                    .UseForPurchases = NothingToZeroInt16(GetInt16(DRCustomer("cUseForPurchases")), 1)
                                    .UseForSales = NothingToZeroInt16(GetInt16(DRCustomer("cUseForSales")), 1)
                                    .UseStdConv = NothingToZeroInt16(GetInt16(DRCustomer("cUseStdConv")), 1)
                                End With

                            End With

                            ' The UOM object is built from cUnitMeasKey and related columns of the
                            ' same row, separately from ItemUOM and from the line's own
                            ' UnitMeasKey.
                            .UOM = New tciUnitMeasure

                            With .UOM
                                .UnitMeasKey = NothingToZeroGuid(GetGuid(DRCustomer("cUnitMeasKey")))
                                .Base = NothingToZeroInt16(GetInt16(DRCustomer("cbase")), 1)
                                .CompanyID = GetString(DRCustomer("cCompanyID"))
                                .MeasType = NothingToZeroInt16(GetInt16(DRCustomer("cmeasType")), 1)
                                .UnitMeasID = GetString(DRCustomer("cUnitMeasID"))
                                ' The same iupdctr value already stored on the line and the item
                                ' is stored here too.
                                .UpdateCounter = NothingToZeroInt(GetInt(DRCustomer("iupdctr")), 1)

                            End With

                        End With

                        ' A line is added only after all its nested objects are filled, so a
                        ' failed column read leaves that row out and sends control to the catch.
                        soLines.Add(newsoLine)

                    End While

                End Using ' DRCustomer

            End Using ' Comm


        Catch ex As Exception
            ' Any exception is logged and e-mailed here, not rethrown. Whether it happens before the
            ' reader opens or partway through the rows, Nothing is returned, never a partial list.
            Log(LogLevel.Error, "There was an exception during the call to the TalteTro_PrintShipper stored procedure: {0}", ex)
            ' EmailException runs inside the Catch and outside the Try, so if it throws, that
            ' exception leaves this method instead of Nothing being returned.
            EmailException()
            soLines = Nothing

        End Try

        ' The value is Nothing on failure, otherwise an empty or full list, as described above.
        Return soLines

    End Function

End Class
