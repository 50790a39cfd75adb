''' <summary>
''' Hands PDFsharp the font files for the PDF log where GDI cannot give font data (under Mono):
''' fontconfig's fc-match names the TrueType file that stands for the family and style.
''' </summary>
Public Class PdfFontResolver
    Implements PdfSharp.Fonts.IFontResolver

    Public Function ResolveTypeface(ByVal familyName As String, ByVal isBold As Boolean, ByVal isItalic As Boolean) As PdfSharp.Fonts.FontResolverInfo Implements PdfSharp.Fonts.IFontResolver.ResolveTypeface
        Dim pattern As String = familyName & If(isBold, ":bold", "") & If(isItalic, ":italic", "") & ":fontformat=TrueType"
        Dim info As New ProcessStartInfo("fc-match", "-f %{file} """ & pattern & """")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Using fcMatch As Process = Process.Start(info)
            Return New PdfSharp.Fonts.FontResolverInfo(fcMatch.StandardOutput.ReadToEnd())
        End Using
    End Function

    Public Function GetFont(ByVal faceName As String) As Byte() Implements PdfSharp.Fonts.IFontResolver.GetFont
        Return IO.File.ReadAllBytes(faceName)
    End Function
End Class
