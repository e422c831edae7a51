' Loads one customer record from the database into a tarCustomer object through GetCustomer, one
' of Form1's script utilities. The caller supplies the SqlConnection, which must already be open
' because ExecuteReader needs an open connection. The query text comes from ScriptGetCustomer and
' is filtered by the @CustKey parameter. Each column of the first returned row is copied onto the
' object, some through NothingIfNull and the rest through typed ZeroIfNull. If no row comes back
' or any error occurs, the result is Nothing, and errors are logged rather than thrown.
Imports System.ServiceModel
Imports System.Management
Imports System.Net.Mail
Imports System.Printing
Imports System.Deployment
Imports System.Deployment.Application
Imports System.Data.SqlClient

Imports RenleTro.Common

Imports RenleTro.Logger
Imports RenleTro.Mailer
Imports RenleTro.GalaxyTrack.FenvoVia.Core

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Script Utilities"

    ''' <summary>
    ''' Callers must check the result for Nothing. It is Nothing both when no row matches CustKey
    ''' and when anything in the try block throws, so the return value alone cannot tell these two
    ''' cases apart.
    ''' </summary>
    Private Function GetCustomer(ByVal SQLcon As SqlConnection, ByVal CustKey As Integer) As tarCustomer

        ' Starting at Nothing is what makes an empty result set return Nothing, because the With
        ' block below is then skipped.
        Dim cust As tarCustomer = Nothing

        Try

            ' The command is disposed when this block exits, including on an exception. The
            ' connection is not disposed, so it stays owned by the caller and open for further
            ' use.
            Using SQLcmd As SqlCommand = New SqlCommand(ScriptGetCustomer(), SQLcon)
                ' Passing CustKey as a parameter keeps the key out of the SQL text. AddWithValue
                ' infers the parameter's SQL type from the Integer argument.
                SQLcmd.Parameters.AddWithValue("@CustKey", CustKey)
                Using SQLreader = SQLcmd.ExecuteReader()
                    If SQLreader.HasRows Then
                        ' Only the first row is read. If the script returns several rows for one
                        ' key, the rest are ignored.
                        SQLreader.Read()
                        ' The object is assigned before any field is copied. A failure partway
                        ' through the block sets it back to Nothing in the catch.
                        cust = New tarCustomer
                        With cust
                            ' Each column is looked up by name. If a column is missing from the
                            ' script's result, the indexer throws, which sends control to the
                            ' catch and turns the whole result into Nothing.
                            .CustKey = ZeroIfNull(Of Integer)(SQLreader("CustKey"))
                            .ABANo = NothingIfNull(SQLreader("ABANo"))
                            .AllowCustRefund = ZeroIfNull(Of Integer)(SQLreader("AllowCustRefund"))
                            .AllowWriteOff = ZeroIfNull(Of Integer)(SQLreader("AllowWriteOff"))
                            .BillingType = ZeroIfNull(Of Integer)(SQLreader("BillingType"))
                            .BillToNationalAcctParent = ZeroIfNull(Of Integer)(SQLreader("BillToNationalAcctParent"))
                            .CompanyID = NothingIfNull(SQLreader("CompanyID"))
                            .ConsolidatedStatement = ZeroIfNull(Of Integer)(SQLreader("ConsolidatedStatement"))
                            ' Date columns go through ZeroIfNull typed as DateTime, so a null date
                            ' gets whatever that helper yields for DateTime rather than Nothing.
                            .CreateDate = ZeroIfNull(Of DateTime)(SQLreader("CreateDate"))
                            .CreateType = ZeroIfNull(Of Integer)(SQLreader("CreateType"))
                            .CreateUserID = NothingIfNull(SQLreader("CreateUserID"))
                            .CreditLimit = ZeroIfNull(Of Decimal)(SQLreader("CreditLimit"))
                            .CreditLimitAgeCat = ZeroIfNull(Of Integer)(SQLreader("CreditLimitAgeCat"))
                            .CreditLimitUsed = ZeroIfNull(Of Integer)(SQLreader("CreditLimitUsed"))
                            .CRMCustID = NothingIfNull(SQLreader("CRMCustID"))
                            .CurrExchSchdKey = ZeroIfNull(Of Integer)(SQLreader("CurrExchSchdKey"))
                            .CustClassKey = ZeroIfNull(Of Integer)(SQLreader("CustClassKey"))
                            .CustID = NothingIfNull(SQLreader("CustID"))
                            .CustName = NothingIfNull(SQLreader("CustName"))
                            .CustRefNo = NothingIfNull(SQLreader("CustRefNo"))
                            .DateEstab = ZeroIfNull(Of DateTime)(SQLreader("DateEstab"))
                            .DfltBillToAddrKey = ZeroIfNull(Of Integer)(SQLreader("DfltBillToAddrKey"))
                            .DfltItemKey = ZeroIfNull(Of Integer)(SQLreader("DfltItemKey"))
                            .DfltMaxUpCharge = ZeroIfNull(Of Decimal)(SQLreader("DfltMaxUpCharge"))
                            .DfltMaxUpChargeType = ZeroIfNull(Of Integer)(SQLreader("DfltMaxUpChargeType"))
                            .DfltSalesAcctKey = ZeroIfNull(Of Integer)(SQLreader("DfltSalesAcctKey"))
                            .DfltSalesReturnAcctKey = ZeroIfNull(Of Integer)(SQLreader("DfltSalesReturnAcctKey"))
                            .DfltShipToAddrKey = ZeroIfNull(Of Integer)(SQLreader("DfltShipToAddrKey"))
                            .FinChgFlatAmt = ZeroIfNull(Of Decimal)(SQLreader("FinChgFlatAmt"))
                            .FinChgPct = ZeroIfNull(Of Decimal)(SQLreader("FinChgPct"))
                            .Hold = ZeroIfNull(Of Integer)(SQLreader("Hold"))
                            .ImportLogKey = ZeroIfNull(Of Integer)(SQLreader("ImportLogKey"))
                            .NationalAcctLevelKey = ZeroIfNull(Of Integer)(SQLreader("NationalAcctLevelKey"))
                            .PmtByNationalAcctParent = ZeroIfNull(Of Integer)(SQLreader("PmtByNationalAcctParent"))
                            .PrimaryAddrKey = ZeroIfNull(Of Integer)(SQLreader("PrimaryAddrKey"))
                            .PrimaryCntctKey = ZeroIfNull(Of Integer)(SQLreader("PrimaryCntctKey"))
                            .PrintDunnMsg = ZeroIfNull(Of Integer)(SQLreader("PrintDunnMsg"))
                            .ReqCreditLimit = ZeroIfNull(Of Decimal)(SQLreader("ReqCreditLimit"))
                            .ReqPO = ZeroIfNull(Of Integer)(SQLreader("ReqPO"))
                            .RetntPct = ZeroIfNull(Of Decimal)(SQLreader("RetntPct"))
                            .SalesSourceKey = ZeroIfNull(Of Integer)(SQLreader("SalesSourceKey"))
                            .ShipPriority = ZeroIfNull(Of Integer)(SQLreader("ShipPriority"))
                            .Status = ZeroIfNull(Of Integer)(SQLreader("Status"))
                            .StdIndusCodeID = NothingIfNull(SQLreader("StdIndusCodeID"))
                            .StmtCycleKey = ZeroIfNull(Of Integer)(SQLreader("StmtCycleKey"))
                            .StmtFormKey = ZeroIfNull(Of Integer)(SQLreader("StmtFormKey"))
                            .TradeDiscPct = ZeroIfNull(Of Decimal)(SQLreader("TradeDiscPct"))
                            .UpdateCounter = ZeroIfNull(Of Integer)(SQLreader("UpdateCounter"))
                            .UpdateDate = ZeroIfNull(Of DateTime)(SQLreader("UpdateDate"))
                            .UpdateUserID = NothingIfNull(SQLreader("UpdateUserID"))
                            .UserFld1 = NothingIfNull(SQLreader("UserFld1"))
                            .UserFld2 = NothingIfNull(SQLreader("UserFld2"))
                            .UserFld3 = NothingIfNull(SQLreader("UserFld3"))
                            .UserFld4 = NothingIfNull(SQLreader("UserFld4"))
                            .VendKey = ZeroIfNull(Of Integer)(SQLreader("VendKey"))
                        End With
                    End If
                End Using
            End Using

        Catch ex As Exception
            ' The exception is passed to the logger along with the message and is not rethrown.
            ' Callers see only the Nothing result.
            Log.Write(LogLevel.Error, "Error getting Customer {0}.", ex)
            ' AppTimedResults.Log runs on the error path too, after the error entry has been
            ' written.
            AppTimedResults.Log()
            cust = Nothing
            ' Goes on to the Return below, handing back Nothing.
            Exit Try
        End Try

        ' Reached after a successful read, after an empty result and after the catch, with cust
        ' set accordingly in each case.
        Return cust

    End Function

#End Region

End Class
