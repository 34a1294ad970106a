' Keeps the machine settings that belong to one Hyper-V server and hands that server to each
' machine it receives. Add writes to the inner list directly. Insertions and replacements through
' the IList path reach OnInsert and OnSet, and each of these three routes attaches the server
' itself. Item and the typed enumerator expose the entries as VirtualMachineSettings.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Linq

''' <summary>
''' Collection of VirtualMachineSettings with support custom serialization
''' </summary>
Public Class VirtualMachineSettingsCollection
    Inherits CollectionBase
    Implements IEnumerable(Of VirtualMachineSettings)

#Region " Object Lifetime "

    ''' <summary>
    ''' The owning server is required here and is handed to every machine that is added,
    ''' inserted or set.
    ''' </summary>
    Public Sub New(ByVal hvServerSettings As HVServerSettings)
        MyBase.New()
        ' This server is given to every machine added, inserted or set later.
        hyperVServerSettingsValue = hvServerSettings
    End Sub

#End Region

#Region " HyperVServerSettings "

    Private hyperVServerSettingsValue As HVServerSettings = Nothing
    Public ReadOnly Property HyperVServerSettings() As HVServerSettings
        Get
            Return hyperVServerSettingsValue
        End Get
    End Property

#End Region

#Region " Proprietà "

    Default Public Shadows Property Item(ByVal index As Integer) As VirtualMachineSettings
        Get
            ' Reads the inner list directly. An index outside 0 to Count - 1 throws
            ' ArgumentOutOfRangeException.
            Return CType(MyBase.InnerList(index), VirtualMachineSettings)
        End Get
        Set(ByVal value As VirtualMachineSettings)
            ' Writing through List runs OnSet, which attaches the server to the new value.
            MyBase.List(index) = value
        End Set
    End Property

#End Region

#Region " Metodi "

    Public Overloads Function Add(ByVal value As VirtualMachineSettings) As Integer
        ' InnerList.Add skips the OnInsert hook, so the server is attached here. A Nothing value
        ' fails on this line.
        value.HyperVServerSettings = hyperVServerSettingsValue
        Return MyBase.InnerList.Add(value)
    End Function

    Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
        CType(value, VirtualMachineSettings).HyperVServerSettings = hyperVServerSettingsValue
        MyBase.OnInsert(index, value)
    End Sub

    Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
        CType(newValue, VirtualMachineSettings).HyperVServerSettings = hyperVServerSettingsValue
        MyBase.OnSet(index, oldValue, newValue)
    End Sub

    ''' <summary>
    ''' Removes through InnerList, so OnRemove does not run. A value not in the list is ignored, and
    ''' a removed machine keeps its server reference.
    ''' </summary>
    Public Sub Remove(ByVal value As VirtualMachineSettings)
        If MyBase.InnerList.Contains(value) Then
            MyBase.InnerList.Remove(value)
        End If
    End Sub

#End Region

#Region " IEnumerable(Of VirtualMachineSettings) "

    Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of VirtualMachineSettings) Implements System.Collections.Generic.IEnumerable(Of VirtualMachineSettings).GetEnumerator
        Return MyBase.InnerList.Cast(Of VirtualMachineSettings)().GetEnumerator()
    End Function

#End Region

End Class
