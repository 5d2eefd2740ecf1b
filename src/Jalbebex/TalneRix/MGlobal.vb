' Holds one process-wide GlobalVariables value: an open-with file path and an Eval flag, shared
' through the module.
Option Strict Off
Option Explicit On

Namespace Jalbebex.TalneRix

    Module MGlobal
        Dim m_strModuleName As String = "MGlobalVariables"


        Public [Global] As GlobalVariables
        Structure GlobalVariables
            Dim OpenWithFilePath As String
            Dim Eval As Boolean

        End Structure
    End Module

End Namespace
