/*
 * Reads invoice images with the Azure Form Recognizer "prebuilt-invoice" model and maps the
 * results into a PurchaseBillModel. ExtractInvoiceDataAsync handles one image in three steps:
 * header fields from the first document, line items from the first table whose header names a
 * product column, and ITP and guarantee figures taken from the cell to the right of their label.
 * ExtractMultiPageInvoiceAsync sends several images through one client and merges them into a
 * single model. It prefers the model's structured Items field and falls back to a smaller table
 * scan. Apart from the endpoint and key, the service holds no state, and each public call builds
 * its own client.
 */
using System;
using System.Collections.Generic;
using System.Configuration;
using System.IO;
using System.Linq;
using System.Threading.Tasks;
using Azure;
using Azure.AI.FormRecognizer.DocumentAnalysis;
using WelsaVel.AI.Models;

namespace WelsaVel.AI.Services
{
    public class InvoiceParserService
    {
        // The program's appSettings key FormRecognizerEndpoint names the service; without it the
        // local stand-in (stubs/FormRecognizer) on this machine is used.
        private readonly string _endpoint = ConfigurationManager.AppSettings["FormRecognizerEndpoint"] ?? "http://localhost:5080/";

        // ⚠️ अपनी Azure Key 1 नीचे पेस्ट करें
        private readonly string _apiKey = "<AZURE_FORM_RECOGNIZER_KEY>";

        /// <summary>
        /// इमेज से वेंडर, तारीख, टोटल और आइटम्स की टेबल निकालता है
        /// </summary>
        public async Task<PurchaseBillModel> ExtractInvoiceDataAsync(string imagePath)
        {
            // A new client is built on every call from the endpoint and key fields, so nothing is
            // shared between calls.
            var credential = new AzureKeyCredential(_apiKey);
            var client = new DocumentAnalysisClient(new Uri(_endpoint), credential);

            AnalyzeResult result;
            // FileMode.Open throws if the image does not exist. WaitUntil.Completed makes the
            // await return only after analysis has finished, so the stream can be disposed before
            // the result is read.
            using (var stream = new FileStream(imagePath, FileMode.Open))
            {
                var operation = await client.AnalyzeDocumentAsync(WaitUntil.Completed, "prebuilt-invoice", stream);
                result = operation.Value;
            }

            var billData = new PurchaseBillModel();

            // Only the first analysed document feeds the header fields and items. With no
            // document, none of these are set, but the ITP and guarantee scan below still runs
            // over result.Tables.
            if (result.Documents.Count > 0)
            {
                var doc = result.Documents[0];

                // 1. वेंडर का नाम निकालें
                if (doc.Fields.TryGetValue("VendorName", out var vendorNameField) && vendorNameField.FieldType == DocumentFieldType.String)
                    billData.VendorName = vendorNameField.Value.AsString();

                // 2. बिल नंबर निकालें
                if (doc.Fields.TryGetValue("InvoiceId", out var invoiceIdField) && invoiceIdField.FieldType == DocumentFieldType.String)
                    billData.InvoiceNumber = invoiceIdField.Value.AsString().Replace("\n", "");

                // 3. तारीख निकालें
                if (doc.Fields.TryGetValue("InvoiceDate", out var invoiceDateField) && invoiceDateField.FieldType == DocumentFieldType.Date)
                    billData.InvoiceDate = invoiceDateField.Value.AsDate().DateTime;

                // 4. कुल राशि निकालें (Grand Total)
                if (doc.Fields.TryGetValue("InvoiceTotal", out var totalField) && totalField.FieldType == DocumentFieldType.Currency)
                    billData.TotalAmount = totalField.Value.AsCurrency().Amount;

                // Like the grand total, tax is read only when the service types it as currency.
                // Otherwise TotalTax stays unset.
                if (doc.Fields.TryGetValue("TotalTax", out var taxField) && taxField.FieldType == DocumentFieldType.Currency)
                    billData.TotalTax = taxField.Value.AsCurrency().Amount;

                // 5. 🔥 नया: मजबूत टेबल पार्सिंग (Custom Row & Column Mapping)
                // 5. टेबल स्ट्रक्चर को सटीक रखने के लिए नया पार्सर
                if (result.Tables.Count > 0)
                {
                    // Tables are checked in the order the service returns them. The break further
                    // down means only the first table with a recognised name column supplies
                    // items.
                    foreach (var table in result.Tables)
                    {
                        // -1 means the column was not found. ColumnIndex is never negative, so an
                        // unfound column matches no cell in the row loop.
                        int nameCol = -1, sizeCol = -1, casesCol = -1, bottlesCol = -1, mrpCol = -1, amountCol = -1;

                        foreach (var cell in table.Cells)
                        {
                            // A cell counts as a header if it is in row 0 or the service marks it
                            // as a column header. Upper-casing makes the keyword match
                            // case-insensitive. If two header cells match the same keyword, the
                            // one enumerated later wins.
                            if (cell.RowIndex == 0 || cell.Kind == DocumentTableCellKind.ColumnHeader)
                            {
                                string upper = cell.Content.ToUpper();
                                if (upper.Contains("BRAND") || upper.Contains("DESCRIPTION") || upper.Contains("PRODUCT")) nameCol = cell.ColumnIndex;
                                if (upper.Contains("SIZE")) sizeCol = cell.ColumnIndex;
                                // One header can set several columns. For example, "CASES/BOTTLES"
                                // sets both casesCol and bottlesCol to the same index, and the
                                // else-if chain below then gives that column to cases.
                                if (upper.Contains("QTY CASES") || upper.Contains("CASES")) casesCol = cell.ColumnIndex;
                                if (upper.Contains("QTY BOTTLE") || upper.Contains("BOTTLE")) bottlesCol = cell.ColumnIndex;
                                if (upper.Contains("MRP")) mrpCol = cell.ColumnIndex;
                                // "GST AMOUNT" is skipped, while a header such as "NET AMOUNT" or
                                // plain "AMOUNT" becomes the amount column.
                                if (upper.Contains("AMOUNT") && !upper.Contains("GST")) amountCol = cell.ColumnIndex;
                            }
                        }

                        // A table with no brand, description or product header yields no items,
                        // and the loop moves on to the next table.
                        if (nameCol != -1)
                        {
                            // Row 0 is treated as the header, so data rows run from 1 to RowCount
                            // - 1.
                            for (int row = 1; row < table.RowCount; row++)
                            {
                                var item = new Models.BillItem();
                                // Only the name column marks a row as holding data. A row with
                                // numbers but no name cell is not added.
                                bool rowHasData = false;

                                // Every cell of the table is scanned for each row, so the work
                                // grows with rows times cells.
                                foreach (var cell in table.Cells)
                                {
                                    if (cell.RowIndex == row)
                                    {
                                        // लाइन-ब्रेक हटाने के लिए क्लीनअप लॉजिक
                                        string cleanText = cell.Content.Replace("\r\n", " ").Replace("\n", " ").Replace("\r", " ").Trim();
                                        // त्रुटि को रोकने के लिए स्पेशल कैरेक्टर्स को हटाना
                                        string numText = cleanText.Replace(",", "").Replace(":selected:", "").Trim();

                                        // The else-if order (name, size, cases, bottles, MRP,
                                        // amount) decides which field gets a column that matched
                                        // several headers. A failed number parse leaves the field
                                        // null instead of throwing. For example, "1,250.00"
                                        // becomes "1250.00" and then 1250. UnitPrice is never
                                        // filled here.
                                        if (cell.ColumnIndex == nameCol) { item.BrandName = cleanText; rowHasData = true; }
                                        else if (cell.ColumnIndex == sizeCol) item.Size = cleanText;
                                        else if (cell.ColumnIndex == casesCol && double.TryParse(numText, out double c)) item.QtyCases = c;
                                        else if (cell.ColumnIndex == bottlesCol && double.TryParse(numText, out double b)) item.QtyBottles = b;
                                        else if (cell.ColumnIndex == mrpCol && double.TryParse(numText, out double p)) item.MRP = p;
                                        else if (cell.ColumnIndex == amountCol && double.TryParse(numText, out double amt)) item.Amount = amt;
                                    }
                                }
                                // Rows whose name cell is blank or whitespace after cleanup are
                                // dropped.
                                if (rowHasData && !string.IsNullOrWhiteSpace(item.BrandName))
                                {
                                    billData.Items.Add(item);
                                }
                            }
                            // Leaves the table loop after the first table with a name column, even
                            // if that table produced no items.
                            break; // मुख्य प्रोडक्ट टेबल मिल गई, लूप खत्म करें
                        }
                    }
                }
            }
            // 🔥 6. IML बिल का टेबल: Value of ITP और Guarantee Fulfilled सीधे सेल से निकालें
            if (result.Tables.Count > 0)
            {
                // This scan covers every table independently of the item parsing. If a label
                // appears more than once, the last match overwrites the earlier value.
                foreach (var table in result.Tables)
                {
                    foreach (var cell in table.Cells)
                    {
                        // Line breaks become spaces so that a label wrapped across lines still
                        // matches. The Contains test also accepts longer labels around the phrase.
                        string upperContent = cell.Content.ToUpper().Replace("\n", " ").Replace("\r", " ").Trim();

                        // 1. Value of ITP ढूँढें और दाईं तरफ का वैल्यू उठाएं
                        if (upperContent == "VALUE OF ITP" || upperContent.Contains("VALUE OF ITP"))
                        {
                            // The value is taken from the cell just right of the label in the same
                            // row. For example, a label at row 3, column 2 reads "12,345" from row
                            // 3, column 3 and stores 12345. If there is no such cell or it is not
                            // numeric, ValueOfITP is left unchanged.
                            var valueCell = GetNextColumnCell(table, cell.RowIndex, cell.ColumnIndex);
                            if (valueCell != null && double.TryParse(valueCell.Content.Replace(",", "").Trim(), out double itpValue))
                                billData.ValueOfITP = itpValue;
                        }

                        // 2. Guarantee Fulfilled ढूँढें और दाईं तरफ का वैल्यू उठाएं
                        if (upperContent == "GUARANTEE FULFILLED" || upperContent.Contains("GUARANTEE FULFILLED"))
                        {
                            // Uses the same right-neighbour lookup and comma stripping as the ITP
                            // value.
                            var valueCell = GetNextColumnCell(table, cell.RowIndex, cell.ColumnIndex);
                            if (valueCell != null && double.TryParse(valueCell.Content.Replace(",", "").Trim(), out double gtValue))
                                billData.GuaranteeFulfilled = gtValue;
                        }
                    }
                }
            }

            return billData;
        }
        // 🔥 मल्टी-पेज स्कैन करने के लिए नया फंक्शन
        public async Task<PurchaseBillModel> ExtractMultiPageInvoiceAsync(List<string> imagePaths)
        {
            // One model collects data across all images, and one client is reused for every
            // request.
            var finalBillData = new PurchaseBillModel();
            var credential = new AzureKeyCredential(_apiKey);
            var client = new DocumentAnalysisClient(new Uri(_endpoint), credential);

            // Images are analysed one after another in list order. An empty list returns an empty
            // model.
            foreach (var imagePath in imagePaths)
            {
                using (var stream = new FileStream(imagePath, FileMode.Open))
                {
                    var operation = await client.AnalyzeDocumentAsync(WaitUntil.Completed, "prebuilt-invoice", stream);
                    var result = operation.Value;

                    if (result.Documents.Count > 0)
                    {
                        var doc = result.Documents[0];

                        // हेडर फ़ील्ड्स: अगर फ़ाइनल बिल्स में खाली हैं और मिल गए तो भर दें
                        if (string.IsNullOrEmpty(finalBillData.VendorName) && doc.Fields.TryGetValue("VendorName", out var vendorNameField) && vendorNameField.FieldType == DocumentFieldType.String)
                            finalBillData.VendorName = vendorNameField.Value.AsString();

                        // Vendor, invoice number and date are set only while still empty, so the
                        // first page that provides each one wins and later pages cannot overwrite
                        // it.
                        if (string.IsNullOrEmpty(finalBillData.InvoiceNumber) && doc.Fields.TryGetValue("InvoiceId", out var inv) && inv.FieldType == DocumentFieldType.String)
                            finalBillData.InvoiceNumber = inv.Value.AsString();

                        if (finalBillData.InvoiceDate == null && doc.Fields.TryGetValue("InvoiceDate", out var date) && date.FieldType == DocumentFieldType.Date)
                            finalBillData.InvoiceDate = date.Value.AsDate().DateTime;

                        // टोटल एमाउंट: लास्ट पेज का मान लें
                        if (doc.Fields.TryGetValue("InvoiceTotal", out var total) && total.FieldType == DocumentFieldType.Currency)
                            finalBillData.TotalAmount = total.Value.AsCurrency().Amount;

                        // इस पेज की टेबल्स पढ़ें
                        bool pageProcessed = false;
                        // The service's structured Items list is tried first. pageProcessed
                        // becomes true only when at least one item with a description is added.
                        if (doc.Fields.TryGetValue("Items", out var itemsField) && itemsField.FieldType == DocumentFieldType.List)
                        {
                            foreach (var itemField in itemsField.Value.AsList())
                            {
                                if (itemField.FieldType == DocumentFieldType.Dictionary)
                                {
                                    var row = itemField.Value.AsDictionary();
                                    var item = new BillItem();

                                    if (row.TryGetValue("Description", out var desc) && desc.FieldType == DocumentFieldType.String)
                                        item.BrandName = desc.Value.AsString();

                                    // The item's Quantity is stored as QtyCases, and only when it
                                    // is typed as a double.
                                    if (row.TryGetValue("Quantity", out var qty) && qty.FieldType == DocumentFieldType.Double)
                                        item.QtyCases = qty.Value.AsDouble();

                                    if (row.TryGetValue("Amount", out var amt) && amt.FieldType == DocumentFieldType.Currency)
                                        item.Amount = amt.Value.AsCurrency().Amount;

                                    // Entries without a description are skipped and do not count
                                    // toward pageProcessed, so a page of such entries still falls
                                    // back to the table scan.
                                    if (!string.IsNullOrWhiteSpace(item.BrandName))
                                    {
                                        finalBillData.Items.Add(item);
                                        pageProcessed = true;
                                    }
                                }
                            }
                        }

                        // फ़ैलबैक: अगर वैल्यू-बेस्ड आइटमाइजेशन न मिले, तो टेबल स्ट्रक्चर स्कैन करें
                        if (!pageProcessed && result.Tables.Count > 0)
                        {
                            foreach (var table in result.Tables)
                            {
                                // The fallback reads only three columns: name, cases and amount.
                                int nameCol = -1, casesCol = -1, amtCol = -1;
                                foreach (var cell in table.Cells)
                                {
                                    if (cell.RowIndex == 0 || cell.Kind == DocumentTableCellKind.ColumnHeader)
                                    {
                                        string upper = cell.Content.ToUpper();
                                        if (upper.Contains("PRODUCT") || upper.Contains("BRAND") || upper.Contains("DESCRIPTION")) nameCol = cell.ColumnIndex;
                                        // Headers containing BOTTLE are excluded, so "QTY BOTTLES"
                                        // is not taken as the cases column while "QTY" or "CASES"
                                        // is.
                                        if ((upper.Contains("QTY") || upper.Contains("CASES")) && !upper.Contains("BOTTLE")) casesCol = cell.ColumnIndex;
                                        if (upper.Contains("AMOUNT") && !upper.Contains("GST")) amtCol = cell.ColumnIndex;
                                    }
                                }

                                // Both a name column and a quantity column are required here,
                                // which is stricter than the single-image parser.
                                if (nameCol != -1 && casesCol != -1)
                                {
                                    for (int row = 1; row < table.RowCount; row++)
                                    {
                                        var item = new BillItem();
                                        bool rowHasData = false;
                                        foreach (var cell in table.Cells)
                                        {
                                            if (cell.RowIndex == row)
                                            {
                                                // Numbers are parsed from comma-stripped, trimmed
                                                // text, while BrandName takes the cell content
                                                // unchanged.
                                                string val = cell.Content.Replace(",", "").Trim();
                                                if (cell.ColumnIndex == nameCol) { item.BrandName = cell.Content; rowHasData = true; }
                                                if (cell.ColumnIndex == casesCol && double.TryParse(val, out double c)) item.QtyCases = c;
                                                if (cell.ColumnIndex == amtCol && double.TryParse(val, out double a)) item.Amount = a;
                                            }
                                        }
                                        // Rows are appended after any items from earlier pages, so
                                        // the final list follows page order.
                                        if (rowHasData && !string.IsNullOrWhiteSpace(item.BrandName)) finalBillData.Items.Add(item);
                                    }
                                    // Only the first qualifying table on each page is used.
                                    break;
                                }
                            }
                        }
                    }
                }
            }
            return finalBillData;
        }
        // साइड-यूनिट या कॉलम लुकअप के लिए सहायक फंक्शन
        private DocumentTableCell GetNextColumnCell(DocumentTable table, int currentRow, int currentColumn)
        {
            // Linear search that returns the first cell exactly one column to the right in the
            // same row, or null when there is none, such as when the label is in the last column.
            foreach (var cell in table.Cells)
            {
                if (cell.RowIndex == currentRow && cell.ColumnIndex == currentColumn + 1)
                {
                    return cell;
                }
            }
            return null;
        }
    }
}
