' Stand-in for the vendor framework (TELTANORSystem): the vendor's form helpers (GUI.Forms.modGlobal).
Imports TELTANORSystem.TELTANORNetBase

Namespace TELTANORSystem.GUI.Forms

    Public Module modGlobal

        ''' <summary>Prints theForm (see TELTANORFormPrinter).</summary>
        Public Sub PrintForm(theForm As Form)
            TELTANORFormPrinter.PrintForm(theForm, True, True)
        End Sub

    End Module

End Namespace
