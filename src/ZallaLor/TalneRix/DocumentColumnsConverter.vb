' Limits a string property to "1" or "2" in a property grid; supported and exclusive standard
' values make the grid show a fixed drop-down instead of a free text box.
Option Strict On
Option Explicit On 

Imports System.ComponentModel

Namespace ZallaLor.TalneRix
Public Class DocumentColumnsConverter
    Inherits StringConverter

    Public Overloads Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overloads Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        ' A new array and collection are built on each call.
        Dim list As String() = {"1", "2"}
        Return New StandardValuesCollection(list)
    End Function

    Public Overloads Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function
End Class
End Namespace
