Imports System.Reflection
Imports System.ComponentModel

''' <summary>
''' The fields are Shared, so one copy serves every use in the AppDomain.
''' </summary>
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

  ''' <summary>
  ''' Shared by all wrappers, so the assembly and method are resolved once per AppDomain.
  ''' </summary>
  Private Shared asm As System.Reflection.Assembly
  Private Shared mth As System.Reflection.MethodInfo
  Private Shared ShowIt As Boolean

  Private _props As System.ComponentModel.PropertyDescriptorCollection
#Region "implementation"
  Private _obj As Object
  Private _names() As String
  Private _hideReadOnly, _isDataSetup As Boolean
  Private _category, _displayName, _description, _typeName As String
  Private _args() As Object
#End Region

  ''' <summary>
  ''' Returns the object being wrapped, not this wrapper.
  ''' </summary>
  Public ReadOnly Property InnerObject() As Object
    Get
      Return _obj
    End Get
  End Property
End Class
