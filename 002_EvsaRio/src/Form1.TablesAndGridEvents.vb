' Sets up the database schema and handles form and grid events. CreateTables creates the schema on
' the given connection, then checks a count from the details table against a constant and reports
' the outcome through its return value, a ByRef message and the log. Clicking a grid cell sends
' that row's file name to the printer. Leaving the form clears the audit toggle before reloading
' player data.
Imports System.ComponentModel
Imports DevExpress.XtraPrinting
Imports System.Data.SqlClient
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository
Imports RenleTro.GalaxyTrack.FenvoVia.Core
Imports RenleTro.Logger

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

#Region "Form Functions"
    Friend Shared Function CreateTables(ByVal cn As SqlConnection, Optional ByRef exceptionInfo As String = "") As Boolean
        Dim ok As Boolean = False

        Try
            CreateSchema(cn)

            ' COUNT over a column counts only its non-null values. The schema name comes from
            ' settings.
            Dim sqlSee As String = "SELECT COUNT(tbDetails) FROM [" + My.Settings.GalaxytrackSchemaName + "].[" + tblDetails + "]"
            Dim res As Integer
            res = CreateCommand(sqlSee, cn).ExecuteScalar()
            ' Success needs the count to equal VALUE_ADABAS exactly, so any other count returns
            ' False without raising an exception.
            ok = res = VALUE_ADABAS
        Catch ex As Exception
            ok = False
            ' The message is returned to the caller only through the ByRef argument.
            exceptionInfo = ex.Message

            ApplicationLogging.LogApplicationError(ex, LogLevel.ERROR, "Creating Schema ..{0}", ex.Message)
        End Try

        Return ok
    End Function

#End Region

    Private Sub dgIn_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' The file name is read from column 0 of the clicked row.
        Dim fiName As String = CStr(dgIn.Rows(e.RowIndex).Cells(0).Value)

        Printer.CopyToPrinter(fiName)
        bsIn.ResetCurrentItem()
    End Sub

    Private Sub Form1_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The audit toggle is cleared first, so setPlayerData runs with audit off.
        bbiAudit.Checked = False
        setPlayerData()
    End Sub

    Private Sub gridView1_Click(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    Private Sub dgSee_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            ' The Finally block makes base disposal run even if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
