' Handles detail-grid and vendor-display events, keeping grid row headers numbered, locking rows
' past the 80th, and refreshing the 1099 and use-tax flags whenever the vendor changes.
Imports System.Data.SqlClient
Imports QSSNETBASE
Imports QSSNETDATA
Imports QSSSYSTEM.utility
Imports TELTANORNetShared.Utilities
Imports QSSSYSTEM.GUI.Controls


Imports TELTANORSystem.Integrations

Partial Public Class frmWARAPH
    Inherits System.Windows.Forms.Form
    Implements IDataForm

#Region "Delegates"
    Private Delegate Sub UpdateAcctClassClipText(clipText As String)
#End Region

#Region "Grid Event Handlers"
    Private Sub grdDetails_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles grdDetails.RowsAdded
        Try
            With grdDetails
                ' Only the last row is touched. When the 81st row arrives, Count is 81, so that
                ' row is locked and left unnumbered. Rows up to 80 show their count as the line
                ' number.
                If .Rows.Count > 80 Then
                    .Rows(.Rows.Count - 1).ReadOnly = True
                    .Rows(.Rows.Count - 1).HeaderCell.Value = ""
                Else
                    .Rows(.Rows.Count - 1).HeaderCell.Value = .Rows.Count.ToString()

                End If
            End With
        Catch exp As Exception
        End Try
    End Sub

    Private Sub UcVendorDisplay1__VendorNumberChanged(VendorNumber As String, vendorType As String) Handles UcVendorDisplay1._VendorNumberChanged
        ' Both flag sets are rebuilt for the new vendor.
        Populate1099Flags()
        PopulateUseTaxFlags()
    End Sub

    Private Sub grdDetails_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles grdDetails.RowsRemoved
        ' Headers are set only as rows are added, so removals need a full renumber.
        Call RenumberLines()
    End Sub
#End Region

End Class
