/*
 * Sends an UpdateMainfileChallanJson_Request to the ERP SOAP service and hands back one string.
 * The request is serialized to JSON and wrapped in CDATA inside a SOAP 1.1 envelope. It is then
 * posted with a SOAPAction header, and the text of the result element is cut out of the reply.
 * Failures do not throw: they come back as strings that start with "Server Error" or "Library
 * Error".
 */
using System;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using Newtonsoft.Json;
using CaldaTro.Models;

namespace CaldaTro.Services
{
    public class ApiManager
    {
        /// <summary>
        /// One static client is shared by every ApiManager instance and by every call.
        /// </summary>
        private static readonly HttpClient _httpClient = new HttpClient();
        private const string ServiceUrl = "https://erp-service.example/apps/apploginser1.asmx";

        public Task<string> UpdateMainfile_ChallanJsonAsync(ApiModels.UpdateMainfileChallanJson_Request data)
        {
            return PostURI(ServiceUrl, data);
        }

        /// <summary>
        /// The same request posted to the given service address (003's POS upload passes
        /// ServerAPI &amp; "POS/UploadPosSale"); the answer reads as for UpdateMainfile_ChallanJsonAsync.
        /// </summary>
        public async Task<string> PostURI(string url, ApiModels.UpdateMainfileChallanJson_Request data)
        {
            try
            {
                string jsonString = JsonConvert.SerializeObject(data);
                string soapEnvelope = $@"<?xml version=""1.0"" encoding=""utf-8""?>
                <soap:Envelope xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" 
                               xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" 
                               xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"">
                  <soap:Body>
                    <UpdateMainFile_ChallanJson xmlns=""https://erp-service.example/"">
                      <myJson><![CDATA[{jsonString}]]></myJson>
                    </UpdateMainFile_ChallanJson>
                  </soap:Body>
                </soap:Envelope>";

                using (var request = new HttpRequestMessage(HttpMethod.Post, url))
                {
                    // The action value keeps its own double quotes, in SOAP 1.1 form, and it names
                    // the same operation as the body element.
                    request.Headers.Add("SOAPAction", "\"https://erp-service.example/UpdateMainFile_ChallanJson\"");
                    request.Content = new StringContent(soapEnvelope, Encoding.UTF8, "text/xml");

                    var response = await _httpClient.SendAsync(request);
                    string responseString = await response.Content.ReadAsStringAsync();

                    if (response.IsSuccessStatusCode)
                    {
                        // Simple Tag Extraction
                        return ExtractResult(responseString, "UpdateMainFile_ChallanJsonResult");
                    }

                    // The raw response body is appended to this message so the caller can see what
                    // the server sent.
                    return $"Server Error ({response.StatusCode}): {responseString}";
                }
            }
            catch (Exception ex)
            {
                return $"Library Error: {ex.Message}";
            }
        }

        /// <summary>
        /// This is a plain text search, not XML parsing, so the tag must appear exactly as
        /// &lt;name&gt;, with no prefix or attributes. For a reply holding
        /// &lt;UpdateMainFile_ChallanJsonResult&gt;OK&lt;/UpdateMainFile_ChallanJsonResult&gt;,
        /// start moves past the opening tag and the substring is "OK". Entities such as &amp;amp;
        /// stay escaped.
        /// </summary>
        private string ExtractResult(string soapResponse, string tagName)
        {
            try
            {
                string startTag = $"<{tagName}>";
                string endTag = $"</{tagName}>";
                int start = soapResponse.IndexOf(startTag);
                // If the result tag is missing or self-closing, the whole reply is returned, which
                // looks the same to the caller as a result.
                if (start == -1) return soapResponse; // Return raw if tag not found

                start += startTag.Length;
                int end = soapResponse.IndexOf(endTag, start);
                if (end == -1) return soapResponse;

                return soapResponse.Substring(start, end - start);
            }
            catch { return soapResponse; }
        }
    }
}
