/*
 * Two kinds of models for inventory voucher printing. One is an XmlSerializer shape for a
 * NewDataSet answer made of repeated mdoc rows. The other is the Newtonsoft.Json request that
 * PrintInventoryVoucherServices embeds in its SOAP envelope; that request carries a single
 * InventoryEKyc block.
 */
using System.Collections.Generic;
using System.Xml.Serialization;
using Newtonsoft.Json;

namespace CaldaTro.Models
{
    public class PrintInventoryVoucherModel
    {
        /// <summary>
        /// XmlSerializer maps each mdoc child of a NewDataSet root to one MDocRow, in document
        /// order.
        /// </summary>
        [XmlRoot("NewDataSet")]
        public class InventoryResponseDataSet
        {
            [XmlElement("mdoc")]
            public List<MDocRow> Rows { get; set; }
        }

        /// <summary>
        /// Every column is read as plain text; no field is turned into a number.
        /// </summary>
        public class MDocRow
        {
            [XmlElement("srno")]
            public string SrNo { get; set; }

            [XmlElement("fld")]
            public string Fld { get; set; }

            [XmlElement("fldhead")]
            public string FldHead { get; set; }

            [XmlElement("temp")]
            public string Temp { get; set; }
        }
        public class InventoryPrintRequest
        {
            [JsonProperty("eKyc")]
            public InventoryEKyc EKyc { get; set; }
        }

        /// <summary>
        /// These are the same keys as ApiModels.EKyc plus unid, voucher and isreverse. IsReverse is
        /// a bool, so it is sent as false when it is not set.
        /// </summary>
        public class InventoryEKyc
        {
            [JsonProperty("A")] public string A { get; set; }
            [JsonProperty("B")] public string B { get; set; }
            [JsonProperty("C")] public string C { get; set; }
            [JsonProperty("D")] public string D { get; set; }
            [JsonProperty("E")] public string E { get; set; }
            [JsonProperty("userId")] public string UserId { get; set; }
            [JsonProperty("userType")] public string UserType { get; set; }
            [JsonProperty("F")] public string F { get; set; }
            [JsonProperty("dType")] public string DType { get; set; }
            [JsonProperty("dtype")] public string DtypeSmall { get; set; }
            [JsonProperty("username")] public string Username { get; set; }
            [JsonProperty("appInstanceId")] public string AppInstanceId { get; set; }
            [JsonProperty("usermobile")] public string Usermobile { get; set; }
            [JsonProperty("mainName")] public string MainName { get; set; }
            [JsonProperty("ltype")] public string Ltype { get; set; }
            [JsonProperty("unid")] public string Unid { get; set; }
            [JsonProperty("voucher")] public string Voucher { get; set; }
            [JsonProperty("isreverse")] public bool IsReverse { get; set; }
        }
    }
}
