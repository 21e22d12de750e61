' Stand-in for the print and export of the host's pivot, chart and gauge controls (and of the grid): the files
' and the print preview that the module's output jobs ask for.

Namespace SytaVan

    Partial Public Class NTSXXPIVT
        Public Overridable Sub NTSExportXls(ByVal strFile As String, ByVal bApri As Boolean, Optional ByVal bUnisciRighe As Boolean = False)
            Throw New NotImplementedException("NTSXXPIVT.NTSExportXls: export comes with the [Output] issue")
        End Sub

        Public Overridable Sub NTSExportXlsx(ByVal strFile As String, ByVal bApri As Boolean, Optional ByVal bUnisciRighe As Boolean = False)
            Throw New NotImplementedException("NTSXXPIVT.NTSExportXlsx: export comes with the [Output] issue")
        End Sub

        Public Overridable Sub NTSExportRtf(ByVal strFile As String, ByVal bApri As Boolean, Optional ByVal bUnisciRighe As Boolean = False)
            Throw New NotImplementedException("NTSXXPIVT.NTSExportRtf: export comes with the [Output] issue")
        End Sub

        Public Overridable Sub NTSExportHtml(ByVal strFile As String, ByVal bApri As Boolean, Optional ByVal bUnisciRighe As Boolean = False)
            Throw New NotImplementedException("NTSXXPIVT.NTSExportHtml: export comes with the [Output] issue")
        End Sub

        Public Overridable Sub NTSExportText(ByVal strFile As String, ByVal bApri As Boolean, Optional ByVal bUnisciRighe As Boolean = False)
            Throw New NotImplementedException("NTSXXPIVT.NTSExportText: export comes with the [Output] issue")
        End Sub

        Public Overridable Sub NTSExportPdf(ByVal strFile As String, ByVal bApri As Boolean, Optional ByVal bUnisciRighe As Boolean = False)
            Throw New NotImplementedException("NTSXXPIVT.NTSExportPdf: export comes with the [Output] issue")
        End Sub

        Public Overridable Sub NTSPrint(ByVal nDestin As Integer)
            Throw New NotImplementedException("NTSXXPIVT.NTSPrint: printing comes with the [Output] issue")
        End Sub
    End Class

    Partial Public Class NTSXXCHAR
        ''' <summary>The chart as an image of the control's size; bSfondo draws the background colour (else transparent).</summary>
        Public Overridable Sub NTSExportImageStream(ByRef img As Image, ByVal bSfondo As Boolean)
            Dim bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
            Using g As Graphics = Graphics.FromImage(bmp)
                If bSfondo Then g.Clear(BackColor)
                Disegna(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
            End Using
            img = bmp
        End Sub

        Public Overridable Sub NTSExportPdf(ByVal strFile As String, ByVal bApri As Boolean)
            Throw New NotImplementedException("NTSXXCHAR.NTSExportPdf: export comes with the [Output] issue")
        End Sub

        Public Overridable Sub NTSExportXls(ByVal strFile As String, ByVal bApri As Boolean)
            Throw New NotImplementedException("NTSXXCHAR.NTSExportXls: export comes with the [Output] issue")
        End Sub

        Public Overridable Sub NTSExportHtml(ByVal strFile As String, ByVal bApri As Boolean)
            Throw New NotImplementedException("NTSXXCHAR.NTSExportHtml: export comes with the [Output] issue")
        End Sub

        Public Overridable Sub NTSPrint(ByVal nDestin As Integer)
            Throw New NotImplementedException("NTSXXCHAR.NTSPrint: printing comes with the [Output] issue")
        End Sub
    End Class

    Partial Public Class NTSXXCRUS
        Public Overridable Sub NTSExportPdf(ByVal strFile As String, ByVal bApri As Boolean)
            Throw New NotImplementedException("NTSXXCRUS.NTSExportPdf: export comes with the [Output] issue")
        End Sub

        Public Overridable Sub NTSExportXls(ByVal strFile As String, ByVal bApri As Boolean)
            Throw New NotImplementedException("NTSXXCRUS.NTSExportXls: export comes with the [Output] issue")
        End Sub

        Public Overridable Sub NTSExportHtml(ByVal strFile As String, ByVal bApri As Boolean)
            Throw New NotImplementedException("NTSXXCRUS.NTSExportHtml: export comes with the [Output] issue")
        End Sub

        Public Overridable Sub NTSPrint(ByVal nDestin As Integer)
            Throw New NotImplementedException("NTSXXCRUS.NTSPrint: printing comes with the [Output] issue")
        End Sub
    End Class

    Partial Public Class NTSGridView
        Public Sub NTSExportXLS(ByVal strFileName As String, ByVal bOpen As Boolean)
            Throw New NotImplementedException("NTSGridView.NTSExportXLS: export comes with the [Output] issue")
        End Sub

        Public Sub NTSExportRTF(ByVal strFileName As String, ByVal bOpen As Boolean)
            Throw New NotImplementedException("NTSGridView.NTSExportRTF: export comes with the [Output] issue")
        End Sub

        Public Sub NTSPrintPreview()
            Throw New NotImplementedException("NTSGridView.NTSPrintPreview: printing comes with the [Output] issue")
        End Sub
    End Class

End Namespace
