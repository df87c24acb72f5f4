' Stand-in for NBidi: the one call strForm.vb makes, handed on to Debian's libfribidi0 (fribidi_log2vis).

Namespace NBidi

    Public NotInheritable Class NBidi

        Private Sub New()
        End Sub

        ' FRIBIDI_PAR_ON (fribidi-bidi-types.h): base direction taken from the first strong character.
        Private Const FRIBIDI_PAR_ON As UInteger = &H40UI

        <DllImport("libfribidi.so.0", CallingConvention:=CallingConvention.Cdecl)>
        Private Shared Function fribidi_log2vis(str As Integer(), len As Integer, ByRef pbase_dir As UInteger,
                                                <Out> visual_str As Integer(), positions_L_to_V As IntPtr,
                                                <Out> positions_V_to_L As Integer(), embedding_levels As IntPtr) As SByte
        End Function

        ''' <summary>
        ''' Reorders one line of text from logical (typed) order to visual order, left to right as
        ''' displayed, with mirroring and Arabic/Persian shaping as fribidi_log2vis does by default.
        ''' The U+FEFF filler that fribidi leaves after a ligature (e.g. lam-alef) is dropped.
        ''' </summary>
        Public Shared Function LogicalToVisual(text As String) As String
            If String.IsNullOrEmpty(text) Then Return text

            ' UTF-16 -> UTF-32 code points; a lone surrogate is passed on as it is.
            Dim points As New List(Of Integer)(text.Length)
            Dim i = 0
            While i < text.Length
                If Char.IsSurrogatePair(text, i) Then
                    points.Add(Char.ConvertToUtf32(text(i), text(i + 1)))
                    i += 2
                Else
                    points.Add(AscW(text(i)))
                    i += 1
                End If
            End While

            Dim logical = points.ToArray()
            Dim visual(logical.Length - 1) As Integer
            Dim toLogical(logical.Length - 1) As Integer
            Dim baseDir = FRIBIDI_PAR_ON
            If fribidi_log2vis(logical, logical.Length, baseDir, visual, IntPtr.Zero, toLogical, IntPtr.Zero) = 0 Then
                Throw New InvalidOperationException("fribidi_log2vis failed.")
            End If

            ' UTF-32 -> UTF-16.
            Dim result As New StringBuilder(text.Length)
            For v = 0 To visual.Length - 1
                Dim point = visual(v)
                If point = &HFEFF AndAlso logical(toLogical(v)) <> &HFEFF Then Continue For
                If point > &HFFFF AndAlso point <= &H10FFFF Then
                    result.Append(Char.ConvertFromUtf32(point))
                Else
                    result.Append(ChrW(point And &HFFFF))
                End If
            Next
            Return result.ToString()
        End Function
    End Class

End Namespace
