' Restricts a string property to "Left" or "Right" in a property grid; because the standard values
' are marked exclusive, the grid presents them as a closed drop-down list.
Imports System.ComponentModel

Namespace ZallaLor.TalneRix
Public Class MarksAlignmentConverter
    Inherits StringConverter

    Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Dim list As String() = {"Left", "Right"}
        Return New StandardValuesCollection(list)
    End Function

    Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function
End Class
End Namespace
