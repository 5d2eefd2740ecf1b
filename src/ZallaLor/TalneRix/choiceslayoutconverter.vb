' Gives a string property the fixed choices "1 Column" and "2 Columns" in a property grid; because
' the values are supported and exclusive, the grid shows a drop-down rather than accepting typed
' text.
Imports System.ComponentModel
Imports System.Drawing.Design

Namespace ZallaLor.TalneRix
Public Class ChoicesLayoutConverter
    Inherits StringConverter

    Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Dim list As String() = {"1 Column", "2 Columns"}
        Return New StandardValuesCollection(list)
    End Function

    Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function
End Class
End Namespace
