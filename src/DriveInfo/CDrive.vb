' Holds one drive's letter, label, serial number, file system, type and space figures, all set
' once by a constructor and exposed only through read-only properties. Capacity and free space are
' stored as enSpace pairs that keep the raw byte count beside a text form, which ConvertFreeBytes
' builds at construction time. The one-argument constructor builds a placeholder for an absent
' drive, with zero space. The shared helpers scale a byte count by powers of 1024 and round it to
' two decimals.
Imports System.Management
Imports System.Windows.Forms

Namespace DriveInfo
Public Class CDrive
#Region " Enumerations and Structures "

    ''' <summary>
    ''' Number is kept for sorting or arithmetic and Text for display; the two agree only because
    ''' both constructors set them together from the same value.
    ''' </summary>
    Public Structure enSpace

        Public Number As Double
        Public Text As String
    End Structure

    Public Enum eDriveTypes
        ''' <summary>
        ''' Each member has an explicit number, so a raw integer drive type code can be cast to this
        ''' enum; values outside 1 to 5 have no named member.
        ''' </summary>
        No_Root = 1

        Removable = 2

        Fixed = 3

        Remote = 4

        CDRom = 5

    End Enum

#End Region

#Region " Private Variables "

    Private m_sDriveType As eDriveTypes
    Private m_sLabel As String
    Private m_sSerialNumber As String
    Private m_sFileSystem As String

    Private m_sDriveLetter As String

    Private m_dCapacity As New enSpace
    Private m_dFreeSpace As New enSpace

#End Region

#Region " General Methods "

    Public Sub New(ByVal Letter As String, _
                   ByVal sLabel As String, _
                   ByVal sSerialNumber As String, _
                   ByVal sFileSystem As String, _
                   ByVal sDriveType As eDriveTypes, _
                   ByVal dCapacity As Double, _
                   ByVal dFreeSpace As Double)

        m_sDriveLetter = Letter
        m_sLabel = sLabel
        m_sSerialNumber = sSerialNumber
        m_sFileSystem = sFileSystem

        m_dCapacity.Number = dCapacity
        m_dCapacity.Text = ConvertFreeBytes(dCapacity)

        m_dFreeSpace.Number = dFreeSpace
        m_dFreeSpace.Text = ConvertFreeBytes(dFreeSpace)

        m_sDriveType = sDriveType
    End Sub

    ''' <summary>
    ''' Serial number and file system stay Nothing here, and the drive type stays at its default of
    ''' 0, which matches no named member.
    ''' </summary>
    Public Sub New(ByVal Letter As String)
        m_sDriveLetter = Letter

        m_sLabel = "Drive is not present"
        m_dCapacity.Number = 0
        m_dCapacity.Text = ConvertFreeBytes(0)

        m_dFreeSpace.Number = 0
        m_dFreeSpace.Text = ConvertFreeBytes(0)

    End Sub

    ''' <summary> 
    ''' Formats the free bytes int a string. 
    ''' </summary> 
    ''' <param name="Value">The double value.</param> 
    ''' <returns>String representation of the Double.</returns> 
    ''' <remarks>Formats to TB, GB, MB, KB or Bytes.</remarks> 
    Public Shared Function ConvertFreeBytes(ByVal Value As Double) As String

        ' For example, 1610612736 bytes is at least 1073741824 but below the TB bound, so it
        ' becomes 1.5 and returns "1.5 GB". Negative values fall through to the bytes branch, and
        ' only NaN fails every comparison and reaches Else.
        If Value >= 1099511627776 Then ' First check TeraBytes 
            Value = Value / 1099511627776
            Value = Math.Round(Value, 2)
            Return Value.ToString & " TB"
        ElseIf Value >= 1073741824 And Value < 1099511627776 Then 'first check GigaBytes 
            Value = Value / 1073741824
            Value = Math.Round(Value, 2)
            Return Value.ToString & " GB"
        ElseIf Value >= 1048576 And Value < 1073741824 Then  'Check Megabytes 
            Value = Value / 1048576
            Value = Math.Round(Value, 2)
            Return Value.ToString & " MB"
        ElseIf Value >= 1024 And Value < 1048576 Then 'Check Kilobytes 
            Value = Value / 1024
            Value = Math.Round(Value, 2)
            Return Value.ToString & " KB"
        ElseIf Value < 1024 Then 'Just Bytes 
            Value = Math.Round(Value, 2)
            Return Value.ToString & " Bytes"
        Else
            Return "0"
        End If

    End Function

    ''' <summary>
    ''' Uses the same thresholds but drops the unit, so the string alone does not show its scale:
    ''' 2048 and 2097152 both give "2".
    ''' </summary>
    Public Shared Function ConvertFreeBytesWithoutUnit(ByVal Value As Double) As String

        If Value >= 1099511627776 Then ' First check TeraBytes 
            Value = Value / 1099511627776
            Value = Math.Round(Value, 2)
            Return Value.ToString
        ElseIf Value >= 1073741824 And Value < 1099511627776 Then 'first check GigaBytes 
            Value = Value / 1073741824
            Value = Math.Round(Value, 2)
            Return Value.ToString
        ElseIf Value >= 1048576 And Value < 1073741824 Then  'Check Megabytes 
            Value = Value / 1048576
            Value = Math.Round(Value, 2)
            Return Value.ToString
        ElseIf Value >= 1024 And Value < 1048576 Then 'Check Kilobytes 
            Value = Value / 1024
            Value = Math.Round(Value, 2)
            Return Value.ToString
        ElseIf Value < 1024 Then 'Just Bytes 
            Value = Math.Round(Value, 2)
            Return Value.ToString
        Else
            Return "0"
        End If

    End Function
    ''' <summary>
    ''' Always scales to MB whatever the size: 5368709120 gives "5120 MB", while 1024 rounds to 0
    ''' and gives "0 MB".
    ''' </summary>
    Public Shared Function ConvertFreeBytesToMB(ByVal Value As Double) As String

        Value = Value / 1048576
        Value = Math.Round(Value, 2)
        Return Value.ToString & " MB"


    End Function
#End Region

#Region " Properties "

    Public ReadOnly Property DriveLetter() As String
        Get
            Return m_sDriveLetter
        End Get
    End Property

    Public ReadOnly Property DriveType() As eDriveTypes
        Get
            Return m_sDriveType
        End Get
    End Property

    Public ReadOnly Property Label() As String
        Get
            Return m_sLabel
        End Get
    End Property

    Public ReadOnly Property SerialNumber() As String
        Get
            Return m_sSerialNumber
        End Get
    End Property

    Public ReadOnly Property FileSystem() As String
        Get
            Return m_sFileSystem
        End Get
    End Property

    ''' <summary>
    ''' enSpace is a structure, so callers get a copy, and changing its fields does not alter the
    ''' stored value.
    ''' </summary>
    Public ReadOnly Property TotalSpace() As enSpace
        Get
            Return m_dCapacity
        End Get
    End Property

    Public ReadOnly Property FreeSpace() As enSpace
        Get
            Return m_dFreeSpace
        End Get
    End Property

#End Region
End Class
End Namespace
