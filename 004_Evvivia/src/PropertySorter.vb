' Lets a property grid show an object through DescriptorWrapper. The wrapper forwards all type
' metadata to the wrapped object except its property list and its converter. The property list
' keeps only the named properties and is built once. The wrapper's TypeConverter attribute names
' PropertySorter, which asks TypeDescriptor for the properties and so gets the wrapper's filtered
' list, then orders them. GetPropertyOwner hands back the wrapped object, so values are read and
' written there.
Imports System.Reflection
Imports System.ComponentModel

Friend Class ReflectionCache

  Private Shared _Mode As BooleanEnum
  Private Shared _DefaultMode As BooleanEnum
  Private Shared _TargetType As Type
  Private Shared _Method As System.Reflection.MethodInfo
  Private Shared _Loaded As Boolean
End Class

<TypeConverter(GetType(PropertySorter))> _
Partial Friend Class DescriptorWrapper
  Implements ICustomTypeDescriptor

  Private Shared asm As System.Reflection.Assembly
  Private Shared mth As System.Reflection.MethodInfo
  Private Shared ShowIt As Boolean

  ''' <summary>
  ''' Cached on the first GetProperties call and returned afterwards, whatever attributes later
  ''' calls pass.
  ''' </summary>
  Private _props As System.ComponentModel.PropertyDescriptorCollection
#Region "implementation"
  Private _obj As Object
  Private _names() As String
  Private _hideReadOnly, _isDataSetup As Boolean
  Private _category, _displayName, _description, _typeName As String
  Private _args() As Object
#End Region

  ''' <summary>
  ''' The object with only the properties named.
  ''' </summary>
  Friend Sub New(ByVal obj As Object, ByVal names() As String)
    _obj = obj
    _names = names
  End Sub

  Public ReadOnly Property InnerObject() As Object
    Get
      Return _obj
    End Get
  End Property

  ' Everything but the properties and the converter comes from the wrapped object.
  Public Function GetAttributes() As AttributeCollection Implements ICustomTypeDescriptor.GetAttributes
    ' Passing True makes TypeDescriptor read _obj's metadata without asking _obj's own
    ' ICustomTypeDescriptor, if it has one.
    Return TypeDescriptor.GetAttributes(_obj, True)
  End Function

  Public Function GetClassName() As String Implements ICustomTypeDescriptor.GetClassName
    Return TypeDescriptor.GetClassName(_obj, True)
  End Function

  Public Function GetComponentName() As String Implements ICustomTypeDescriptor.GetComponentName
    Return TypeDescriptor.GetComponentName(_obj, True)
  End Function

  ' The wrapper's own converter (PropertySorter), so a property grid lists the properties in order.
  Public Function GetConverter() As TypeConverter Implements ICustomTypeDescriptor.GetConverter
    ' True stops TypeDescriptor from calling back into this method through the wrapper's
    ' ICustomTypeDescriptor, which would recurse. It then finds the TypeConverter attribute on
    ' DescriptorWrapper.
    Return TypeDescriptor.GetConverter(Me, True)
  End Function

  Public Function GetDefaultEvent() As EventDescriptor Implements ICustomTypeDescriptor.GetDefaultEvent
    Return TypeDescriptor.GetDefaultEvent(_obj, True)
  End Function

  Public Function GetDefaultProperty() As PropertyDescriptor Implements ICustomTypeDescriptor.GetDefaultProperty
    Return TypeDescriptor.GetDefaultProperty(_obj, True)
  End Function

  Public Function GetEditor(ByVal editorBaseType As Type) As Object Implements ICustomTypeDescriptor.GetEditor
    Return TypeDescriptor.GetEditor(_obj, editorBaseType, True)
  End Function

  Public Function GetEvents() As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
    Return TypeDescriptor.GetEvents(_obj, True)
  End Function

  Public Function GetEvents(ByVal attributes() As Attribute) As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
    Return TypeDescriptor.GetEvents(_obj, attributes, True)
  End Function

  Public Function GetProperties() As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
    Return GetProperties(Nothing)
  End Function

  ' The wrapped object's properties, kept to _names when that is set and without the read-only
  ' ones when _hideReadOnly is set; built once.
  Public Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
    If _props Is Nothing Then
      Dim list As New List(Of PropertyDescriptor)
      For Each p As PropertyDescriptor In TypeDescriptor.GetProperties(_obj, attributes, True)
        ' Example: with _names {"Name", "Text"} and an object that has Name, Text and Size, only
        ' Name and Text are kept. The match is by exact, case-sensitive name, and a Nothing _names
        ' keeps every property.
        If (_names Is Nothing OrElse Array.IndexOf(_names, p.Name) >= 0) AndAlso Not (_hideReadOnly AndAlso p.IsReadOnly) Then list.Add(p)
      Next
      ' Order is TypeDescriptor's, not that of _names; PropertySorter sets the order the grid
      ' shows.
      _props = New PropertyDescriptorCollection(list.ToArray())
    End If
    Return _props
  End Function

  Public Function GetPropertyOwner(ByVal pd As PropertyDescriptor) As Object Implements ICustomTypeDescriptor.GetPropertyOwner
    ' The descriptors belong to _obj's type, so the grid must get and set values on _obj rather
    ' than on the wrapper.
    Return _obj
  End Function
End Class

''' <summary>
''' Lists an object's properties by their PropertyOrder (those without one last), then by name.
''' </summary>
Friend Class PropertySorter
  Inherits ExpandableObjectConverter

  Public Overrides Function GetProperties(ByVal context As ITypeDescriptorContext, ByVal value As Object, ByVal attributes() As Attribute) As PropertyDescriptorCollection
    Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(value, attributes)
    ' Example: A with order 2, B with order 1, and C and D with none give B, A, C, D, with the
    ' last two ordered by name.
    Dim names() As String = props.Cast(Of PropertyDescriptor)() _
      .OrderBy(Function(p) If(TryCast(p.Attributes(GetType(PropertyOrderAttribute)), PropertyOrderAttribute)?.Order, Double.MaxValue)) _
      .ThenBy(Function(p) p.Name).Select(Function(p) p.Name).ToArray()
    ' Sort with the full list of names returns a new collection in exactly that order.
    Return props.Sort(names)
  End Function
End Class
