' Stand-in for System.Windows.Media.Color and ColorConverter of WPF's PresentationCore, which Mono
' lacks: only what the export code calls (a colour from "#AARRGGBB" or "#RRGGBB").
Namespace System.Windows.Media

    Public Structure Color
        Public Property A As Byte
        Public Property R As Byte
        Public Property G As Byte
        Public Property B As Byte
    End Structure

    Public Class ColorConverter
        Public Shared Function ConvertFromString(Value As String) As Object
            Dim Hex As String = Value.TrimStart("#"c)
            If Hex.Length = 6 Then Hex = "FF" & Hex
            If Hex.Length <> 8 Then Throw New FormatException("Token is not valid: " & Value)
            Dim Argb As UInteger = Convert.ToUInt32(Hex, 16)
            Return New Color With {.A = CByte(Argb >> 24), .R = CByte((Argb >> 16) And &HFF), .G = CByte((Argb >> 8) And &HFF), .B = CByte(Argb And &HFF)}
        End Function
    End Class

End Namespace
