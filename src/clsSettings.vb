' Serializable container for the database path, target IP address and target port. The string
' setters keep the previous value when given blank or whitespace-only text, so those fields stay
' empty only until they are first set.
Option Explicit On
<Serializable()> Public Class clsSettings
    Private _DatabasePath As String = ""
    Private _TargetIPAddress As String = ""
    Private _TargetPort As Integer = 0

    Public Property DatabasePath As String
        Get
            Return _DatabasePath
        End Get
        Set(ByVal value As String)
            If value.Trim <> "" Then
                _DatabasePath = value
            End If
        End Set
    End Property
    Public Property TargetIPAddress As String
        Get
            Return _TargetIPAddress
        End Get
        Set(ByVal value As String)
            If value.Trim <> "" Then
                _TargetIPAddress = value
            End If
        End Set
    End Property
    Public Property TargetPort As Integer
        Get
            Return _TargetPort
        End Get
        Set(ByVal value As Integer)
            ' Stores any integer unchecked, including zero or negative values.
            _TargetPort = value
        End Set
    End Property
End Class
