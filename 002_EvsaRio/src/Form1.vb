' Runs a sales-order picking screen that loads order lines into a grid and counts scanned barcodes
' against them. On load it creates a BarcodeControl from the shared scanner aggregator, subscribes
' to its barcode and status events, then attaches and enables it; closing the form detaches it and
' unsubscribes. Scanner events may arrive off the UI thread, so both handlers re-post themselves
' with BeginInvoke before touching controls. Each accepted scan moves one unit from the
' open-to-ship column to the picked column of the matching row.
Imports NorthernApex
Imports NorthernApex.GalaxyTrack.UnitedOrtho.Core
Imports NorthernApex.Zebra.BarcodeEngine

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
	Inherits System.Windows.Forms.Form

	Private _barcodeControl As BarcodeControl
	Private _SalesOrderRec As SalesOrderRecord
	Private components As System.ComponentModel.IContainer

	Public Sub New()
		InitLogging()
		_SalesOrderRec = Nothing
		InitializeComponent()
	End Sub


	Protected Overrides Sub OnLoad(ByVal e As EventArgs)
		MyBase.OnLoad(e)
		Dim ExARCH As String = Nothing
		' A pointer size of 8 bytes means this process runs as 64-bit, while the OS value comes
		' from Environment, so a 32-bit process on a 64-bit OS logs x86 and x64.
		ExARCH = [Enum].GetName(GetType(ExecutionArch),
								If(IntPtr.Size = 8, ExecutionArch.x64, ExecutionArch.x86))
		Log(Logger.LogLevel.VERBOSE, "EXEC ARCH: {0}, OS ARCH: {1}", (ExARCH), [Enum].GetName(GetType(ExecutionArch), If(Environment.Is64BitOperatingSystem, ExecutionArch.x64, ExecutionArch.x86)))
		ManageScannerEventAggregator()
		lblScanStatus.Text = ""
		LogMessage(GetLogLevelText(Logger.LogLevel.VERBOSE))
		txtSalesOrderNo.Focus()
	End Sub
	Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
		MyBase.OnFormClosing(e)
		ReleaseScanner()
	End Sub

	Private Sub ManageScannerEventAggregator()
		' Releasing any earlier instance first keeps its handlers from firing alongside the new
		' one's.
		If _barcodeControl IsNot Nothing Then
			ReleaseScanner()
		End If
		_barcodeControl = New BarcodeControl(ScannerEventArbitrator.Instance.GetAggregator())
		AddHandler _barcodeControl.OnStatusChanged, AddressOf StatusChanged
		AddHandler _barcodeControl.OnRxBarcode, AddressOf HandleReceivedBarcode
		Call _barcodeControl.Attach()
		Call _barcodeControl.Enable()
	End Sub
	Private Sub ReleaseScanner()
		If _barcodeControl IsNot Nothing Then
			' Detaches before unhooking the handlers; the returned flag is not used.
			Dim detached As Boolean = _barcodeControl.Detach(0)
			RemoveHandler _barcodeControl.OnRxBarcode, AddressOf HandleReceivedBarcode
			RemoveHandler _barcodeControl.OnStatusChanged, AddressOf StatusChanged
			_barcodeControl = Nothing
		End If
	End Sub
	Private Sub HandleReceivedBarcode(sender As Object, data As String)

		' Re-posts the same sender and data to the UI thread and returns, so everything below runs
		' only on the UI thread.
		If InvokeRequired Then
			BeginInvoke(New BarcodeControl.RxBarcodeDelegate(AddressOf HandleReceivedBarcode), New Object() {sender, data})
			Return
		Else
			ResetUI()
		End If

		' Without a loaded order record, the scan only produces a warning.
		If _SalesOrderRec Is Nothing Then
			SetUserFeedback(lblScanStatus, "SalesOrder is not set yet.", Color.Black, Color.Yellow)

		Else
			' Short codes are left-padded to 12 characters before lookup, for example "12345"
			' becomes "000000012345".
			Dim foundRecordRow As DataGridViewRow = GetMatchingSalesOrderLineRowForProductInfo(data.PadLeft(12, "0"c))

			If foundRecordRow IsNot Nothing Then
				Dim qtytobeShipped As Integer = CInt(foundRecordRow.Cells(colSOLQtyOpenToShip.Name).Value)
				Dim qty_picked As Integer = CInt(foundRecordRow.Cells(colQtyPicked.Name).Value)
				' A row with nothing left open is left unchanged, so extra scans cannot push the
				' count below zero.
				If qtytobeShipped <= 0 Then
					SetUserFeedback(lblScanStatus, String.Format("Scanned {0}, it is complete!, ", CStr(foundRecordRow.Cells(colSOLItemID.Name).Value)), Color.Black, Color.Yellow)
				Else
					qtytobeShipped -= 1
					qty_picked += 1

					txtItemID.Text = data
					foundRecordRow.Cells(colSOLQtyOpenToShip.Name).Value = qtytobeShipped
					foundRecordRow.Cells(colQtyPicked.Name).Value = qty_picked


					' Example: open 1 and picked 2 become open 0 and picked 3, so the row turns
					' green.
					If qtytobeShipped = 0 Then
						' Sales Order for this item is entirely filled
						foundRecordRow.DefaultCellStyle.BackColor = Color.Green
					End If
					SetUserFeedback(lblScanStatus, String.Format("Scanned {0}", CStr(foundRecordRow.Cells(colSOLItemID.Name).Value)), Color.Black, Color.White)
				End If

			Else
				SetUserFeedback(lblScanStatus, "Specified Product was not found in Sales Order Lines.", Color.Black, Color.Yellow)
			End If
		End If
	End Sub

	''' <summary>
	''' Only marshals the status event to the UI thread; no action is taken with the flags.
	''' </summary>
	Private Sub StatusChanged(sender As Object, scanningActive As Boolean, sounderActive As Boolean)
		If InvokeRequired Then
			BeginInvoke(New BarcodeControl.StatusChangedDelegate(AddressOf StatusChanged), New Object() {sender, scanningActive, sounderActive})
		End If

	End Sub


	''' <summary>
	''' clears UI and resets things to a known state.
	''' </summary>
	Private Sub ResetUI()
		SetUserFeedback(lblScanStatus, Nothing, Color.Black, Color.White)
	End Sub

	Private Sub SetUserFeedback(statusLabel As Label, message As String, textColor As Color, backgroundColor As Color)
		statusLabel.Text = message
		statusLabel.ForeColor = textColor
		statusLabel.BackColor = backgroundColor
		' The timer is enabled on every call, including the blank reset done by ResetUI.
		tmrScanStatus.Enabled = True
	End Sub

	Private Sub btnLookupSO_Click(ByVal sender As Object, ByVal e As EventArgs)

		RichTextBox1.Text = Nothing
		ResetUI()
		' The grid is emptied before loading, so a failed lookup leaves no stale lines.
		dgvSalesOrderLines.Rows.Clear()
		Dim salesorder As List(Of SalesOrderRecord) = Nothing
		' The list starts as Nothing and is iterated only when the lookup returns True.
		If SalesOrderCSVFile_GetMatchingRecords(salesorder) Then
			For Each rec As SalesOrderRecord In salesorder
				RichTextBox1.Text &= rec.ItemID & vbLf
				dgvSalesOrderLines.Rows.Add(rec.ToRowValues())
			Next
		Else
			SetUserFeedback(lblScanStatus, "SalesOrder with that number was not found or could not be loaded.", Color.Black, Color.Yellow)
			RichTextBox1.Text = "No records found."
		End If

	End Sub


End Class
