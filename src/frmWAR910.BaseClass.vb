Imports System.Environment

Imports Microsoft.VisualBasic.ControlChars

Imports TELTANORSystem.Collections.Specialized

Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.GUI.Dialogs
Imports TELTANORSystem.GUI.ReportWriting

Imports TELTANORSystem.IO
Imports TELTANORSystem.IO.ReportJobs

Partial Public Class frmWAR910

    Inherits VirtualReportForm

#Region " Windows Form Designer generated code "

#End Region

End Class
