' Stand-in for PropertyGridUtils (a property-grid helper library that no package registry serves).
' Only the members the program calls: DisplayName and PropertyOrder attributes, and a type
' converter that hands the grid an object's properties in PropertyOrder order, labelled by their
' DisplayName, with nested option objects expandable.
' Mono's PropertyGrid (6.8) lists each level sorted by label whatever order it is handed (its
' GridItemCollection is a SortedList keyed on the label), so that order shows on .NET's grid only.
Imports System.ComponentModel
Imports System.Globalization

Namespace PropertyGridUtils

    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Class)>
    Public Class DisplayNameAttribute
        Inherits Attribute

        Public ReadOnly Property DisplayName As String

        Public Sub New(ByVal name As String)
            DisplayName = name
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Property)>
    Public Class PropertyOrderAttribute
        Inherits Attribute

        Public ReadOnly Property Order As Integer

        Public Sub New(ByVal order As Integer)
            Me.Order = order
        End Sub
    End Class

    Public Class PropertiesDeluxeTypeConverter
        Inherits ExpandableObjectConverter

        Public Overrides Function GetPropertiesSupported(ByVal context As ITypeDescriptorContext) As Boolean
            Return True
        End Function

        ''' <summary>The properties ordered by PropertyOrder (unordered ones last, by name), each labelled by its DisplayName.</summary>
        Public Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes() As Attribute) As PropertyDescriptorCollection
            Dim objOrdered = TypeDescriptor.GetProperties(value, attributes).Cast(Of PropertyDescriptor)() _
                .OrderBy(Function(p) OrderOf(p)).ThenBy(Function(p) p.Name, StringComparer.Ordinal) _
                .Select(Function(p) DirectCast(New LabelledPropertyDescriptor(p), PropertyDescriptor))
            Return New PropertyDescriptorCollection(objOrdered.ToArray(), True)
        End Function

        Private Shared Function OrderOf(ByVal objProperty As PropertyDescriptor) As Integer
            Dim objOrder As PropertyOrderAttribute = CType(objProperty.Attributes(GetType(PropertyOrderAttribute)), PropertyOrderAttribute)
            Return If(objOrder Is Nothing, Integer.MaxValue, objOrder.Order)
        End Function

        ''' <summary>A property shown under its DisplayName; everything else is the wrapped property's.</summary>
        Private Class LabelledPropertyDescriptor
            Inherits PropertyDescriptor

            Private ReadOnly m_inner As PropertyDescriptor

            Public Sub New(ByVal inner As PropertyDescriptor)
                MyBase.New(inner)
                m_inner = inner
            End Sub

            Public Overrides ReadOnly Property DisplayName As String
                Get
                    Dim objName As DisplayNameAttribute = CType(m_inner.Attributes(GetType(DisplayNameAttribute)), DisplayNameAttribute)
                    Return If(objName Is Nothing, m_inner.DisplayName, objName.DisplayName)
                End Get
            End Property

            Public Overrides ReadOnly Property ComponentType As Type
                Get
                    Return m_inner.ComponentType
                End Get
            End Property

            Public Overrides ReadOnly Property IsReadOnly As Boolean
                Get
                    Return m_inner.IsReadOnly
                End Get
            End Property

            Public Overrides ReadOnly Property PropertyType As Type
                Get
                    Return m_inner.PropertyType
                End Get
            End Property

            Public Overrides ReadOnly Property Converter As TypeConverter
                Get
                    Return m_inner.Converter
                End Get
            End Property

            Public Overrides Function GetEditor(ByVal editorBaseType As Type) As Object
                Return m_inner.GetEditor(editorBaseType)
            End Function

            Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
                Return m_inner.CanResetValue(component)
            End Function

            Public Overrides Function GetValue(ByVal component As Object) As Object
                Return m_inner.GetValue(component)
            End Function

            Public Overrides Sub ResetValue(ByVal component As Object)
                m_inner.ResetValue(component)
            End Sub

            Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
                m_inner.SetValue(component, value)
                OnValueChanged(component, EventArgs.Empty)
            End Sub

            Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
                Return m_inner.ShouldSerializeValue(component)
            End Function
        End Class
    End Class

End Namespace
