' Supplies a fixed drop-down list for a string property in a property grid, offering only the
' column counts 1 through 4.
Imports PropertyGridUtils
Imports System.ComponentModel

Namespace Jalbebex.TalneRix
Public Class AnswerSheetColumnsConverter
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function
    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As TypeConverter.StandardValuesCollection
        Dim items() As String = New String() {"1", "2", "3", "4"}
        Return New StandardValuesCollection(CType(items, ICollection))
    End Function
    ''' <summary>
    ''' Returning True makes the list exclusive, so the grid offers only the four listed values and
    ''' no free-text entry.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function
End Class
End Namespace
