' Builds two small one-page A4 PDF documents as strings, writes each to a file in the working
' directory, hands it to Process.Start and closes the form. Both methods follow the same order:
' header, numbered objects, then a content stream whose /Length placeholder is patched with the
' measured size. After that come an xref table with offsets found by searching the finished object
' headers, the trailer and startxref. Offsets are counted in characters, so the text must be
' written in a one-byte-per-character encoding that matches the fonts. The methods share no state.
Imports System.IO
Imports System.Data.SqlServerCe

Partial Public Class FSuche
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Object 1 is the catalog and object 7 the info dictionary; the trailer's /Root and /Info must
    ''' name these same numbers.
    ''' </summary>
    Private Sub pdf16()
        Dim sb As String
        sb = "%PDF-1.6" + vbCrLf

        sb = sb + "1 0 obj <</Lang(DE) /Outlines 2 0 R /Pages 3 0 R /Type /Catalog>> endobj" + vbCrLf
        sb = sb + "2 0 obj <</Count 0 /Type /Outlines>> endobj" + vbCrLf
        sb = sb + "3 0 obj <</Kids [4 0 R] /Count 1 /Type /Pages>> endobj" + vbCrLf
        sb = sb + "4 0 obj <</Parent 3 0 R /MediaBox [0 0 595.276 841.89] /Resources 5 0 R /Contents 8 0 R /Type /Page>> endobj" + vbCrLf
        sb = sb + "5 0 obj <</Font <</F1 6 0 R>> /ProcSet [/PDF /Text /ImageB /ImageC /ImageI]>> endobj" + vbCrLf
        sb = sb + "6 0 obj <</BaseFont /Helvetica /Subtype /Type1 /Name /F1 /Encoding /MacRomanEncoding /Type /Font>> endobj" + vbCrLf
        sb = sb + "7 0 obj <</Creator (Tex) /Producer (SM) /CreationDate (20140322120000Z)>> endobj" + vbCrLf

        ' /Length has to give the byte count of the stream data between the stream line and
        ' endstream; the 547 is replaced by the measured count below.
        sb = sb + "8 0 obj << /Length 547 >>" + vbCrLf
        sb = sb + "stream" + vbCrLf
        ' streamAnfang counts up to and including the CRLF after the stream keyword, so the
        ' measured length starts at the first content byte.
        Dim streamAnfang As Integer = Len(sb)
        sb = sb + "  0.5 0 0 rg 0 1 0 RG" + vbCrLf
        sb = sb + "  /F1 11 Tf" + vbCrLf
        sb = sb + "  BT 72 770 Td (ich teste hier eine ganze Menge Buchstaben, mit ä, ö und ü) Tj " + vbCrLf
        sb = sb + "  72 550 20 20 re f" + vbCrLf
        sb = sb + "  0 0 0 rg "
        sb = sb + "  /F1 11 Tf 13 TL" + vbCrLf
        sb = sb + "  T* (falls Euch das interessiert...) Tj /F1 11 Tf 0.5 1 0.5 rg T*  (und ich das sagen will) Tj /F1 11 Tf 0 0 0 rg ET " + vbCrLf
        sb = sb + "  BT 72 500 Td (nun wollen wir noch die zweite Zeile sehen) Tj ET" + vbCrLf
        sb = sb + "  0.1 w 72 468 m 518 468 l f" + vbCrLf
        ' Two Bézier segments draw a half circle of radius 100 around (200,100); 55.23 is 100
        ' times the usual 0.5523 control-point factor for circular arcs.
        sb = sb + "  300 100 m 300 155.23 255.23 200 200 200 c 144.77 200 100 155.23 100 100 c S" + vbCrLf
        sb = sb + "  400 100 m 400 200 l 410 200 l 410 280 490 280 490 200 c 500 200 l 500 100 l S" + vbCrLf
        sb = sb + "" + vbCrLf

        Dim streamEnde As Integer
        streamEnde = Len(sb)
        ' The length includes the final CRLF of the last content line. The Replace runs before the
        ' xref is built, so if the new number has a different digit count than 547, the shifted
        ' object positions are still measured correctly.
        sb = Replace(sb, "/Length 547", "/Length " & (streamEnde - streamAnfang))
        sb = sb + "endstream" + vbCrLf
        sb = sb + "endobj" + vbCrLf
        Dim xrefPos As Integer
        xrefPos = Len(sb)
        ' Referenztabelle: each object starts right after the line break before "n 0 obj".
        sb = sb + "xref 0 9" + vbCrLf
        ' Each xref entry is exactly 20 bytes: ten digits, space, five digits, space, type letter,
        ' space and CRLF. Entry 0 heads the free list with generation 65535.
        sb = sb + "0000000000 65535 f " + vbCrLf
        For nr As Integer = 1 To 8
            ' InStr gives the 1-based position of the CR in front of the header; adding 1 yields
            ' the 0-based offset of the header itself. Example: the 10-character header line puts
            ' that CR at position 9, so object 1 is recorded as 0000000010.
            sb = sb + Format(InStr(sb, vbCrLf & nr & " 0 obj") + 1, "0000000000") + " 00000 n " + vbCrLf
        Next
        sb = sb + "trailer" + vbCrLf
        ' /Size is one more than the highest object number, counting object 0.
        sb = sb + "<< /Size 9" + vbCrLf
        sb = sb + "/Info 7 0 R" + vbCrLf
        sb = sb + "/Root 1 0 R" + vbCrLf
        sb = sb + ">>" + vbCrLf
        ' startxref gives the offset of the xref keyword, taken as the string length before it;
        ' written with the font's one-byte encoding, each character is one byte.
        sb = sb + "startxref " & xrefPos & vbCrLf

        sb = sb + "%%EOF" + vbCrLf

        ' WriteAllText replaces any existing file of that name. MacRoman (code page 10000) is the
        ' font's encoding.
        File.WriteAllText("Text.pdf", sb, System.Text.Encoding.GetEncoding(10000))
        Process.Start("Text.pdf")
        Me.Close()

    End Sub

    ''' <summary>
    ''' Same steps as pdf16 with different numbering: info is object 1 and catalog 2, and MediaBox
    ''' and fonts sit on the page tree so page 6 inherits them.
    ''' </summary>
    Private Sub pdf14()
        Dim sb As String
        sb = "%PDF-1.6" + vbCrLf
        sb = sb + "1 0 obj <</Title (Text) /Producer (eArchiv) /CreationDate (20140322120000Z)>> endobj" + vbCrLf
        sb = sb + "2 0 obj << /Type /Catalog /Pages 3 0 R /PageLayout /OneColumn>> endobj" + vbCrLf
        sb = sb + "3 0 obj << /Type /Pages /MediaBox [0 0 595.276 841.89]" + vbCrLf
        sb = sb + "  /Resources << /Font << /F1 4 0 R /F2 5 0 R >> /ProcSet [/PDF /Text /ImageB /ImageC /ImageI] >>" + vbCrLf
        sb = sb + "  /Kids [6 0 R] /Count 1 >> endobj" + vbCrLf
        sb = sb + "4 0 obj << /Type /Font /Subtype /TrueType /BaseFont /Arial /Encoding /WinAnsiEncoding /Differencies /A/B/D/E/F/G/H/I/K/L/M/P/S/T/U/W/a/ampersand/b/c/comma/d/e/eight/f/five/four/g/h/i/j/k/l/m/n/nine/o/odieresis/one/p/period/quotedblbase/quotedblleft/r/s/slash/space/t/three/two/u/udieresis/v/w/z/zero /FirstChar 0 /LastChar 255>> endobj" + vbCrLf
        sb = sb + "5 0 obj << /Type /Font " + vbCrLf
        sb = sb + "  /Subtype /Type1 /BaseFont /Helvetica-Bold /Encoding /WinAnsiEncoding >> endobj" + vbCrLf
        sb = sb + "6 0 obj << /Type /Page /Parent 3 0 R /Contents 7 0 R >> endobj" + vbCrLf
        sb = sb + "7 0 obj << /Length 547 >>" + vbCrLf
        sb = sb + "stream" + vbCrLf
        Dim streamAnfang As Integer = Len(sb)
        sb = sb + "  0.5 0 0 rg 0 1 0 RG" + vbCrLf
        sb = sb + "  /F1 11 Tf" + vbCrLf
        sb = sb + "  BT 72 770 Td (ich teste hier eine ganze Menge Buchstaben, mit ä, ö und ü) Tj " + vbCrLf
        sb = sb + "  72 550 20 20 re f" + vbCrLf
        sb = sb + "  0 0 0 rg " + vbCrLf
        sb = sb + "  /F1 11 Tf 13 TL" + vbCrLf
        ' The middle phrase switches to F2, the bold Helvetica, and back to F1 before ET.
        sb = sb + "  T* (falls Euch das interessiert...) Tj /F2 11 Tf 0.5 1 0.5 rg T*  (und ich das sagen will) Tj /F1 11 Tf 0 0 0 rg ET " + vbCrLf
        sb = sb + "  BT 72 500 Td (nun wollen wir noch die zweite Zeile sehen) Tj ET" + vbCrLf
        sb = sb + "  0.1 w 72 468 m 518 468 l f" + vbCrLf
        sb = sb + "  300 100 m 300 155.23 255.23 200 200 200 c 144.77 200 100 155.23 100 100 c S" + vbCrLf
        sb = sb + "  400 100 m 400 200 l 410 200 l 410 280 490 280 490 200 c 500 200 l 500 100 l S" + vbCrLf
        Dim streamEnde As Integer
        streamEnde = Len(sb)
        sb = Replace(sb, "/Length 547", "/Length " & (streamEnde - streamAnfang))
        sb = sb + "endstream" + vbCrLf
        sb = sb + "endobj" + vbCrLf
        Dim xrefPos As Integer
        xrefPos = Len(sb)
        ' Referenztabelle: each object starts right after the line break before "n 0 obj".
        sb = sb + "xref 0 8" + vbCrLf
        sb = sb + "0000000000 65535 f " + vbCrLf
        For nr As Integer = 1 To 7
            ' Seven objects here, so the loop and the xref count of 8 stop one lower than in
            ' pdf16; code page 1252 is also one byte per character, keeping these offsets valid.
            sb = sb + Format(InStr(sb, vbCrLf & nr & " 0 obj") + 1, "0000000000") + " 00000 n " + vbCrLf
        Next
        ' Trailer
        sb = sb + "trailer" + vbCrLf
        sb = sb + "<< /Size 8" + vbCrLf
        sb = sb + "/Info 1 0 R" + vbCrLf
        sb = sb + "/Root 2 0 R" + vbCrLf
        sb = sb + ">>" + vbCrLf
        ' Start der Referenztabelle angeben
        sb = sb + "startxref " & xrefPos & vbCrLf
        ' Dateiende
        sb = sb + "%%EOF" + vbCrLf

        ' WinAnsi (code page 1252) is the fonts' encoding.
        File.WriteAllText("Text16.pdf", sb, System.Text.Encoding.GetEncoding(1252))
        Process.Start("Text16.pdf")
        Me.Close()

    End Sub

End Class
