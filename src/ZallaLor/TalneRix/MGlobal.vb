' Keeps one program-wide structure holding a file path and a Boolean flag.
Imports System
Imports ZallaLor.TalneRix

Namespace ZallaLor.TalneRix
Module MGlobal
    Public Structure GlobalVariables
        Public OpenWithFilePath As String
        Public Eval As Boolean
    End Structure

    ''' <summary>
    ''' Its fields start as Nothing and False until some code assigns them.
    ''' </summary>
    Public MyGlobalVariables As GlobalVariables
End Module
End Namespace
