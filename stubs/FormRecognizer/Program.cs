// Stand-in for the Azure Form Recognizer (Document Intelligence) service that 002's
// InvoiceParserService calls through DocumentAnalysisClient: the analyze request
// (POST formrecognizer/documentModels/{model}:analyze) and the polling of its result. It reads the
// picture with Debian's tesseract-ocr (`tesseract FILE stdout tsv`: the words with their boxes) and
// answers what the prebuilt invoice model gives and the parser reads (Bill.cs): the page's text as
// content, the page (its size in pixels), the fields of the labelled lines (VendorName, InvoiceId,
// InvoiceDate, InvoiceTotal, TotalTax), the table under a header row and Items from its rows.
// Content that is no image is refused as the service refuses it.
// Start: mono FormRecognizerStandIn.exe [http://localhost:5080/]
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Net;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace FormRecognizerStandIn
{
    /// <summary>
    /// Runs a blocking HTTP loop that handles one request at a time: an analyze POST whose body
    /// loads as an image is OCR'd and parsed into a Bill at once, and the finished result is kept
    /// in memory under a fresh id; the Operation-Location header points the polling GET at that id,
    /// and any other request gets 404.
    /// </summary>
    public static class Program
    {
        private const string ApiVersion = "2023-07-31";
        private static readonly ConcurrentDictionary<string, JObject> Results = new ConcurrentDictionary<string, JObject>();

        public static void Main(string[] args)
        {
            string prefix = args.Length > 0 ? args[0] : "http://localhost:5080/";
            var listener = new HttpListener();
            listener.Prefixes.Add(prefix);
            listener.Start();
            Console.WriteLine("Form Recognizer stand-in listening on " + prefix);
            while (true)
            {
                HttpListenerContext context = listener.GetContext();
                try
                {
                    Handle(context, prefix);
                }
                catch (Exception ex)
                {
                    Reply(context.Response, 500, Error("InternalServerError", ex.Message));
                }
            }
        }

        private static void Handle(HttpListenerContext context, string prefix)
        {
            HttpListenerRequest request = context.Request;
            string path = request.Url.AbsolutePath;
            const string models = "/formrecognizer/documentModels/";
            // No subscription key is checked here, whereas the real service refuses a request
            // without a valid key.
            if (!path.StartsWith(models, StringComparison.OrdinalIgnoreCase))
            {
                Reply(context.Response, 404, Error("NotFound", "Resource not found."));
                return;
            }
            string rest = path.Substring(models.Length);
            if (request.HttpMethod == "POST" && rest.EndsWith(":analyze", StringComparison.OrdinalIgnoreCase))
            {
                // Any model id is accepted and answered as an invoice; the real service answers
                // 404 for a model it does not know.
                string modelId = rest.Substring(0, rest.Length - ":analyze".Length);
                byte[] body;
                using (var buffer = new MemoryStream())
                {
                    request.InputStream.CopyTo(buffer);
                    body = buffer.ToArray();
                }
                // Only raw image bytes are read, so a JSON body with urlSource or base64Source,
                // which the real service accepts, ends in this 400.
                JObject page = DescribePage(body);
                if (page == null)
                {
                    Reply(context.Response, 400, Error("InvalidRequest", "Invalid request.", "InvalidContent", "The file is corrupted or format is unsupported."));
                    return;
                }
                string resultId = Guid.NewGuid().ToString();
                // The analysis finishes before the 202 is sent, so the first poll already finds
                // succeeded; the real service may answer notStarted or running first.
                Results[resultId] = Succeeded(modelId, page, new Bill(Ocr(body)));
                context.Response.AddHeader("Operation-Location",
                    prefix.TrimEnd('/') + models + modelId + "/analyzeResults/" + resultId + "?api-version=" + ApiVersion);
                context.Response.AddHeader("apim-request-id", resultId);
                Reply(context.Response, 202, null);
                return;
            }
            int resultsAt = rest.IndexOf("/analyzeResults/", StringComparison.OrdinalIgnoreCase);
            if (request.HttpMethod == "GET" && resultsAt > 0)
            {
                string resultId = rest.Substring(resultsAt + "/analyzeResults/".Length);
                if (Results.TryGetValue(resultId, out JObject result))
                {
                    Reply(context.Response, 200, result);
                    return;
                }
            }
            Reply(context.Response, 404, Error("NotFound", "Resource not found."));
        }

        /// <summary>
        /// The page of the image sent, as the service reports it: number, size and unit (the words
        /// are in the answer's content and fields). Null when the content is no image.
        /// </summary>
        private static JObject DescribePage(byte[] content)
        {
            try
            {
                using (var stream = new MemoryStream(content))
                using (Image image = Image.FromStream(stream))
                {
                    return new JObject
                    {
                        ["pageNumber"] = 1,
                        ["angle"] = 0,
                        ["width"] = image.Width,
                        ["height"] = image.Height,
                        ["unit"] = "pixel",
                        ["words"] = new JArray(),
                        ["lines"] = new JArray()
                    };
                }
            }
            catch (ArgumentException)
            {
                return null;
            }
        }

        /// <summary>The words tesseract finds in the picture: its TSV rows of level 5 (word), whose
        /// columns 7-10 are left, top, width, height and 12 the text.</summary>
        private static string[][] Ocr(byte[] picture)
        {
            string file = Path.GetTempFileName();
            try
            {
                File.WriteAllBytes(file, picture);
                var psi = new ProcessStartInfo("tesseract", "\"" + file + "\" stdout -l eng tsv")
                {
                    UseShellExecute = false,
                    RedirectStandardOutput = true,
                    RedirectStandardError = true
                };
                using (Process tesseract = Process.Start(psi))
                {
                    tesseract.ErrorDataReceived += (s, e) => { };
                    tesseract.BeginErrorReadLine();
                    string tsv = tesseract.StandardOutput.ReadToEnd();
                    tesseract.WaitForExit();
                    if (tesseract.ExitCode != 0) throw new InvalidOperationException("tesseract failed on the picture");
                    var words = new List<string[]>();
                    foreach (string row in tsv.Split('\n'))
                    {
                        string[] cols = row.TrimEnd('\r').Split('\t');
                        if (cols.Length >= 12 && cols[0] == "5" && cols[11].Trim().Length > 0) words.Add(cols);
                    }
                    return words.ToArray();
                }
            }
            finally
            {
                File.Delete(file);
            }
        }

        private static JObject Succeeded(string modelId, JObject page, Bill bill)
        {
            string now = DateTime.UtcNow.ToString("yyyy-MM-ddTHH:mm:ssZ");
            JArray whole = Bill.Spans(0, bill.Content.Length);
            page["spans"] = whole;
            return new JObject
            {
                ["status"] = "succeeded",
                ["createdDateTime"] = now,
                ["lastUpdatedDateTime"] = now,
                ["analyzeResult"] = new JObject
                {
                    ["apiVersion"] = ApiVersion,
                    ["modelId"] = modelId,
                    ["stringIndexType"] = "utf16CodeUnit",
                    ["content"] = bill.Content,
                    ["pages"] = new JArray(page),
                    ["paragraphs"] = new JArray(),
                    ["tables"] = bill.Tables,
                    ["keyValuePairs"] = new JArray(),
                    ["styles"] = new JArray(),
                    ["languages"] = new JArray(),
                    ["documents"] = new JArray(new JObject
                    {
                        ["docType"] = "invoice",
                        ["fields"] = bill.Fields,
                        ["spans"] = whole.DeepClone()
                    })
                }
            };
        }

        private static JObject Error(string code, string message, string innerCode = null, string innerMessage = null)
        {
            var error = new JObject { ["code"] = code, ["message"] = message };
            if (innerCode != null)
            {
                error["innererror"] = new JObject { ["code"] = innerCode, ["message"] = innerMessage };
            }
            return new JObject { ["error"] = error };
        }

        private static void Reply(HttpListenerResponse response, int status, JObject body)
        {
            response.StatusCode = status;
            if (body != null)
            {
                byte[] bytes = Encoding.UTF8.GetBytes(body.ToString(Formatting.None));
                response.ContentType = "application/json; charset=utf-8";
                response.ContentLength64 = bytes.Length;
                response.OutputStream.Write(bytes, 0, bytes.Length);
            }
            response.Close();
        }
    }
}
