Option Strict On
Option Explicit On

Imports System.Text
Imports System.Globalization

''' <summary>
''' Decodes the base64 TimeZone value of a calendar item: the 172-byte, little-endian
''' TIME_ZONE_INFORMATION layout of Bias, StandardName, StandardDate, StandardBias, DaylightName,
''' DaylightDate and DaylightBias.
''' </summary>
Public Class frmTZDecode

    Private Shared ReadOnly Occurrences() As String = {"First", "Second", "Third", "Fourth", "Last"}

    Private Sub DecodeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DecodeButton.Click
        Me.DecodedTextBox.Text = DecodeTimeZone(Me.TimeZoneTextBox.Text.Trim())
    End Sub

    Private Shared Function DecodeTimeZone(ByVal Value As String) As String
        Dim Data() As Byte

        Try
            Data = Convert.FromBase64String(Value)
        Catch ex As FormatException
            Return "The value is not base64: " + ex.Message
        End Try

        If Data.Length <> 172 Then
            Return String.Format("The value holds {0} bytes, not the 172 bytes of a time zone.", Data.Length)
        End If

        Return String.Join(vbCrLf, New String() { _
            "Bias: " & BitConverter.ToInt32(Data, 0), _
            "StandardName: " & ReadName(Data, 4), _
            "StandardDate: " & ReadDate(Data, 68), _
            "StandardBias: " & BitConverter.ToInt32(Data, 84), _
            "DaylightName: " & ReadName(Data, 88), _
            "DaylightDate: " & ReadDate(Data, 152), _
            "DaylightBias: " & BitConverter.ToInt32(Data, 168)})
    End Function

    ''' <summary>
    ''' A name is 32 UTF-16 characters, ended by the first NUL.
    ''' </summary>
    Private Shared Function ReadName(ByVal Data() As Byte, ByVal Offset As Integer) As String
        Return Encoding.Unicode.GetString(Data, Offset, 64).Split(ChrW(0))(0)
    End Function

    ''' <summary>
    ''' A SYSTEMTIME of year, month, day of week, day, hour, minute, second and millisecond. Year 0
    ''' makes it a yearly rule, where day is the occurrence of the day of week in the month and 5
    ''' is the last one. Month 0 means no rule.
    ''' </summary>
    Private Shared Function ReadDate(ByVal Data() As Byte, ByVal Offset As Integer) As String
        Dim Fields(7) As Integer

        For i As Integer = 0 To 7
            Fields(i) = BitConverter.ToUInt16(Data, Offset + 2 * i)
        Next

        If Fields(1) = 0 Then
            Return "None"
        ElseIf Fields(0) = 0 Then
            Return String.Format("{0} {1} of {2} at {3:00}:{4:00}", _
                Occurrences(Fields(3) - 1), CType(Fields(2), DayOfWeek), _
                CultureInfo.InvariantCulture.DateTimeFormat.GetMonthName(Fields(1)), Fields(4), Fields(5))
        End If

        Return String.Format("{0:0000}-{1:00}-{2:00} {3:00}:{4:00}:{5:00}", _
            Fields(0), Fields(1), Fields(3), Fields(4), Fields(5), Fields(6))
    End Function

End Class
