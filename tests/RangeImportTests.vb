''' <summary>Importación automatizada: the start and end addresses are typed into two InputBoxes.</summary>
Public Class RangeImportTests
    ''' <summary>
    ''' The first case crosses an octet boundary, from .255 to the next .0; the reversed and
    ''' out-of-range cases add no rows.
    ''' </summary>
    <Theory>
    <InlineData("10.0.0.254", "10.0.1.1", "10.0.0.254 10.0.0.255 10.0.1.0 10.0.1.1", "Generación Completa")>
    <InlineData("10.0.1.5", "10.0.0.9", "", "Error de Rango")>
    <InlineData("10.0.0.256", "10.0.1.1", "", "Error de IP")>
    Public Sub Range_AddsEveryAddressInOrder_OrNoneWhenReversedOrBad(first As String, last As String, added As String, caption As String)
        Using form = OpenForm1(ConfigWith())
            Dim captions = Answering({first, last}, Sub() form.btnGenerarIPs.PerformClick())

            ' Joins the IP of each row but the last, so the failing cases compare against the
            ' empty string.
            Assert.Equal(added, String.Join(" ", Enumerable.Range(0, form.dgvIPs.Rows.Count - 1).Select(Function(i) Cell(form, i, "IP"))))
            ' Only the final window's caption is checked, so it must come after both InputBoxes
            ' are answered.
            Assert.Equal(caption, captions.Last())
        End Using
    End Sub
End Class
