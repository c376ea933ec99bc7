''' <summary>
''' Contract for a data-entry form: showing and closing it, displaying, fetching and clearing data,
''' switching its mode, setting or clearing a dirty flag, and validating, saving or deleting, plus
''' events for closing, showing and data-object changes.
''' </summary>
Public Interface IDataForm

    Event DataFormClosed(sender As Object, e As System.EventArgs)
    Event DataFormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs)
    Event DataFormShown(sender As Object, e As System.EventArgs)
    Event DataObjectChanged(sender As Object, e As System.EventArgs)
    Sub ShowForm(caller As Object)
    Sub ShowForm(caller As Object, mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)
    Sub CloseForm()
    Sub CloseForm(caller As Object)
    Sub DisplayData()
    Sub DisplayData(data As Object)
    Sub DisplayData(data As Object, mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)
    Sub SetFormMode()
    Sub SetFormMode(mode As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)
    Sub DisplayStatus(msg As String)
    Sub ClearForm()
    Sub ClearDirtyFlag()
    Sub SetDirtyFlag()
    Sub GetData()
    Sub GetData(parms As Object)
    ''' <summary>
    ''' Save, validate and delete report success as a Boolean, and each has an overload that takes
    ''' the data object as a parameter.
    ''' </summary>
    Function SaveData() As Boolean
    Function SaveData(data As Object) As Boolean
    Function ValidateData() As Boolean
    Function ValidateData(data As Object) As Boolean
    Function DeleteData() As Boolean
    Function DeleteData(data As Object) As Boolean

End Interface
