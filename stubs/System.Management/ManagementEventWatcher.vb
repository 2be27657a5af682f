' Stand-in for System.Management, which Mono does not implement: only the members that frmMain's
' USB watcher uses. The USB bus is this machine's stand-in of it: the file "devices" in the folder
' that the environment variable SCANNER_STUB_DIR names, one attached device's name a line.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.IO
Imports System.Threading

Public MustInherit Class ManagementOptions
End Class

Public Class ConnectionOptions
    Inherits ManagementOptions
    Public Property EnablePrivileges As Boolean
End Class

Public Class ManagementScope
    Public Property Options As New ConnectionOptions

    ''' <summary>
    ''' This stub ignores the path, whereas the real ManagementScope keeps it as its Path.
    ''' </summary>
    Public Sub New(ByVal strPath As String)
    End Sub
End Class

Public MustInherit Class ManagementQuery
End Class

Public Class EventQuery
    Inherits ManagementQuery
End Class

Public Class WqlEventQuery
    Inherits EventQuery
    Public Property EventClassName As String
    Public Property WithinInterval As TimeSpan
    Public Property Condition As String
End Class

Public Class ManagementPath
    Public Property ClassName As String
End Class

Public Class PropertyData
    Public Property Value As Object
End Class

Public Class PropertyDataCollection
    Private ReadOnly m_dicProperties As New Dictionary(Of String, PropertyData)

    Default Public Overridable ReadOnly Property Item(ByVal propertyName As String) As PropertyData
        Get
            Return m_dicProperties(propertyName)
        End Get
    End Property

    Public Overridable Sub Add(ByVal propertyName As String, ByVal propertyValue As Object)
        m_dicProperties(propertyName) = New PropertyData With {.Value = propertyValue}
    End Sub
End Class

Public Class ManagementBaseObject
    Inherits Component

    Private ReadOnly m_objClassPath As New ManagementPath
    Private ReadOnly m_objProperties As New PropertyDataCollection

    Friend Sub New(ByVal strClassName As String)
        m_objClassPath.ClassName = strClassName
    End Sub

    Public Overridable ReadOnly Property ClassPath As ManagementPath
        Get
            Return m_objClassPath
        End Get
    End Property

    Public Overridable ReadOnly Property Properties As PropertyDataCollection
        Get
            Return m_objProperties
        End Get
    End Property
End Class

Public MustInherit Class ManagementEventArgs
    Inherits EventArgs
End Class

Public Class EventArrivedEventArgs
    Inherits ManagementEventArgs

    Private ReadOnly m_objNewEvent As ManagementBaseObject

    Friend Sub New(ByVal objNewEvent As ManagementBaseObject)
        m_objNewEvent = objNewEvent
    End Sub

    Public ReadOnly Property NewEvent As ManagementBaseObject
        Get
            Return m_objNewEvent
        End Get
    End Property
End Class

Public Delegate Sub EventArrivedEventHandler(ByVal sender As Object, ByVal e As EventArrivedEventArgs)

''' <summary>
''' Checks the device list every WithinInterval on its own thread and raises EventArrived with an
''' __InstanceCreationEvent for each name that appears and an __InstanceDeletionEvent for each that
''' goes, whose TargetInstance joins the USB controller (Antecedent) and the device (Dependent).
''' </summary>
Public Class ManagementEventWatcher
    Inherits Component

    Private ReadOnly m_objQuery As WqlEventQuery
    Private m_thdWatch As Thread
    Private m_blnStopped As Boolean

    Public Event EventArrived As EventArrivedEventHandler

    ''' <summary>
    ''' This stub ignores the scope, and the query must be a WqlEventQuery, so a plain EventQuery
    ''' fails the cast. Of the query, only WithinInterval is used: EventClassName and Condition
    ''' filter nothing. Every device name added to or removed from the list is therefore reported,
    ''' unlike the real watcher, which delivers only the events its query selects.
    ''' </summary>
    Public Sub New(ByVal scope As ManagementScope, ByVal query As EventQuery)
        m_objQuery = CType(query, WqlEventQuery)
    End Sub

    Public Sub Start()
        Dim lstBefore As List(Of String) = ReadDevices()
        m_blnStopped = False
        m_thdWatch = New Thread(Sub() Watch(lstBefore))
        m_thdWatch.IsBackground = True
        m_thdWatch.Start()
    End Sub

    Public Sub [Stop]()
        m_blnStopped = True
    End Sub

    Private Sub Watch(ByVal lstBefore As List(Of String))
        While Not m_blnStopped
            Thread.Sleep(m_objQuery.WithinInterval)
            If m_blnStopped Then Exit While
            Dim lstNow As List(Of String) = ReadDevices()
            For Each strName As String In lstNow
                If Not lstBefore.Contains(strName) Then RaiseDeviceEvent("__InstanceCreationEvent", strName)
            Next
            For Each strName As String In lstBefore
                If Not lstNow.Contains(strName) Then RaiseDeviceEvent("__InstanceDeletionEvent", strName)
            Next
            lstBefore = lstNow
        End While
    End Sub

    Private Sub RaiseDeviceEvent(ByVal strClassName As String, ByVal strDeviceName As String)
        Dim objTarget As New ManagementBaseObject("Win32_USBControllerDevice")
        objTarget.Properties.Add("Antecedent", "Win32_USBController.DeviceID=""USB\ROOT_HUB""")
        objTarget.Properties.Add("Dependent", "Win32_PnPEntity.DeviceID=USB\" & strDeviceName)
        Dim objEvent As New ManagementBaseObject(strClassName)
        objEvent.Properties.Add("TargetInstance", objTarget)
        RaiseEvent EventArrived(Me, New EventArrivedEventArgs(objEvent))
    End Sub

    Private Shared Function ReadDevices() As List(Of String)
        Dim lstDevices As New List(Of String)
        Dim strFile As String = Path.Combine(If(Environment.GetEnvironmentVariable("SCANNER_STUB_DIR"), ""), "devices")
        If File.Exists(strFile) Then
            For Each strLine As String In File.ReadAllLines(strFile)
                If strLine.Trim().Length > 0 Then lstDevices.Add(strLine.Trim())
            Next
        End If
        Return lstDevices
    End Function
End Class
