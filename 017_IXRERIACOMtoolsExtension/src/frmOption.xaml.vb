' Backs a WPF dialog that exposes a list of measures and two selected names as dependency
' properties, so XAML bindings can read and write them. Each of the two buttons closes the dialog
' with a true or false result. Values live in the dependency property store, so they stay readable
' after the window closes.
Imports System.Windows

''' <summary>
''' Interaction logic for frmOption.xaml
''' </summary>
Public Class frmOption

    ''' <summary>
    ''' The default is Nothing, so the getter returns Nothing until a list is assigned. Changing
    ''' items inside the list raises no property change, because only the reference is stored.
    ''' </summary>
    Public Shared Shadows ReadOnly MeasuresProperty As DependencyProperty =
        DependencyProperty.Register(name:="Measures",
                                    propertyType:=GetType(List(Of String)),
                                    ownerType:=GetType(frmOption),
                                    typeMetadata:=New PropertyMetadata(Nothing))

    Public Property Measures As List(Of String)
        Get
            Return CType(GetValue(frmOption.MeasuresProperty), List(Of String))
        End Get
        Set(value As List(Of String))
            SetValue(frmOption.MeasuresProperty, value)
        End Set
    End Property


    ''' <summary>
    ''' Registered without metadata, so its default is also Nothing.
    ''' </summary>
    Public Shared Shadows ReadOnly SelectedMeasureNameProperty As DependencyProperty =
        DependencyProperty.Register(
            name:="SelectedMeasureName",
            propertyType:=GetType(String),
            ownerType:=GetType(frmOption))

    Public Property SelectedMeasureName As String
        Get
            Return CStr(GetValue(frmOption.SelectedMeasureNameProperty))
        End Get
        Set(value As String)
            SetValue(frmOption.SelectedMeasureNameProperty, value)
        End Set
    End Property

    Public Shared Shadows ReadOnly SelectedQtyNameProperty As DependencyProperty =
        DependencyProperty.Register(
            name:="SelectedQtyName",
            propertyType:=GetType(String),
            ownerType:=GetType(frmOption),
            typeMetadata:=New PropertyMetadata(Nothing))

    Public Property SelectedQtyName As String
        Get
            Return CStr(GetValue(frmOption.SelectedQtyNameProperty))
        End Get
        Set(value As String)
            SetValue(frmOption.SelectedQtyNameProperty, value)
        End Set
    End Property

    Private Sub Comexit_Click(sender As Object, e As RoutedEventArgs) Handles Comexit.Click
        ' Setting DialogResult closes the window and makes ShowDialog return True. This works only
        ' when the window was opened with ShowDialog.
        Me.DialogResult = True

    End Sub


    Private Sub ComCancel_Click(sender As Object, e As RoutedEventArgs) Handles ComCancel.Click
        ' ShowDialog returns False, so the caller can tell the user cancelled.
        Me.DialogResult = False
    End Sub
End Class
