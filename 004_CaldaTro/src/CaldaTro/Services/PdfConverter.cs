/*
 * Turns a PrintDocument into a PDF. It renders the document through a PreviewPrintController
 * instead of a printer, then puts each rendered page bitmap full-size on its own PdfSharp page.
 * The document's own controller is restored afterwards, even if printing or saving throws. Because
 * the pages become images, the PDF holds no selectable text.
 */
using PdfSharp.Drawing;
using PdfSharp.Pdf;
using System;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;

namespace CaldaTro.Services
{
    public class PdfConverter
    {
        public void ConvertPrintDocumentToPdf(PrintDocument doc, string outputPath)
        {
            // Backup existing printer settings
            var originalController = doc.PrintController;

            // Replace with preview controller
            var previewController = new PreviewPrintController();
            doc.PrintController = previewController;

            try
            {
                // With the preview controller set, Print runs the document's page events and keeps
                // each page as an image instead of sending it to a printer.
                doc.Print(); // Generates the preview pages

                // Create PDF document
                using (PdfDocument pdfDoc = new PdfDocument())
                {
                    foreach (var previewPage in previewController.GetPreviewPageInfo())
                    {
                        PdfPage pdfPage = pdfDoc.AddPage();
                        // PhysicalSize is in hundredths of an inch, so a page of 850 by 1100
                        // becomes 8.5 by 11 inches. Dividing by 100.0 keeps fractions, so 827
                        // becomes 8.27.
                        pdfPage.Width = XUnit.FromInch(previewPage.PhysicalSize.Width / 100.0);
                        pdfPage.Height = XUnit.FromInch(previewPage.PhysicalSize.Height / 100.0);

                        using (XGraphics gfx = XGraphics.FromPdfPage(pdfPage))
                        {
                            using (Image img = previewPage.Image)
                            {
                                // Convert System.Drawing.Image to XImage
                                using (var ms = new MemoryStream())
                                {
                                    // The page is encoded as PNG in memory so PdfSharp can load it
                                    // from a stream. The position is reset so that reading starts
                                    // at the first byte.
                                    img.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                                    ms.Position = 0;
                                    using (XImage xImg = XImage.FromStream(ms))
                                    {
                                        // The bitmap is stretched over the whole page, from the
                                        // top-left corner to the full width and height.
                                        gfx.DrawImage(xImg, 0, 0, pdfPage.Width, pdfPage.Height);
                                    }
                                }
                            }
                        }
                    }

                    // Save PDF to file
                    pdfDoc.Save(outputPath);
                }
            }
            finally
            {
                // Restore original printer settings
                doc.PrintController = originalController;
            }
        }
    }
}
