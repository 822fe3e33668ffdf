/*
 * Analyses one invoice image with the Azure "prebuilt-invoice" model and prints what it finds to
 * the console instead of returning it. For each recognised document it prints the vendor, date and
 * total, then one line per item with its description and amount.
 */
using System;
using System.IO;
using System.Threading.Tasks;
using Azure;
using Azure.AI.FormRecognizer.DocumentAnalysis;

namespace WelsaVel.AI.Services
{
    public class PurchaseBillScanner
    {
        private readonly string endpoint = "यहाँ_अपना_ENDPOINT_पेस्ट_करें";
        private readonly string apiKey = "यहाँ_अपनी_KEY_1_पेस्ट_करें";

        /// <summary>
        /// Runs the analysis to completion before reading any fields, then disposes the image
        /// stream.
        /// </summary>
        public async Task ParseInvoiceAsync(string imagePath)
        {
            Console.WriteLine("बिल स्कैन हो रहा है, कृपया प्रतीक्षा करें...");
            var credential = new AzureKeyCredential(apiKey);
            var client = new DocumentAnalysisClient(new Uri(endpoint), credential);

            AnalyzeResult result;
            using (var stream = new FileStream(imagePath, FileMode.Open))
            {
                var operation = await client.AnalyzeDocumentAsync(WaitUntil.Completed, "prebuilt-invoice", stream);
                result = operation.Value;
            }

            // Unlike InvoiceParserService, every recognised document is printed, not just the
            // first.
            foreach (var doc in result.Documents)
            {
                Console.WriteLine("\n--- बिल से निकाला गया डेटा ---");

                if (doc.Fields.TryGetValue("VendorName", out var vendorName) && vendorName.FieldType == DocumentFieldType.String)
                    Console.WriteLine($"पार्टी का नाम: {vendorName.Value.AsString()}");

                if (doc.Fields.TryGetValue("InvoiceDate", out var date) && date.FieldType == DocumentFieldType.Date)
                    Console.WriteLine($"बिल की तारीख: {date.Value.AsDate()}");

                if (doc.Fields.TryGetValue("InvoiceTotal", out var total) && total.FieldType == DocumentFieldType.Currency)
                    Console.WriteLine($"कुल राशि: {total.Value.AsCurrency().Amount}");

                // Only list entries shaped as dictionaries are printed, and other entries are
                // skipped silently.
                if (doc.Fields.TryGetValue("Items", out var itemsField) && itemsField.FieldType == DocumentFieldType.List)
                {
                    Console.WriteLine("\nआइटम्स का विवरण:");
                    foreach (var item in itemsField.Value.AsList())
                    {
                        if (item.FieldType == DocumentFieldType.Dictionary)
                        {
                            var itemDict = item.Value.AsDictionary();

                            // A missing or non-string description prints as "N/A".
                            string description = itemDict.TryGetValue("Description", out var desc) && desc.FieldType == DocumentFieldType.String ? desc.Value.AsString() : "N/A";
                            // A missing amount stays null, which string interpolation prints as
                            // empty text after the separator.
                            double? amount = itemDict.TryGetValue("Amount", out var amt) && amt.FieldType == DocumentFieldType.Currency ? (double?)amt.Value.AsCurrency().Amount : null;

                            Console.WriteLine($"- {description} | राशि: {amount}");
                        }
                    }
                }
            }
        }
    }
}
