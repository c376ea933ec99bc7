' Implements the form's IDataForm members for clearing and closing, and exposes CurrWarrantRecord
' as a plain Object. ClearForm sets _ClearControls to each control group in turn and calls
' ClearSelectedTab after each one, then points it at the group for the current tab.
Imports TELTANOR.GUI.Utils
Imports TELTANORSystem
Imports TELTANORSystem.GUI.Utils
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.DAL
Imports QSSNETCommon
Partial Public Class frmWARPYH
    Inherits System.Windows.Forms.Form
    Implements IDataForm

    Public ReadOnly Property CurrDataObject() As Object
        Get
            Return CurrWarrantRecord
        End Get
    End Property
    Public Sub ClearDirtyFlag() Implements IDataForm.ClearDirtyFlag
        IsDirty = False
    End Sub
    Public Sub ClearForm() Implements IDataForm.ClearForm
        ' Each group must be assigned before ClearSelectedTab runs, so the header and all four tab
        ' groups are cleared one after another.
        _ClearControls = _ClearControlsHeader
        ClearSelectedTab()
        _ClearControls = _ClearControlsRetirementInfo
        ClearSelectedTab()
        _ClearControls = _ClearControlsFinancialAccounts
        ClearSelectedTab()
        _ClearControls = _ClearControlsVD
        ClearSelectedTab()
        _ClearControls = _ClearControlsPayAmounts
        ClearSelectedTab()

        ' currTab values 0 to 3 pick a tab group; any other value leaves the pay amounts group set
        ' by the last clearing step.
        Select Case currTab
            Case 0
                _ClearControls = _ClearControlsRetirementInfo

            Case 1
                _ClearControls = _ClearControlsFinancialAccounts

            Case 2
                _ClearControls = _ClearControlsVD

            Case 3
                _ClearControls = _ClearControlsPayAmounts
        End Select
        DisplayStatus(Nothing)
    End Sub
    Public Sub CloseForm() Implements IDataForm.CloseForm
        Me.Close()
    End Sub
    ''' <summary>
    ''' The caller argument is ignored, so this overload closes the form the same way as the
    ''' overload without arguments.
    ''' </summary>
    Public Sub CloseForm(ByVal caller As Object) Implements IDataForm.CloseForm
        CloseForm()
    End Sub

    Public Function DeleteData() As Boolean Implements IDataForm.DeleteData
    End Function
    Public Function DeleteData(ByVal data As Object) As Boolean Implements IDataForm.DeleteData
    End Function
#Region " Designer Properties "
#End Region
End Class
