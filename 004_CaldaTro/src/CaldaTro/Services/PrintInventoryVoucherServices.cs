/*
 * Asks the ERP SOAP service for an inventory voucher print and turns the reply into a list of text
 * lines. The request is serialized to JSON, put in CDATA inside the strs element of a SOAP
 * envelope, and posted. A successful reply goes to ParseInventoryInstructions, which keeps the fld
 * value of each mdoc row in order. Errors never throw: a null request, a failed status, an
 * exception or unreadable XML each come back as a list entry. Those entries sit among ordinary
 * lines, so the caller can only tell them apart by their prefix.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using System.Xml.Linq;
using Newtonsoft.Json;
using CaldaTro.Models;

namespace CaldaTro.Services
{
    public class PrintInventoryVoucherServices
    {
        private static readonly HttpClient _httpClient = new HttpClient();
        private const string ServiceUrl = "https://erp-service.example/apps/apploginser1.asmx";

        public Task<List<string>> PrintInventoryVoucherAsync(PrintInventoryVoucherModel.InventoryPrintRequest data)
        {
            return PostURI(ServiceUrl, data);
        }

        /// <summary>
        /// The same request posted to the given service address (003's bill print passes
        /// ServerAPI &amp; "PrintInventoryVoucher/PrintPurchaseVoucher"); the answer reads as for
        /// PrintInventoryVoucherAsync.
        /// </summary>
        public async Task<List<string>> PostURI(string url, PrintInventoryVoucherModel.InventoryPrintRequest data)
        {
            var errorList = new List<string>();
            // A null request returns this one-entry list before any JSON is built or anything is
            // sent.
            if (data == null) { errorList.Add("Error: Data object is null"); return errorList; }

            try
            {
                string jsonString = JsonConvert.SerializeObject(data);

                // SOAP Envelope template
                string soapEnvelope = $@"<?xml version=""1.0"" encoding=""utf-8""?>
                <soap:Envelope xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" 
                               xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" 
                               xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"">
                  <soap:Body>
                    <PrintInventoryVoucherJson xmlns=""https://erp-service.example/"">
                      <strs><![CDATA[{jsonString}]]></strs>
                    </PrintInventoryVoucherJson>
                  </soap:Body>
                </soap:Envelope>";

                var request = new HttpRequestMessage(HttpMethod.Post, url);
                request.Headers.Add("SOAPAction", "\"https://erp-service.example/PrintInventoryVoucherJson\"");
                request.Content = new StringContent(soapEnvelope, Encoding.UTF8, "text/xml");

                using (var response = await _httpClient.SendAsync(request))
                {
                    string responseString = await response.Content.ReadAsStringAsync();

                    if (response.IsSuccessStatusCode)
                    {
                        // We return the processed instructions directly from the parser
                        return ParseInventoryInstructions(responseString);
                    }

                    // Only the status code reaches the caller here; the response body is dropped.
                    errorList.Add($"Server Error ({response.StatusCode})");
                    return errorList;
                }
            }
            catch (Exception ex)
            {
                errorList.Add("Library Error: " + ex.Message);
                return errorList;
            }
        }

        public List<string> ParseInventoryInstructions(string soapResponse)
        {
            var instructions = new List<string>();
            try
            {
                // Load the SOAP string into an XML document
                XDocument doc = XDocument.Parse(soapResponse);

                // Find all <mdoc> blocks at any depth, by local name (this skips the Namespace prefix issue)
                var mdocElements = doc.Descendants().Where(x => x.Name.LocalName == "mdoc");

                foreach (var mdoc in mdocElements)
                {
                    // Search for <fld> and <fldhead> within this specific <mdoc>
                    var fldValue = mdoc.Elements().FirstOrDefault(x => x.Name.LocalName == "fld")?.Value;
                    var fldHeadValue = mdoc.Elements().FirstOrDefault(x => x.Name.LocalName == "fldhead")?.Value;

                    // Take three rows: (fld "Header", fldhead "H"), (fld "-"), and (fld "Total",
                    // fldhead "End"). They yield only ["Header"]. A row with no fldhead is kept,
                    // since null is not "End", and an "End" row is skipped without stopping the
                    // loop.
                    if (!string.IsNullOrEmpty(fldValue) && fldValue != "-" && fldHeadValue != "End")
                    {
                        instructions.Add(fldValue);
                    }
                }
            }
            catch (Exception ex)
            {
                // XDocument.Parse throws on text that is not XML, such as an HTML error page,
                // before any line is added. The list then holds only this message.
                instructions.Add("Parsing Error: " + ex.Message);
            }
            return instructions;
        }
    }
}
