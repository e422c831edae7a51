' Loads one sales order from SQL Server into a tsoSalesOrder by running a stored procedure keyed
' on the order number and copying each column of the first result row into the matching property.
' The caller supplies the connection, and the method creates the command, reader and object
' itself. Column positions come from tsoSalesOrder.Fld, so that numbering has to follow the
' procedure's result column order. The method returns Nothing both when no row comes back and when
' any step throws; a throw is also logged.
Imports System.Data.SqlClient
Imports System.Management
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports Westwind.Utilities
Imports RenleTro

Imports RenleTro.GalaxyTrack.FenvoVia.Core

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Data Mapping"

    ''' <summary>
    ''' A Nothing result means either "no row for SONbr" or "something failed", and the caller
    ''' cannot tell which without the error log. Nothing in this method opens or closes cn directly,
    ''' so its state and lifetime stay with the caller.
    ''' </summary>
    Private Function MapSalesOrder(ByVal cn As SqlConnection, ByVal SONbr As String) As tsoSalesOrder
        Dim obj As tsoSalesOrder = Nothing
        Try
            ' With nested Using blocks the reader is disposed first and then the command, and both
            ' are disposed even when a read throws and control jumps to the Catch.
            Using cmd As SqlCommand = CreateCommand(cn)
                ' VB identifiers are case-insensitive, so usp.SelectTsoSalesOrderBySoNbr here and
                ' usp.SelectTSOSalesOrderBySoNbr on the next line refer to the same member.
                AddStoredProcedure(cmd, usp.SelectTsoSalesOrderBySoNbr)
                ' The order number goes to GetSqlParameter together with the command's parameter
                ' properties and the SonBr entry of the same procedure definition.
                Dim parmSalesOrder As SqlParameter = GetSqlParameter(GetParameterProperties(cmd), usp.SelectTSOSalesOrderBySoNbr.Param.SonBr, SONbr)
                Using dr As SqlDataReader = GetDataReader(cmd)
                    ' Only the first row is mapped, and any further rows for the same SONbr are
                    ' left unread. With no row at all, obj stays Nothing.
                    If (SqlReadNextRow(dr) = True) Then
                        ' obj is set before any column is read. If a read below throws, the catch
                        ' sets it back to Nothing, so the caller never gets a partly filled object.
                        obj = New tsoSalesOrder
                        With obj
                            ' Each Fld value is passed as a column ordinal, because the reader's
                            ' typed getters take an integer position. A shifted column therefore
                            ' either throws InvalidCastException or silently reads a neighbour of
                            ' the same type. Direct getters such as GetInt32 throw on a database
                            ' NULL, which sends the whole order to the Catch.
                            .SOKey = dr.GetInt32(tsoSalesOrder.Fld.SOKey)
                            ' Dates, strings and the exchange rate go through the Sql* helpers
                            ' instead of the reader's own getters. Moving a column that can hold
                            ' NULL to a direct getter would make every order with NULL in that
                            ' column fail to load.
                            .AckDate = SqlGetDateTime(dr, tsoSalesOrder.Fld.AckDate)
                            .BillToAddrKey = dr.GetInt32(tsoSalesOrder.Fld.BillToAddrKey)
                            .BillToCustAddrKey = dr.GetInt32(tsoSalesOrder.Fld.BillToCustAddrKey)
                            ' SqlDataReader's typed getters do no conversion, so GetInt16 needs a
                            ' smallint column and throws on an int column. The property, the
                            ' getter and the column type must therefore change together.
                            .BlnktRelNo = dr.GetInt16(tsoSalesOrder.Fld.BlnktRelNo)
                            .BlnktSOKey = dr.GetInt32(tsoSalesOrder.Fld.BlnktSOKey)
                            .ChngOrdDate = SqlGetDateTime(dr, tsoSalesOrder.Fld.ChngOrdDate)
                            .ChngOrdNo = dr.GetInt16(tsoSalesOrder.Fld.ChngOrdNo)
                            .ChngReason = SqlGetString(dr, tsoSalesOrder.Fld.ChngReason)
                            .ChngUserID = SqlGetString(dr, tsoSalesOrder.Fld.ChngUserID)
                            .CloseDate = SqlGetDateTime(dr, tsoSalesOrder.Fld.CloseDate)
                            .CntctKey = dr.GetInt32(tsoSalesOrder.Fld.CntctKey)
                            .CompanyID = SqlGetString(dr, tsoSalesOrder.Fld.CompanyID)
                            .ConfirmNo = SqlGetString(dr, tsoSalesOrder.Fld.ConfirmNo)
                            .CreateDate = SqlGetDateTime(dr, tsoSalesOrder.Fld.CreateDate)
                            .CreateType = dr.GetInt16(tsoSalesOrder.Fld.CreateType)
                            .CreateUserID = SqlGetString(dr, tsoSalesOrder.Fld.CreateUserID)
                            .CreditApprovedAmt = dr.GetDecimal(tsoSalesOrder.Fld.CreditApprovedAmt)
                            .CreditAuthUserID = SqlGetString(dr, tsoSalesOrder.Fld.CreditAuthUserID)
                            .CrHold = dr.GetInt16(tsoSalesOrder.Fld.CrHold)
                            .CRMOpportunityID = SqlGetString(dr, tsoSalesOrder.Fld.CRMOpportunityID)
                            ' CurrExchRate is the only decimal read through SqlGetNullableDecimal.
                            ' Every other amount uses GetDecimal directly, so those columns must
                            ' be non-NULL for the order to load.
                            .CurrExchRate = SqlGetNullableDecimal(dr, tsoSalesOrder.Fld.CurrExchRate)
                            .CurrExchSchdKey = dr.GetInt32(tsoSalesOrder.Fld.CurrExchSchdKey)
                            .CurrID = SqlGetString(dr, tsoSalesOrder.Fld.CurrID)
                            .CustClassKey = dr.GetInt32(tsoSalesOrder.Fld.CustClassKey)
                            .CustKey = dr.GetInt32(tsoSalesOrder.Fld.CustKey)
                            .CustPONo = SqlGetString(dr, tsoSalesOrder.Fld.CustPONo)
                            .CustQuoteKey = dr.GetInt32(tsoSalesOrder.Fld.CustQuoteKey)
                            .DfltAcctRefKey = dr.GetInt32(tsoSalesOrder.Fld.DfltAcctRefKey)
                            .DfltCommPlanKey = dr.GetInt32(tsoSalesOrder.Fld.DfltCommPlanKey)
                            .DfltCreatePO = dr.GetInt16(tsoSalesOrder.Fld.DfltCreatePO)
                            .DfltDeliveryMeth = dr.GetInt16(tsoSalesOrder.Fld.DfltDeliveryMeth)
                            .DfltFOBKey = dr.GetInt32(tsoSalesOrder.Fld.DfltFOBKey)
                            .DfltPromDate = SqlGetDateTime(dr, tsoSalesOrder.Fld.DfltPromDate)
                            .DfltPurchVAddrKey = dr.GetInt32(tsoSalesOrder.Fld.DfltPurchVAddrKey)
                            .DfltRequestDate = SqlGetDateTime(dr, tsoSalesOrder.Fld.DfltRequestDate)
                            .DfltShipDate = SqlGetDateTime(dr, tsoSalesOrder.Fld.DfltShipDate)
                            .DfltShipMethKey = dr.GetInt32(tsoSalesOrder.Fld.DfltShipMethKey)
                            .DfltShipPriority = dr.GetInt16(tsoSalesOrder.Fld.DfltShipPriority)
                            .DfltShipToAddrKey = dr.GetInt32(tsoSalesOrder.Fld.DfltShipToAddrKey)
                            .DfltShipToCAddrKey = dr.GetInt32(tsoSalesOrder.Fld.DfltShipToCAddrKey)
                            .DfltShipZoneKey = dr.GetInt32(tsoSalesOrder.Fld.DfltShipZoneKey)
                            .DfltVendKey = dr.GetInt32(tsoSalesOrder.Fld.DfltVendKey)
                            .DfltWhseKey = dr.GetInt32(tsoSalesOrder.Fld.DfltWhseKey)
                            .Expiration = SqlGetDateTime(dr, tsoSalesOrder.Fld.Expiration)
                            .FixedCurrExchRate = dr.GetInt16(tsoSalesOrder.Fld.FixedCurrExchRate)
                            .FreightAmt = dr.GetDecimal(tsoSalesOrder.Fld.FreightAmt)
                            .FreightMethod = dr.GetInt16(tsoSalesOrder.Fld.FreightMethod)
                            .Hold = dr.GetInt16(tsoSalesOrder.Fld.Hold)
                            .HoldReason = SqlGetString(dr, tsoSalesOrder.Fld.HoldReason)
                            .ImportLogKey = dr.GetInt32(tsoSalesOrder.Fld.ImportLogKey)
                            .NextLineNo = dr.GetInt32(tsoSalesOrder.Fld.NextLineNo)
                            .OpenAmt = dr.GetDecimal(tsoSalesOrder.Fld.OpenAmt)
                            .OpenAmtHC = dr.GetDecimal(tsoSalesOrder.Fld.OpenAmtHC)
                            .PmtTermsKey = dr.GetInt32(tsoSalesOrder.Fld.PmtTermsKey)
                            .PrimarySperKey = dr.GetInt32(tsoSalesOrder.Fld.PrimarySperKey)
                            .QuoteFormKey = dr.GetInt32(tsoSalesOrder.Fld.QuoteFormKey)
                            .RecurSOKey = dr.GetInt32(tsoSalesOrder.Fld.RecurSOKey)
                            .RequireSOAck = dr.GetInt16(tsoSalesOrder.Fld.RequireSOAck)
                            .SalesAmt = dr.GetDecimal(tsoSalesOrder.Fld.SalesAmt)
                            .SalesAmtHC = dr.GetDecimal(tsoSalesOrder.Fld.SalesAmtHC)
                            .SalesSourceKey = dr.GetInt32(tsoSalesOrder.Fld.SalesSourceKey)
                            .SOAckFormKey = dr.GetInt32(tsoSalesOrder.Fld.SOAckFormKey)
                            .Status = dr.GetInt16(tsoSalesOrder.Fld.Status)
                            .STaxAmt = dr.GetDecimal(tsoSalesOrder.Fld.STaxAmt)
                            .STaxCalc = dr.GetInt16(tsoSalesOrder.Fld.STaxCalc)
                            .STaxTranKey = dr.GetInt32(tsoSalesOrder.Fld.STaxTranKey)
                            .TradeDiscAmt = dr.GetDecimal(tsoSalesOrder.Fld.TradeDiscAmt)
                            .TranAmt = dr.GetDecimal(tsoSalesOrder.Fld.TranAmt)
                            .TranAmtHC = dr.GetDecimal(tsoSalesOrder.Fld.TranAmtHC)
                            .TranCmnt = SqlGetString(dr, tsoSalesOrder.Fld.TranCmnt)
                            .TranDate = SqlGetDateTime(dr, tsoSalesOrder.Fld.TranDate)
                            .TranID = SqlGetString(dr, tsoSalesOrder.Fld.TranID)
                            .TranNo = SqlGetString(dr, tsoSalesOrder.Fld.TranNo)
                            .TranNoChngOrd = SqlGetString(dr, tsoSalesOrder.Fld.TranNoChngOrd)
                            .TranNoRel = SqlGetString(dr, tsoSalesOrder.Fld.TranNoRel)
                            .TranNoRelChngOrd = SqlGetString(dr, tsoSalesOrder.Fld.TranNoRelChngOrd)
                            ' TranType is read as a 32-bit integer, unlike CreateType and Status,
                            ' which use GetInt16.
                            .TranType = dr.GetInt32(tsoSalesOrder.Fld.TranType)
                            .UpdateCounter = dr.GetInt32(tsoSalesOrder.Fld.UpdateCounter)
                            .UpdateDate = SqlGetDateTime(dr, tsoSalesOrder.Fld.UpdateDate)
                            .UpdateUserID = SqlGetString(dr, tsoSalesOrder.Fld.UpdateUserID)
                            .UserFld1 = SqlGetString(dr, tsoSalesOrder.Fld.UserFld1)
                            .UserFld2 = SqlGetString(dr, tsoSalesOrder.Fld.UserFld2)
                            .UserFld3 = SqlGetString(dr, tsoSalesOrder.Fld.UserFld3)
                            .UserFld4 = SqlGetString(dr, tsoSalesOrder.Fld.UserFld4)
                        End With
                    End If
                End Using
            End Using
        Catch ex As Exception
            ' Any failure, including a NULL or type mismatch in a single column, ends up here, so
            ' the log entry is the only trace of why the order came back empty.
            Log(Logger.LogLevel.Error, "MapSalesOrder Error: {0}", ex)
            Log.CloseAndFlush()
            obj = Nothing
        End Try
        ' obj here is either the fully mapped order or Nothing, whether from an empty result or
        ' from the Catch.
        Return obj
    End Function

#End Region

End Class
