' Supplies three fixed two-item drop-down lists of strings for property grid entries. Each class
' inherits StringConverter and overrides the same three methods. A grid calls
' GetStandardValuesSupported to decide whether to show a list, GetStandardValues to fill it, and
' GetStandardValuesExclusive to decide whether typed text outside the list is allowed. No method
' reads its context argument, so every property using a given converter gets the same choices.
Imports System.ComponentModel

Namespace Jalbebex.TalneRix

    '----------------------------------------------------
    '       CLASS:  DocumentColumnsConverter
    '       PURPOSE:    Converter for document columns
    '----------------------------------------------------
    Public Class DocumentColumnsConverter
        Inherits StringConverter

        ''' <summary>
        ''' Returning True makes the grid offer a drop-down built from GetStandardValues instead of
        ''' a plain text box.
        ''' </summary>
        Public Overloads Overrides Function GetStandardValuesSupported( _
                ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overloads Overrides Function GetStandardValues( _
                ByVal context As System.ComponentModel.ITypeDescriptorContext) _
                As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' The array has upper bound 1, so it holds two entries. These exact strings become the
            ' stored property value, so consumers must compare against "1" and "2" as text, not as
            ' numbers.
            Dim s(1) As String
            s(0) = "1"
            s(1) = "2"
            Return New StandardValuesCollection(s)
        End Function

        ''' <summary>
        ''' True limits the property to the listed values, so the drop-down cannot be edited into
        ''' anything else.
        ''' </summary>
        Public Overloads Overrides Function GetStandardValuesExclusive( _
                ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

    End Class

    '----------------------------------------------------
    '       CLASS:  MarksAlignmentConverter
    '       PURPOSE:    Converter for the marks alignment property
    '----------------------------------------------------
    Public Class MarksAlignmentConverter
        Inherits StringConverter

        Public Overloads Overrides Function GetStandardValuesSupported( _
                ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overloads Overrides Function GetStandardValues( _
                ByVal context As System.ComponentModel.ITypeDescriptorContext) _
                As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' The strings pass through unchanged, so a consumer reads exactly "Left" or "Right",
            ' with that capitalization.
            Dim s(1) As String
            s(0) = "Left"
            s(1) = "Right"
            Return New StandardValuesCollection(s)
        End Function

        Public Overloads Overrides Function GetStandardValuesExclusive( _
                ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

    End Class

    '----------------------------------------------------
    '       CLASS:  ChoicesLayoutConverter
    '       PURPOSE:    Converter for the choices layout property
    '----------------------------------------------------
    Public Class ChoicesLayoutConverter
        Inherits StringConverter

        Public Overloads Overrides Function GetStandardValuesSupported( _
                ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

        Public Overloads Overrides Function GetStandardValues( _
                ByVal context As System.ComponentModel.ITypeDescriptorContext) _
                As System.ComponentModel.TypeConverter.StandardValuesCollection
            ' The display text is also the stored value, so consumers receive "1 Column" or "2
            ' Columns" and must parse out any count themselves.
            Dim s(1) As String
            s(0) = "1 Column"
            s(1) = "2 Columns"
            Return New StandardValuesCollection(s)
        End Function

        Public Overloads Overrides Function GetStandardValuesExclusive( _
                ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
            Return True
        End Function

    End Class

End Namespace
