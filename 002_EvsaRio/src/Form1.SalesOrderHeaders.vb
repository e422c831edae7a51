' Reads sales order headers from SQL Server and turns each result row into a SalesOrderRecord that
' pairs an order object with its customer object. Both objects are filled from the same row, so
' the query has to return order and customer columns together. Records are appended to a list the
' caller supplies, and the Boolean result tells the caller whether the whole read finished.
' Failures are logged here and are not thrown to the caller.
Imports System.Data.SqlClient

Imports EvsaRio.Enums

Imports RenleTro
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraBars
Imports RenleTro.Zebra

Imports RenleTro.GalaxyTrack.FenvoVia.Core
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Repository
Imports Westwind.Utilities


Partial Public Class Form1
    Inherits Form


    ''' <summary>
    ''' Runs the header query on the given connection and appends one SalesOrderRecord per row to
    ''' lstHeaders. The connection must already be open, because ExecuteReader fails on a closed
    ''' one. The list is never cleared, so entries already in it stay, and calling this twice with
    ''' the same list adds every order again. Returns True only when every row was read and copied,
    ''' and False after any exception.
    ''' </summary>
    Private Function sqlGetSalesOrder(sqlx As SqlConnection, lstHeaders As List(Of SalesOrderRecord)) As Boolean

        ' The Try covers creating the command, running it and every column read, so a bad value in
        ' any row sends control to the Catch below.
        Try
            ' The nested Using blocks dispose the reader first and then the command. They also run
            ' when an exception leaves early, before the Catch handler executes.
            Using sqlCmdHeader As SqlCommand = sqlx.CreateCommand
                ' A fresh tsoSalesOrder is created only to get its SelectQuery text. That query
                ' must return every column name read below in one row, both the order columns and
                ' the customer columns.
                sqlCmdHeader.CommandText = (New tsoSalesOrder).SelectQuery

                ' The reader is forward-only, so each row's values must be copied out before the
                ' next Read moves past them.
                Using readerHeader As SqlDataReader = sqlCmdHeader.ExecuteReader
                    ' Each Read moves to the next row and returns False after the last one. If the
                    ' query returns no rows, the loop body never runs and the method returns True
                    ' with lstHeaders unchanged.
                    Do While readerHeader.Read
                        ' A new record and a new order object are made for every row, so records
                        ' in the list never share an order instance.
                        Dim toSO = New SalesOrderRecord
                        toSO.SO = New tsoSalesOrder

                        ' Each column is fetched by name as an Object and converted to the
                        ' property's type when assigned. A column name missing from the result, or
                        ' a value that cannot convert, raises an exception and stops the whole
                        ' read.
                        With toSO.SO
                            .SOKey = readerHeader("SOKey")
                            .AckDate = readerHeader("AckDate")
                            .BillToAddrKey = readerHeader("BillToAddrKey")
                            .BillToCustAddrKey = readerHeader("BillToCustAddrKey")
                            .BlnktRelNo = readerHeader("BlnktRelNo")
                            .BlnktSOKey = readerHeader("BlnktSOKey")
                            .ChngOrdDate = readerHeader("ChngOrdDate")
                            .ChngOrdNo = readerHeader("ChngOrdNo")
                            .ChngReason = readerHeader("ChngReason")
                            .ChngUserID = readerHeader("ChngUserID")
                            .CloseDate = readerHeader("CloseDate")
                            .CntctKey = readerHeader("CntctKey")
                            .CompanyID = readerHeader("CompanyID")
                            .ConfirmNo = readerHeader("ConfirmNo")
                            .CreateDate = readerHeader("CreateDate")
                            .CreateType = readerHeader("CreateType")
                            .CreateUserID = readerHeader("CreateUserID")
                            .CreditApprovedAmt = readerHeader("CreditApprovedAmt")
                            .CreditAuthUserID = readerHeader("CreditAuthUserID")
                            .CrHold = readerHeader("CrHold")
                            .CRMOpportunityID = readerHeader("CRMOpportunityID")
                            .CurrExchRate = readerHeader("CurrExchRate")
                            .CurrExchSchdKey = readerHeader("CurrExchSchdKey")
                            .CurrID = readerHeader("CurrID")
                            .CustClassKey = readerHeader("CustClassKey")
                            .CustKey = readerHeader("CustKey")
                            .CustPONo = readerHeader("CustPONo")
                            .custquotekey = readerHeader("CustQuoteKey")
                            .DfltAcctRefKey = readerHeader("DfltAcctRefKey")
                            .DfltCommPlanKey = readerHeader("DfltCommPlanKey")
                            .DfltCreatePO = readerHeader("DfltCreatePO")
                            .DfltDeliveryMeth = readerHeader("DfltDeliveryMeth")
                            .DfltFOBKey = readerHeader("DfltFOBKey")
                            .DfltPromDate = readerHeader("DfltPromDate")
                            .DfltPurchVAddrKey = readerHeader("DfltPurchVAddrKey")
                            .DfltRequestDate = readerHeader("DfltRequestDate")
                            .DfltShipDate = readerHeader("DfltShipDate")
                            .DfltShipMethkey = readerHeader("DfltShipMethKey")
                            .DfltShipPriority = readerHeader("DfltShipPriority")
                            .DfltShipToAddrKey = readerHeader("DfltShipToAddrKey")
                            .DfltShipToCAddrKey = readerHeader("DfltShipToCAddrKey")
                            .DfltShipZoneKey = readerHeader("DfltShipZoneKey")
                            .DfltVendKey = readerHeader("DfltVendKey")
                            .DfltWhseKey = readerHeader("DfltWhseKey")
                            .Expiration = readerHeader("Expiration")
                            .FixedCurrExchRate = readerHeader("FixedCurrExchRate")
                            .FreightAmt = readerHeader("FreightAmt")
                            .FreightMethod = readerHeader("FreightMethod")
                            .Hold = readerHeader("Hold")
                            .HoldReason = readerHeader("HoldReason")
                            .ImportLogKey = readerHeader("ImportLogKey")
                            .NextLineNo = readerHeader("NextLineNo")
                            .OpenAmt = readerHeader("OpenAmt")
                            .OpenAmtHC = readerHeader("OpenAmtHC")
                            .PmtTermsKey = readerHeader("PmtTermsKey")
                            .PrimarySperKey = readerHeader("PrimarySperKey")
                            .QuoteFormKey = readerHeader("QuoteFormKey")
                            .RecurSOKey = readerHeader("RecurSOKey")
                            .RequireSOAck = readerHeader("RequireSOAck")
                            .SalesAmt = readerHeader("SalesAmt")
                            .SalesAmtHC = readerHeader("SalesAmtHC")
                            .SalesSourceKey = readerHeader("SalesSourceKey")
                            .SOAckFormKey = readerHeader("SOAckFormKey")
                            .Status = readerHeader("Status")
                            .STaxAmt = readerHeader("STaxAmt")
                            .STaxCalc = readerHeader("STaxCalc")
                            .STaxTranKey = readerHeader("STaxTranKey")
                            .TradeDiscAmt = readerHeader("TradeDiscAmt")
                            .TranAmt = readerHeader("TranAmt")
                            .TranAmtHC = readerHeader("TranAmtHC")
                            .TranCmnt = readerHeader("TranCmnt")
                            .TranDate = readerHeader("TranDate")
                            .TranID = readerHeader("TranID")
                            .TranNo = readerHeader("TranNo")
                            .TranNoChngOrd = readerHeader("TranNoChngOrd")
                            .TranNoRel = readerHeader("TranNoRel")
                            .TranNoRelChngOrd = readerHeader("TranNoRelChngOrd")
                            .TranType = readerHeader("TranType")
                            .UpdateCounter = readerHeader("UpdateCounter")
                            .UpdateDate = readerHeader("UpdateDate")
                            .UpdateUserID = readerHeader("UpdateUserID")
                            .UserFld1 = readerHeader("UserFld1")
                            .UserFld2 = readerHeader("UserFld2")
                            .UserFld3 = readerHeader("UserFld3")
                            .UserFld4 = readerHeader("UserFld4")

                        End With

                        ' The customer is built from the same row as the order, not from a
                        ' separate query. Columns that both objects read by the same name
                        ' (CompanyID, CreateDate, Status, Hold, UpdateCounter, UserFld1 to
                        ' UserFld4 and others) therefore give the customer exactly the values the
                        ' order received.
                        toSO.Customer = New tarCustomer
                        With toSO.Customer
                            ' Reading CustKey again means the customer key always equals the
                            ' order's CustKey within a record. For example, a row with CustKey 42
                            ' produces an order and a customer that both hold 42.
                            .CustKey = readerHeader("CustKey")
                            .ABANo = readerHeader("ABANo")
                            .AllowCustRefund = readerHeader("AllowCustRefund")
                            .AllowWriteOff = readerHeader("AllowWriteOff")
                            .BillingType = readerHeader("BillingType")
                            .BillToNationalAcctParent = readerHeader("BillToNationalAcctParent")
                            .CompanyID = readerHeader("CompanyID")
                            .ConsolidatedStatement = readerHeader("ConsolidatedStatement")
                            .CreateDate = readerHeader("CreateDate")
                            .CreateType = readerHeader("CreateType")
                            .CreateUserID = readerHeader("CreateUserID")
                            .CreditLimit = readerHeader("CreditLimit")
                            .CreditLimitAgeCat = readerHeader("CreditLimitAgeCat")
                            .CreditLimitUsed = readerHeader("CreditLimitUsed")
                            .CRMCustID = readerHeader("CRMCustID")
                            .CurrExchSchdKey = readerHeader("CurrExchSchdKey")
                            .CustClassKey = readerHeader("CustClassKey")
                            .custid = readerHeader("CustID")
                            .CustName = readerHeader("CustName")
                            .CustRefNo = readerHeader("CustRefNo")
                            .DateEstab = readerHeader("DateEstab")
                            .DfltBillToAddrKey = readerHeader("DfltBillToAddrKey")
                            .DfltItemKey = readerHeader("DfltItemKey")
                            .DfltMaxUpCharge = readerHeader("DfltMaxUpCharge")
                            .DfltMaxUpChargeType = readerHeader("DfltMaxUpChargeType")
                            .DfltSalesAcctKey = readerHeader("DfltSalesAcctKey")
                            .DfltSalesReturnAcctKey = readerHeader("DfltSalesReturnAcctKey")
                            .DfltShipToAddrKey = readerHeader("DfltShipToAddrKey")
                            .FinChgFlatAmt = readerHeader("FinChgFlatAmt")
                            .FinChgPct = readerHeader("FinChgPct")
                            .Hold = readerHeader("Hold")
                            .ImportLogKey = readerHeader("ImportLogKey")
                            .NationalAcctLevelKey = readerHeader("NationalAcctLevelKey")
                            .PmtByNationalAcctParent = readerHeader("PmtByNationalAcctParent")
                            .PrimaryAddrKey = readerHeader("PrimaryAddrKey")
                            .PrimaryCntctKey = readerHeader("PrimaryCntctKey")
                            .PrintDunnMsg = readerHeader("PrintDunnMsg")
                            .ReqCreditLimit = readerHeader("ReqCreditLimit")
                            .ReqPO = readerHeader("ReqPO")
                            .RetntPct = readerHeader("RetntPct")
                            .SalesSourceKey = readerHeader("SalesSourceKey")
                            .ShipPriority = readerHeader("ShipPriority")
                            ' This reads the same Status column already copied into the order, so
                            ' the customer's Status is identical to the order's, not a separately
                            ' selected customer value.
                            .Status = readerHeader("Status")
                            .StdIndusCodeID = readerHeader("StdIndusCodeID")
                            .StmtCycleKey = readerHeader("StmtCycleKey")
                            .StmtFormKey = readerHeader("StmtFormKey")
                            .TradeDiscPct = readerHeader("TradeDiscPct")
                            ' UpdateCounter, UpdateDate and UpdateUserID likewise repeat the
                            ' order's values, so they cannot tell a caller when the customer row
                            ' itself last changed.
                            .UpdateCounter = readerHeader("UpdateCounter")
                            .UpdateDate = readerHeader("UpdateDate")
                            .UpdateUserID = readerHeader("UpdateUserID")
                            .UserFld1 = readerHeader("UserFld1")
                            .UserFld2 = readerHeader("UserFld2")
                            .UserFld3 = readerHeader("UserFld3")
                            .UserFld4 = readerHeader("UserFld4")
                            .VendKey = readerHeader("VendKey")
                        End With

                        ' The record is added only after both the order and the customer are fully
                        ' populated, so a row that fails partway is never added. Rows added before
                        ' that failure stay in the list.
                        lstHeaders.Add(toSO)
                    Loop
                End Using
            End Using

            ' Reached only after the loop has finished and both the reader and the command have
            ' been disposed.
            Return True

        Catch ex As Exception
            ' The exception is logged at error level and not rethrown. Callers must check the
            ' return value to learn that the read failed.
            Enterprise.Log(Logger.LogLevel.Error, "", ex)
            ' On False, lstHeaders may still hold the records added before the failing row. For
            ' example, if the third row fails, the first two records remain, so the caller should
            ' not treat the list as complete.
            Return False
        End Try


    End Function

End Class
