Option Strict Off
Option Explicit On

Imports System
Imports System.Data.Objects
Imports System.Data.Objects.DataClasses

''' <summary>
''' Object context for the imported-data tables. Every constructor passes the same default
''' container name, so entity set names here can be used without a container prefix.
''' </summary>
Public Class EntitiesImportConnection
    Inherits System.Data.Objects.ObjectContext

    '''' <summary>
    '''' Inicializon një instancë të re të EntitiesImportConnection me lidhjen "EntitiesImportConnection" nga skedari i konfigurimit të aplikacionit.
    '''' </summary> 
    Public Sub New()
        ' The connection string is looked up by name in the application configuration file.
        MyBase.New("name=EntitiesImportConnection", "EntitiesImportConnection")
        ' Lazy loading is on in every constructor. Reading a navigation collection such as
        ' tblDataDates on a tblDataAttributes row queries the database on first access, so the
        ' context must still be open then.
        Me.ContextOptions.LazyLoadingEnabled = True
    End Sub

    '''' <summary>
    '''' Inicializon një instancë të re të EntitiesImportConnection me vargun e dhënë të lidhjes.
    '''' </summary>
    Public Sub New(ByVal connectionString As String)
        ' This expects an entity connection string carrying model metadata, or a "name="
        ' reference, not a plain provider connection string.
        MyBase.New(connectionString, "EntitiesImportConnection")
        Me.ContextOptions.LazyLoadingEnabled = True
    End Sub

    '''' <summary>
    '''' Inicializon një instancë të re të EntitiesImportConnection me lidhjen e dhënë.
    '''' </summary>
    Public Sub New(ByVal connection As System.Data.EntityClient.EntityConnection)
        MyBase.New(connection, "EntitiesImportConnection")
        Me.ContextOptions.LazyLoadingEnabled = True
    End Sub

    '''' <summary>
    '''' Grupi ObjectSet i entiteteve tblDataAttributes.
    '''' </summary>

    Public ReadOnly Property tblDataAttributes() As ObjectSet(Of tblDataAttributes)
        Get
            ' The set is created on first use and then reused for the life of this context.
            If _tblDataAttributes Is Nothing Then
                ' The string must match the entity set name in the model exactly, or creation
                ' fails at run time.
                _tblDataAttributes = MyBase.CreateObjectSet(Of tblDataAttributes)("tblDataAttributes")
            End If
            Return _tblDataAttributes
        End Get
    End Property

    Private _tblDataAttributes As ObjectSet(Of tblDataAttributes)

    '''' <summary>
    '''' Grupi ObjectSet i entiteteve tblDataDates.
    '''' </summary>

    Public ReadOnly Property tblDataDates() As ObjectSet(Of tblDataDates)
        Get
            If _tblDataDates Is Nothing Then
                _tblDataDates = MyBase.CreateObjectSet(Of tblDataDates)("tblDataDates")
            End If
            Return _tblDataDates
        End Get
    End Property

    Private _tblDataDates As ObjectSet(Of tblDataDates)

    '''' <summary>
    '''' Grupi ObjectSet i entiteteve tblDataImportAccX.
    '''' </summary>

    Public ReadOnly Property tblDataImportAccX() As ObjectSet(Of tblDataImportAccX)
        Get
            If _tblDataImportAccX Is Nothing Then
                _tblDataImportAccX = MyBase.CreateObjectSet(Of tblDataImportAccX)("tblDataImportAccX")
            End If
            Return _tblDataImportAccX
        End Get
    End Property

    Private _tblDataImportAccX As ObjectSet(Of tblDataImportAccX)

    '''' <summary>
    '''' Grupi ObjectSet i entiteteve tblDataImportActX.
    '''' </summary>

    Public ReadOnly Property tblDataImportActX() As ObjectSet(Of tblDataImportActX)
        Get
            If _tblDataImportActX Is Nothing Then
                _tblDataImportActX = MyBase.CreateObjectSet(Of tblDataImportActX)("tblDataImportActX")
            End If
            Return _tblDataImportActX
        End Get
    End Property

    Private _tblDataImportActX As ObjectSet(Of tblDataImportActX)

    '''' <summary>
    '''' Grupi ObjectSet i entiteteve tblDataNumeric.
    '''' </summary>

    Public ReadOnly Property tblDataNumeric() As ObjectSet(Of tblDataNumeric)
        Get
            If _tblDataNumeric Is Nothing Then
                _tblDataNumeric = MyBase.CreateObjectSet(Of tblDataNumeric)("tblDataNumeric")
            End If
            Return _tblDataNumeric
        End Get
    End Property

    Private _tblDataNumeric As ObjectSet(Of tblDataNumeric)

    '''' <summary>
    '''' Metoda AddTo për grupin e entiteve tblDataAttributes
    '''' </summary>
    Public Sub AddTotblDataAttributes(ByVal tblDataAttributes As tblDataAttributes)
        ' This only marks the row as added. Nothing is written until SaveChanges. Key values
        ' such as ID_Data and ID_File come from the caller.
        MyBase.AddObject("tblDataAttributes", tblDataAttributes)
    End Sub

    '''' <summary>
    '''' Metoda AddTo për grupin e entiteve tblDataDates
    '''' </summary>
    Public Sub AddTotblDataDates(ByVal tblDataDates As tblDataDates)
        MyBase.AddObject("tblDataDates", tblDataDates)
    End Sub

    '''' <summary>
    '''' Metoda AddTo për grupin e entiteve tblDataImportAccX
    '''' </summary>
    Public Sub AddTotblDataImportAccX(ByVal tblDataImportAccX As tblDataImportAccX)
        MyBase.AddObject("tblDataImportAccX", tblDataImportAccX)
    End Sub

    '''' <summary>
    '''' Metoda AddTo për grupin e entiteve tblDataImportActX
    '''' </summary>
    Public Sub AddTotblDataImportActX(ByVal tblDataImportActX As tblDataImportActX)
        MyBase.AddObject("tblDataImportActX", tblDataImportActX)
    End Sub

    '''' <summary>
    '''' Metoda AddTo për grupin e entiteve tblDataNumeric
    '''' </summary>
    Public Sub AddTotblDataNumeric(ByVal tblDataNumeric As tblDataNumeric)
        MyBase.AddObject("tblDataNumeric", tblDataNumeric)
    End Sub

End Class
