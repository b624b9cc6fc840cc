' Holds the settings for scanning a range of station numbers: start and stop stations, an
' ascending flag and a collection of baud rate choices. Start and stop may be given in either
' order; SortMinMax copies them into MinStation and MaxStation with the smaller first. The
' constructor runs SortMinMax once, so the defaults give 0 to 48.
Option Explicit On
Option Strict On
Imports System
Imports Microsoft.VisualBasic
Imports System.Windows.Forms

Public Class clsDataScanOption
    Private m_colBaudrate As Collection = Nothing
    Private m_StartStation As Byte
    Private m_StopStation As Byte
    Private strErrTitle As String = "Error!  Obj " & Me.ToString & " - " & frmMain.ProgramName
    Public ReadOnly Property MinStation() As Byte
        Get
            Return Me.m_MinStation
        End Get
    End Property
    Public ReadOnly Property MaxStation() As Byte
        Get
            Return Me.m_MaxStation
        End Get
    End Property
    Private m_IsAsc As Boolean
    Private m_MinStation As Byte = 0
    Private m_MaxStation As Byte = 0
    Public Property IsAsc() As Boolean
        Get
            Return Me.m_IsAsc
        End Get
        Set(ByVal Value As Boolean)
            Me.m_IsAsc = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns the start station as hex padded to two digits; 10 gives "0A" and 48 gives "30".
    ''' </summary>
    Public ReadOnly Property StartStationNoHex() As String
        Get
            Return Hex(Me.m_StartStation).PadLeft(2, "0"c)
        End Get
    End Property
    Public ReadOnly Property StopStationNoHex() As String
        Get
            Return Hex(Me.m_StopStation).PadLeft(2, "0"c)
        End Get
    End Property
    Public Property Baudrates() As Collection
        Get
            Return Me.m_colBaudrate
        End Get
        Set(ByVal Value As Collection)
            Me.m_colBaudrate = Value
        End Set
    End Property
    Public Property StartStationNo() As Byte
        Get
            Return Me.m_StartStation
        End Get
        Set(ByVal Value As Byte)
            ' Accepts 0 to 254; 255 shows a message and then raises error 5020, so the caller gets
            ' an exception and the old value stays. MinStation and MaxStation do not change until
            ' SortMinMax is called.
            If (Value >= 0 And _
                Value <= 254) Then
                Me.m_StartStation = Value
            Else
                MessageBox.Show("Error! Property StationNo : Out Of Range.", strErrTitle, MessageBoxButtons.OK)
                Err.Raise(5020, , "Property StationNo Out Of Range")
            End If
        End Set
    End Property
    Public Property StopStationNo() As Byte
        Get
            Return Me.m_StopStation
        End Get
        Set(ByVal Value As Byte)
            If (Value >= 0 And _
                Value <= 254) Then
                Me.m_StopStation = Value
            Else
                MessageBox.Show("Error! Property StationNo : Out Of Range.", strErrTitle, MessageBoxButtons.OK)
                Err.Raise(5020, , "Property StationNo Out Of Range")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Only orders the two values; equal values give the same Min and Max.
    ''' </summary>
    Public Sub SortMinMax()
        If (Me.m_StartStation <= Me.m_StopStation) Then
            Me.m_MinStation = Me.m_StartStation
            Me.m_MaxStation = Me.m_StopStation
        Else
            Me.m_MinStation = Me.m_StopStation
            Me.m_MaxStation = Me.m_StartStation
        End If
    End Sub
    ''' <summary>
    ''' Adds the five Byte values 0 to 4 to the baud rate collection at positions 1 to 5, with no
    ''' keys.
    ''' </summary>
    Public Sub New()
        Dim i As Byte
        Me.m_colBaudrate = New Collection
        For i = 0 To 4
            Me.m_colBaudrate.Add(i, Nothing, Nothing, Nothing)
        Next
        Me.m_StartStation = 0
        Me.m_StopStation = 48
        SortMinMax()
    End Sub
End Class
