' Stand-in for the vendor framework (TELTANORSystem): the PERMAST data-form interface.

Namespace TELTANORSystem.Databases.PERMAST

    ''' <summary>
    ''' Marker interface of the PERMAST data forms (frmWARPYH implements it; no members are used).
    ''' </summary>
    Public Interface IDataForm
    End Interface

End Namespace
