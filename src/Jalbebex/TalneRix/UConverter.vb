' Supplies type converters for a property grid. One turns any value into an empty string for
' display. The others are string converters that each offer a fixed list of choices, marked
' exclusive so the grid shows a drop-down holding only those entries. The lists are built fresh on
' each call and hold text, so whoever reads the property must parse values such as line widths or
' spacings.
Imports PropertyGridUtils

Namespace Jalbebex.TalneRix

    <CLSCompliant(False)> _
    Public Class OptionsConverter
        Inherits PropertiesDeluxeTypeConverter

        ''' <summary>
        ''' For a string target the result is an empty string, so the grid shows no text for the
        ''' value; any other target type gets Nothing.
        ''' </summary>
        Public Overloads Overrides Function ConvertTo(ByVal context As System.ComponentModel.ITypeDescriptorContext, _
                                           ByVal culture As System.Globalization.CultureInfo, _
                                           ByVal value As Object, _
                                           ByVal destinationType As Type) As Object

            If destinationType Is GetType(System.String) Then
                Return ""
            End If
            Return Nothing
        End Function

    End Class

    Public Class LineWidthConverter
        Inherits System.ComponentModel.StringConverter

        ''' <summary>
        ''' Returning True tells the grid that this property has a list of standard values to offer.
        ''' </summary>
        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' Line widths run from one to ten in steps of one; New String(9) gives upper bound
            ' nine, which is ten entries and matches the initializer as VB requires.
            Dim s As String() = New String(9) {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"}

            Return New System.ComponentModel.TypeConverter.StandardValuesCollection(s)
        End Function

        ''' <summary>
        ''' True makes the list exclusive, so the grid offers only these widths and does not let the
        ''' user type another.
        ''' </summary>
        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

    End Class

    Public Class YesNoConverter
        Inherits System.ComponentModel.StringConverter

        ''' <summary>
        ''' As in the other converters, True here turns on the drop-down.
        ''' </summary>
        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' Only Yes and No are offered, as text rather than a Boolean.
            Dim s As String() = New String(1) {"Yes", "No"}

            Return New System.ComponentModel.TypeConverter.StandardValuesCollection(s)
        End Function

        ''' <summary>
        ''' Exclusive, so the grid offers nothing but Yes or No.
        ''' </summary>
        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

    End Class

    Public Class ElementSpacingConverter
        Inherits System.ComponentModel.StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' Spacing runs from zero to twenty in steps of two, eleven entries.
            Dim s As String() = New String(10) {"0", "2", "4", "6", "8", "10", "12", "14", "16", "18", "20"}

            Return New System.ComponentModel.TypeConverter.StandardValuesCollection(s)
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

    End Class

    Public Class ItemSpacingConverter
        Inherits System.ComponentModel.StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' Uses the same steps as element spacing up to twenty, then adds 25 and 30, thirteen
            ' entries in all.
            Dim s As String() = New String(12) {"0", "2", "4", "6", "8", "10", "12", "14", "16", "18", "20", "25", "30"}

            Return New System.ComponentModel.TypeConverter.StandardValuesCollection(s)
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

    End Class

    Public Class PageNumberConverter
        Inherits System.ComponentModel.StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' None followed by three fields; the converter gives only the names, not what each
            ' field holds.
            Dim s As String() = New String(3) {"None", "Field 1", "Field 2", "Field 3"}

            Return New System.ComponentModel.TypeConverter.StandardValuesCollection(s)
        End Function

        ''' <summary>
        ''' Exclusive like the others, so only the listed field choices can be picked.
        ''' </summary>
        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

    End Class

    Public Class ShowMarksConverter
        Inherits System.ComponentModel.StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function
        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' Like the page number list but with a fourth field, five entries.
            Dim s As String() = New String(4) {"None", "Field 1", "Field 2", "Field 3", "Field 4"}

            Return New System.ComponentModel.TypeConverter.StandardValuesCollection(s)
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

    End Class

    Public Class ElementNumberingConverter
        Inherits System.ComponentModel.StringConverter

        Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' Three numbering styles: two letter cases and numeric.
            Dim s As String() = New String(2) {"Upper Case", "Lower Case", "Numeric"}

            Return New System.ComponentModel.TypeConverter.StandardValuesCollection(s)
        End Function

        Public Overrides Function GetStandardValuesExclusive(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            ' Exclusive, so a custom numbering style cannot be typed in.
            Return True
        End Function

    End Class

End Namespace
