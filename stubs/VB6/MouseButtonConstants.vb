' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.MouseButtonConstants (VB6's vbLeftButton),
' compared with the Button argument of the mouse events in F03_______.ascx.vb.
Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Enum MouseButtonConstants
        LeftButton = 1
    End Enum
End Namespace
