' Stand-in for the vendor framework (TELTANORSystem): the button of the vendor's forms (the program
' only imports the name).

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>A plain Button.</summary>
    Public Class TELTANORButton
        Inherits Button
    End Class

End Namespace
