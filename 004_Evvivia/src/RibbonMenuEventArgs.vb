''' <summary>
''' Event-argument classes that hand a ribbon handler the RibbonMenu wrapper for the control
''' involved. Each one keeps the wrapper in a private field e behind a read-only property named
''' after the control type. Classes with a Friend constructor can only be created inside this
''' assembly, which fills e at construction. The others declare no constructor. RibbonEventArgs
''' instead exposes an untyped Sender property backed by arg.
''' </summary>
Public Class RibbonEventArgs

    Public ReadOnly Property Sender() As Object
        Get
            Return arg
        End Get
    End Property
    ''' <summary>
    ''' Typed as Object, so a handler must cast Sender to the wrapper type it expects.
    ''' </summary>
    Private arg As Object
End Class

''' <summary>
''' Each class below carries one wrapped control from the Evvivia.RibbonMenu namespace through a
''' read-only property. A handler can read and change that control's properties but cannot swap the
''' control itself.
''' </summary>
Public Class RibbonToggleButtonEventArgs
    ''' <summary>
    ''' Friend, so code outside the assembly receives these arguments but cannot build them. The
    ''' wrapper is stored as given, with no check for Nothing.
    ''' </summary>
    Friend Sub New(ByVal toggleButton As RibbonMenu.ToggleButton)
        e = toggleButton
    End Sub
    Public ReadOnly Property ToggleButton() As RibbonMenu.ToggleButton
        Get
            Return e
        End Get
    End Property
    Private e As RibbonMenu.ToggleButton
End Class

Public Class RibbonCheckBoxEventArgs
    Friend Sub New(ByVal checkBox As RibbonMenu.CheckBox)
        e = checkBox
    End Sub
    Public ReadOnly Property CheckBox() As RibbonMenu.CheckBox
        Get
            Return e
        End Get
    End Property
    Private e As RibbonMenu.CheckBox
End Class
Public Class RibbonButtonEventArgs
    Friend Sub New(ByVal button As RibbonMenu.Button)
        e = button
    End Sub
    Public ReadOnly Property Button() As RibbonMenu.Button
        Get
            Return e
        End Get
    End Property
    Private e As RibbonMenu.Button
End Class
''' <summary>
''' No constructor is declared, so VB supplies a public parameterless one. Unlike the classes with a
''' Friend constructor, this class can be created outside the assembly, and nothing in it sets e.
''' </summary>
Public Class RibbonColorPickerEventArgs
    Public ReadOnly Property ColorPicker() As RibbonMenu.ColorPicker
        Get
            Return e
        End Get
    End Property
    Private e As RibbonMenu.ColorPicker
End Class
Public Class RibbonSplitButtonEventArgs
    Friend Sub New(ByVal splitButton As RibbonMenu.SplitButton)
        e = splitButton
    End Sub
    Public ReadOnly Property SplitButton() As RibbonMenu.SplitButton
        Get
            Return e
        End Get
    End Property
    Private e As RibbonMenu.SplitButton
End Class
''' <summary>
''' Like RibbonColorPickerEventArgs, this relies on the implicit public parameterless constructor
''' and has no code that fills e.
''' </summary>
Public Class RibbonLabelEventArgs
    Public ReadOnly Property Label() As RibbonMenu.Label
        Get
            Return e
        End Get
    End Property
    Private e As RibbonMenu.Label
End Class
Public Class RibbonTextBoxEventArgs
    Friend Sub New(ByVal textBox As RibbonMenu.TextBox)
        e = textBox
    End Sub
    Public ReadOnly Property TextBox() As RibbonMenu.TextBox
        Get
            Return e
        End Get
    End Property
    ''' <summary>
    ''' A second name for the same field e, so TextBox and EditBox return the same instance. A
    ''' change made through one is seen through the other.
    ''' </summary>
    Public ReadOnly Property EditBox() As RibbonMenu.TextBox
        Get
            Return e
        End Get
    End Property
    Private e As RibbonMenu.TextBox
End Class
Public Class RibbonDatePickerEventArgs
    Friend Sub New(ByVal datePicker As RibbonMenu.DatePicker)
        e = datePicker
    End Sub
    Public ReadOnly Property DatePicker() As RibbonMenu.DatePicker
        Get
            Return e
        End Get
    End Property
    Private e As RibbonMenu.DatePicker
End Class
Public Class RibbonNumericBoxEventArgs
    Friend Sub New(ByVal numericBox As RibbonMenu.NumericBox)
        e = numericBox
    End Sub
    Public ReadOnly Property NumericBox() As RibbonMenu.NumericBox
        Get
            Return e
        End Get
    End Property
    Private e As RibbonMenu.NumericBox
End Class
''' <summary>
''' Relies on the implicit public constructor, like the ColorPicker and Label argument classes.
''' </summary>
Public Class RibbonProgressBarEventArgs
    Public ReadOnly Property ProgressBar() As RibbonMenu.ProgressBar
        Get
            Return e
        End Get
    End Property
    Private e As RibbonMenu.ProgressBar
End Class
Public Class RibbonFontComboBoxEventArgs
    Friend Sub New(ByVal fontComboBox As RibbonMenu.FontComboBox)
        e = fontComboBox
    End Sub
    Public ReadOnly Property FontComboBox() As RibbonMenu.FontComboBox
        Get
            Return e
        End Get
    End Property
    Private e As RibbonMenu.FontComboBox
End Class

Public Class RibbonComboBoxEventArgs
    Friend Sub New(ByVal comboBox As RibbonMenu.ComboBox)
        e = comboBox
    End Sub
    Public ReadOnly Property ComboBox() As RibbonMenu.ComboBox
        Get
            Return e
        End Get
    End Property
    Private e As RibbonMenu.ComboBox
End Class
Public Class RibbonMenuButtonEventArgs
    Friend Sub New(ByVal menuButton As RibbonMenu.MenuButton)
        e = menuButton
    End Sub
    Public ReadOnly Property MenuButton() As RibbonMenu.MenuButton
        Get
            Return e
        End Get
    End Property
    Private e As RibbonMenu.MenuButton
End Class
''' <summary>
''' Relies on the implicit public constructor. A handler gets the whole ToolBar wrapper and can look
''' up children through its name indexer.
''' </summary>
Public Class RibbonToolBarEventArgs
    Public ReadOnly Property ToolBar() As RibbonMenu.ToolBar
        Get
            Return e
        End Get
    End Property
    Private e As RibbonMenu.ToolBar
End Class
''' <summary>
''' Relies on the implicit public constructor. Through ToggleGroup, a handler reaches the group's
''' Items and its AllowAllButtonsUp setting.
''' </summary>
Public Class RibbonToggleGroupEventArgs
    Public ReadOnly Property ToggleGroup() As RibbonMenu.ToggleGroup
        Get
            Return e
        End Get
    End Property
    Private e As RibbonMenu.ToggleGroup
End Class
Public Class RibbonGroupEventArgs
    ''' <summary>
    ''' Carries a Group, which is not a RibbonItem, so the handler receives a whole ribbon group
    ''' rather than a single item.
    ''' </summary>
    Friend Sub New(ByVal group As RibbonMenu.Group)
        e = group
    End Sub
    Public ReadOnly Property Group() As RibbonMenu.Group
        Get
            Return e
        End Get
    End Property
    Private e As RibbonMenu.Group
End Class
