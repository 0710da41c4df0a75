Option Strict Off
Option Explicit On
''' <summary>
''' The beam's section-library picker: 007's picker of the _7 sections in CompLib
''' (sSelSectLibName, GetDirOrFile, DirOrFile), under the name the beam code calls.
''' </summary>
Public Class Frm_SelBeamSectLib
    Inherits CompEditControl.Frm_SelSectLib
End Class
