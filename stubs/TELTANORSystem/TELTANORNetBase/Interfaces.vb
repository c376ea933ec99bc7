' Stand-in for the vendor framework (TELTANORSystem): the interfaces of the framework's data-entry
' forms (IDataEntryForm and the pieces it is made of, ICaller, IProxyMaster, IQSServices).
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.TELTANORNetBase

    Public Interface IClose
        Sub CloseForm()
    End Interface

    ''' <summary>A form with a status strip.</summary>
    Public Interface IStatusPanel
        Sub DisplayStatus(msg As String)
        ReadOnly Property SSManager As TELTANORStatusStripManager
    End Interface

    Public Interface IServiceFormColors
        Property HatchColor As Color
    End Interface

    ''' <summary>Reading, checking and saving the data of a form.</summary>
    Public Interface IDataEntry
        Sub GetData(Optional VerifyOnly As Boolean = False)
        Function SaveData(Optional VerifyOnly As Boolean = False) As Boolean
        Function SaveData(data As Object) As Boolean
        Sub SetFormMode(themode As DATA_FORM_MODE)
        Function ValidateData(Optional VerifyOnly As Boolean = False) As Boolean
    End Interface

    ''' <summary>A data-entry form: data entry, closing, status strip and colours together.</summary>
    Public Interface IDataEntryForm
        Inherits IDataEntry, IClose, IStatusPanel, IServiceFormColors
        Sub ClearForm()
        Overloads Sub SetFormMode()
        Property ScreenMode As DATA_FORM_MODE
    End Interface

    ''' <summary>A form opened by a caller that it reports back to.</summary>
    Public Interface ICaller
        Sub CloseForm(caller As Object)
        ReadOnly Property Caller As Object
    End Interface

    ''' <summary>Marks a form that owns socket proxies.</summary>
    Public Interface IProxyMaster
    End Interface

    ''' <summary>Marks a form that uses the framework's services.</summary>
    Public Interface IQSServices
    End Interface

End Namespace
