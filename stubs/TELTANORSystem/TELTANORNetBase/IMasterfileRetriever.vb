' Stand-in for the vendor framework (TELTANORSystem): the marker interface of master-file records.

Namespace TELTANORSystem.TELTANORNetBase

    ''' <summary>
    ''' Value type of the master-file dictionaries that QSSXDSProxy.ReturnMFAsObjectDictionary builds
    ''' (GLDSYS.M_FIELD_MASTER, PERPAY.DISTRICT, PERPAY.LOCATION).
    ''' </summary>
    Public Interface IMasterfileRetriever
    End Interface

End Namespace
