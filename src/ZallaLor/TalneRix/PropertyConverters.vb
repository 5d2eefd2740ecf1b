Imports System.ComponentModel
Imports System.Globalization


Namespace ZallaLor.TalneRix
<CLSCompliant(False)> _
Public Class OptionsConverter
    Inherits PropGridX.PropertiesDeluxeTypeConverter

    ' Converts instances to an empty string.
    Public Overloads Overrides Function ConvertTo(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, _
     ByVal value As Object, ByVal destinationType As Type) As Object
        ' Conversion to string always gives an empty string, so the grid shows no value text for
        ' this property.
        If destinationType Is GetType(System.String) Then
            Return ""
        End If

        ' Any other destination type returns Nothing; the base conversion is not called.
        Return Nothing
    End Function


End Class

''' <summary>
''' Provides a standard values collection to be used in properties
''' window. To use include, [TypeConverter(GetType(LineWidthConverter))] as attribute
''' on the property
''' </summary>
''' <remarks></remarks>
Public Class LineWidthConverter

    Inherits StringConverter

    ''' <summary>
    ''' Returning True makes the property grid offer the list below as a drop-down.
    ''' </summary>
    Public Overrides Function GetStandardValuesSupported( _
        ByVal context As ITypeDescriptorContext) As Boolean

        Return True
    End Function

    Public Overrides Function GetStandardValues( _
        ByVal context As ITypeDescriptorContext) As StandardValuesCollection


        ' The values are strings, so the property must parse them. The list runs from 1 to 10 in
        ' steps of 1.
        Return New StandardValuesCollection( _
            New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})

    End Function

    ''' <summary>
    ''' True means only listed values are accepted: the grid does not allow typing another value.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive( _
        ByVal context As ITypeDescriptorContext) As Boolean

        Return True

    End Function

End Class


''' <summary>
''' Provides a standard values collection to be used in properties
''' window. To use include, [TypeConverter(GetType(YesNoConverter))] as attribute
''' on the property
''' </summary>
''' <remarks></remarks>
Public Class YesNoConverter

    Inherits StringConverter

    ''' <summary>
    ''' Returning True makes the grid offer Yes and No as a drop-down.
    ''' </summary>
    Public Overrides Function GetStandardValuesSupported( _
        ByVal context As ITypeDescriptorContext) As Boolean

        Return True
    End Function

    Public Overrides Function GetStandardValues( _
        ByVal context As ITypeDescriptorContext) As StandardValuesCollection


        Return New StandardValuesCollection( _
            New String() {"Yes", "No"})

    End Function

    ''' <summary>
    ''' True means only Yes or No can be chosen. Matching on these exact strings elsewhere depends
    ''' on this list.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive( _
        ByVal context As ITypeDescriptorContext) As Boolean

        Return True

    End Function

End Class

''' <summary>
''' Provides a standard values collection to be used in properties
''' window. To use include, [TypeConverter(GetType(ElementSpacingConverter))] as attribute
''' on the property
''' </summary>
''' <remarks></remarks>
Public Class ElementSpacingConverter

    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported( _
        ByVal context As ITypeDescriptorContext) As Boolean

        Return True
    End Function

    Public Overrides Function GetStandardValues( _
        ByVal context As ITypeDescriptorContext) As StandardValuesCollection


        ' The list runs from 0 to 20 in steps of 2, giving 11 values.
        Return New StandardValuesCollection( _
           New String() {"0", "2", "4", "6", "8", "10", "12", "14", "16", "18", "20"})
    End Function

    ''' <summary>
    ''' True means only listed values are accepted: the grid does not allow typing another value.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive( _
        ByVal context As ITypeDescriptorContext) As Boolean

        Return True

    End Function

End Class

''' <summary>
''' Provides a standard values collection to be used in properties
''' window. To use include, [TypeConverter(GetType(ItemSpacingConverter))] as attribute
''' on the property
''' </summary>
''' <remarks></remarks>
Public Class ItemSpacingConverter

    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported( _
        ByVal context As ITypeDescriptorContext) As Boolean

        Return True
    End Function

    Public Overrides Function GetStandardValues( _
        ByVal context As ITypeDescriptorContext) As StandardValuesCollection


        ' The list runs from 0 to 20 in steps of 2, then adds 25 and 30.
        Return New StandardValuesCollection( _
           New String() {"0", "2", "4", "6", "8", "10", "12", "14", "16", "18", "20", "25", "30"})
    End Function

    ''' <summary>
    ''' True means only listed values are accepted: the grid does not allow typing another value.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive( _
        ByVal context As ITypeDescriptorContext) As Boolean

        Return True

    End Function

End Class

''' <summary>
''' Provides a standard values collection to be used in properties
''' window. To use include, [TypeConverter(GetType(BubbleSpacingConverter))] as attribute
''' on the property
''' </summary>
''' <remarks></remarks>
Public Class BubbleSpacingConverter

    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported( _
        ByVal context As ITypeDescriptorContext) As Boolean

        Return True
    End Function

    Public Overrides Function GetStandardValues( _
        ByVal context As ITypeDescriptorContext) As StandardValuesCollection


        ' The list runs from 0 to 20 in steps of 2, then goes in steps of 5 to 40, then adds 50.
        Return New StandardValuesCollection( _
           New String() {"0", "2", "4", "6", "8", "10", "12", "14", "16", "18", "20", "25", "30", "35", "40", "50"})
    End Function

    ''' <summary>
    ''' True means only listed values are accepted: the grid does not allow typing another value.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive( _
        ByVal context As ITypeDescriptorContext) As Boolean

        Return True

    End Function

End Class

''' <summary>
''' Provides a standard values collection to be used in properties
''' window. To use include, [TypeConverter(GetType(PageNumberConverter))] as attribute
''' on the property
''' </summary>
''' <remarks></remarks>
Public Class PageNumberConverter

    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported( _
        ByVal context As ITypeDescriptorContext) As Boolean

        Return True
    End Function

    Public Overrides Function GetStandardValues( _
        ByVal context As ITypeDescriptorContext) As StandardValuesCollection


        ' This list has four entries. ShowMarksConverter has the same entries plus Field 4.
        Return New StandardValuesCollection( _
           New String() {"None", "Field 1", "Field 2", "Field 3"})
    End Function

    ''' <summary>
    ''' True means only listed values are accepted: the grid does not allow typing another value.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive( _
        ByVal context As ITypeDescriptorContext) As Boolean

        Return True

    End Function

End Class

''' <summary>
''' Provides a standard values collection to be used in properties
''' window. To use include, [TypeConverter(GetType(ShowMarksConverter))] as attribute
''' on the property
''' </summary>
''' <remarks></remarks>
Public Class ShowMarksConverter

    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported( _
        ByVal context As ITypeDescriptorContext) As Boolean

        Return True
    End Function

    Public Overrides Function GetStandardValues( _
        ByVal context As ITypeDescriptorContext) As StandardValuesCollection


        ' This list has five entries, one more than PageNumberConverter.
        Return New StandardValuesCollection( _
           New String() {"None", "Field 1", "Field 2", "Field 3", "Field 4"})
    End Function

    ''' <summary>
    ''' True means only listed values are accepted: the grid does not allow typing another value.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive( _
        ByVal context As ITypeDescriptorContext) As Boolean

        Return True

    End Function

End Class


''' <summary>
''' Offers a fixed drop-down of numbering styles for the property grid, used like the converters
''' above.
''' </summary>
Public Class ElementNumberingConverter

    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported( _
        ByVal context As ITypeDescriptorContext) As Boolean

        Return True
    End Function

    Public Overrides Function GetStandardValues( _
        ByVal context As ITypeDescriptorContext) As StandardValuesCollection


        Return New StandardValuesCollection( _
            New String() {"Upper Case", "Lower Case", "Numeric"})

    End Function

    ''' <summary>
    ''' True means only the three listed styles can be chosen.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive( _
        ByVal context As ITypeDescriptorContext) As Boolean

        Return True

    End Function

End Class
End Namespace
