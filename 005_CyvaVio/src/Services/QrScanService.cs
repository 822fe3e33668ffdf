/*
 * Sends QR scan operations to a payment API: processing a scan, updating its status and cancelling
 * it. Each method checks the ScanConfig, copies its fields into a QRRequest, posts it as UTF-8
 * JSON to a path under config.ApiBaseUrl and deserializes the reply into
 * QRApiResponse<QRResponse>. All instances share one static HttpClient, so their calls reuse its
 * connections. Failures inside the request are rethrown as a generic Exception with the original
 * as InnerException.
 */
using Newtonsoft.Json;
using System;
using System.Net.Http;
using System.Text;
using System.Threading.Tasks;
using static CyvaVio.Models.RequestResponseQR;

namespace CyvaVio.Services
{
    public class QrScanService
    {
        // Use a static HttpClient to reuse connections (performance best practice).
        private static readonly HttpClient _httpClient = new HttpClient();

        /// <summary>
        /// Process QR scan — validate payment.
        /// QA: Body { LoginId, Branch, QR: { QR: "customervcn", FcmToken } }
        /// </summary>
        public async Task<QRApiResponse<QRResponse>> ProcessScanAsync(ScanConfig config)
        {
            // Both checks run before any network work; LoginId is rejected only when null or
            // empty, while Qr is also rejected when it is whitespace, such as "  ".
            if (config == null || string.IsNullOrEmpty(config.LoginId))
                throw new ArgumentException("Configuration is missing or LoginId is empty.");

            // Ensure config.Qr is not null or empty
            if (string.IsNullOrWhiteSpace(config.Qr))
                throw new ArgumentException("Scanned barcode cannot be empty.");

            // QA body: LoginId, Branch, QR: { QR: "vcn", FcmToken }
            var requestObject = new QRRequest
            {
                LoginId = config.LoginId,
                Branch = config.Branch,
                Username = config.Username,
                UserMobile = config.UserMobile,
                Prefix = config.Prefix,
                QR = new QrWithFcm
                {
                    QR = config.Qr,
                    FcmToken = config.FcmToken
                }
            };

            // Prefix is taken from config here, unlike the other two methods, which send a fixed
            // value.
            var json = Newtonsoft.Json.JsonConvert.SerializeObject(requestObject);
            var content = new StringContent(json, Encoding.UTF8, "application/json");

            try
            {
                // No status-code check follows, so an error response's JSON body is still
                // deserialized and returned, with Success left false if it lacks that field; a
                // non-JSON body throws inside the try and is wrapped.
                var response = await _httpClient.PostAsync($"{config.ApiBaseUrl}/QR/process", content);
                var responseString = await response.Content.ReadAsStringAsync();

                return Newtonsoft.Json.JsonConvert
                    .DeserializeObject<QRApiResponse<QRResponse>>(responseString);
            }
            catch (Exception ex)
            {
                // Wrapping keeps the cause as InnerException, so network, cancellation and
                // deserialization errors all reach the caller as a plain Exception.
                throw new Exception($"API Call Failed: {ex.Message}", ex);
            }
        }

        /// <summary>
        /// Update QR payment status.
        /// </summary>
        public async Task<QRApiResponse<QRResponse>> UpdateQrStatusAsync(ScanConfig config)
        {
            if (config == null || string.IsNullOrEmpty(config.LoginId))
                throw new ArgumentException("Configuration is missing or LoginId is empty.");

            if (string.IsNullOrWhiteSpace(config.Qr))
                throw new ArgumentException("Scanned barcode cannot be empty.");

            // Prefix is fixed here, so config.Prefix has no effect on this call.
            var requestObject = new QRRequest
            {
                LoginId = config.LoginId,
                Branch = config.Branch,
                Username = config.Username,
                UserMobile = config.UserMobile,
                Prefix = "renrelix",
                QR = new QrWithFcm
                {
                    QR = config.Qr,
                    FcmToken = config.FcmToken
                }
            };

            var json = Newtonsoft.Json.JsonConvert.SerializeObject(requestObject);
            var content = new StringContent(json, Encoding.UTF8, "application/json");

            try
            {
                var response = await _httpClient.PostAsync($"{config.ApiBaseUrl}/QR/update-status", content);
                var responseString = await response.Content.ReadAsStringAsync();

                // This is thrown inside the try, so the catch wraps it again: a 404 reaches the
                // caller as "API Call Failed: HTTP Error NotFound: <body>".
                if (!response.IsSuccessStatusCode)
                    throw new Exception($"HTTP Error {response.StatusCode}: {responseString}");

                return Newtonsoft.Json.JsonConvert
                    .DeserializeObject<QRApiResponse<QRResponse>>(responseString);
            }
            catch (Exception ex)
            {
                throw new Exception($"API Call Failed: {ex.Message}", ex);
            }
        }

        /// <summary>
        /// Cancel QR scan.
        /// </summary>
        public async Task<QRApiResponse<QRResponse>> CancelQrScanAsync(ScanConfig config)
        {
            if (config == null || string.IsNullOrEmpty(config.LoginId))
                throw new ArgumentException("Configuration is missing or LoginId is empty.");

            if (string.IsNullOrWhiteSpace(config.Qr))
                throw new ArgumentException("Scanned barcode cannot be empty.");

            // Same request shape and fixed Prefix as UpdateQrStatusAsync; only the posted path
            // differs.
            var requestObject = new QRRequest
            {
                LoginId = config.LoginId,
                Branch = config.Branch,
                Username = config.Username,
                UserMobile = config.UserMobile,
                Prefix = "renrelix",
                QR = new QrWithFcm
                {
                    QR = config.Qr,
                    FcmToken = config.FcmToken
                }
            };

            var json = Newtonsoft.Json.JsonConvert.SerializeObject(requestObject);
            var content = new StringContent(json, Encoding.UTF8, "application/json");

            try
            {
                var response = await _httpClient.PostAsync($"{config.ApiBaseUrl}/QR/cancel-scan", content);
                var responseString = await response.Content.ReadAsStringAsync();

                // A non-success status becomes an exception here, so an error body is never
                // returned as data.
                if (!response.IsSuccessStatusCode)
                    throw new Exception($"HTTP Error {response.StatusCode}: {responseString}");

                return Newtonsoft.Json.JsonConvert
                    .DeserializeObject<QRApiResponse<QRResponse>>(responseString);
            }
            catch (Exception ex)
            {
                throw new Exception($"API Call Failed: {ex.Message}", ex);
            }
        }
    }
}
