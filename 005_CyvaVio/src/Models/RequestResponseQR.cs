/*
 * Defines the JSON shapes exchanged with the QR payment endpoints. The request nests the scanned
 * code and a push-notification token in an inner QR object. A generic response wrapper carries
 * transaction data and item lines. ScanConfig is filled by callers so QrScanService can build the
 * request. All types are nested in RequestResponseQR and used elsewhere through a static using.
 */
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;

namespace CyvaVio.Models
{
    public class RequestResponseQR
    {
        // ── Request DTO ────────────────────────────────────────────
        // QA body: { LoginId, Branch, Username, UserMobile, Prefix, QR: { QR, FcmToken } }
        public class QRRequest
        {
            /// <summary>
            /// These Required, StringLength and Phone rules describe the body, but QrScanService
            /// copies values from ScanConfig and serializes without running them.
            /// </summary>
            [Required(ErrorMessage = "LoginId is required")]
            public string LoginId { get; set; }

            public string Branch { get; set; }

            public string Prefix { get; set; }

            [Required(ErrorMessage = "QR object is required")]
            public QrWithFcm QR { get; set; }

            public string Username { get; set; }

            [Phone(ErrorMessage = "Invalid mobile number")]
            public string UserMobile { get; set; }
        }

        // Nested QR object: matches QA body's inner "QR": { "QR": "vcn", "FcmToken": "..." }
        public class QrWithFcm
        {
            /// <summary>
            /// Both limits are inclusive: a 100-character code passes and 101 fails, while an empty
            /// string fails Required as well as MinimumLength.
            /// </summary>
            [Required(ErrorMessage = "QR code is required")]
            [StringLength(100, MinimumLength = 1, ErrorMessage = "QR code must be between 1 and 100 characters")]
            public string QR { get; set; }

            /// <summary>
            /// Not Required, so a null token passes; only a length over 500 fails.
            /// </summary>
            [StringLength(500, ErrorMessage = "FCM token is too long")]
            public string FcmToken { get; set; }
        }

        // ── Response Data ──────────────────────────────────────────
        public class QRResponse
        {
            public List<ItemData> Items { get; set; }
            public string UNID { get; set; }
            public string CustName { get; set; }
            public string CustMobile { get; set; }
            public string TranVcn { get; set; }
            /// <summary>
            /// Date and amount stay as the backend's text; nothing here parses them.
            /// </summary>
            public string TranDate { get; set; }
            public string TranAmount { get; set; }
            public string Otp { get; set; }
        }

        // ── Per-item details ───────────────────────────────────────
        public class ItemData
        {
            public string ProductName { get; set; }
            public int Qty { get; set; }
            public string Size { get; set; }
            public decimal MRP { get; set; }
            public decimal Discount { get; set; }
        }

        // ── Custom API response wrapper ────────────────────────────
        public class QRApiResponse<T>
        {
            public bool Success { get; set; }
            public string Message { get; set; }
            public T Data { get; set; }

            // Fields added by backend (optional — won't break existing deserialization)
            public bool? NotificationSent { get; set; }
            public DatabaseInfo DatabaseInfo { get; set; }
        }

        public class DatabaseInfo
        {
            public string Server { get; set; }
            public string Database { get; set; }
            public string AuthenticationMode { get; set; }
            /// <summary>
            /// Nullable, so an absent expiry deserializes to null; IsExpired is separate and stays
            /// false when absent.
            /// </summary>
            public DateTime? ExpiryDate { get; set; }
            public bool IsExpired { get; set; }
        }

        /// <summary>
        /// Holds the endpoint base and every request field; the service methods read it and never
        /// change it.
        /// </summary>
        public class ScanConfig
        {
            // QR payment mode API URL (separate from the main ERP API)
            public string ApiBaseUrl { get; set; } = "https://erp-api.example/ApisNew/api";

            public string LoginId { get; set; }
            public string Branch { get; set; }
            public string Username { get; set; }
            public string UserMobile { get; set; }
            public string Prefix { get; set; }
            public string Qr { get; set; }
            public string FcmToken { get; set; }
        }

        public class ScannedJsonFormat
        {
            /// <summary>
            /// Each attribute binds a property to a one-letter key, so "A" and "a" in the same JSON
            /// fill different properties.
            /// </summary>
            [JsonProperty("A")]
            public string PropUpperA { get; set; }

            [JsonProperty("B")]
            public string PropUpperB { get; set; }

            [JsonProperty("a")]
            public string PropLowerA { get; set; }

            [JsonProperty("b")]
            public string PropLowerB { get; set; }
        }
    }
}
