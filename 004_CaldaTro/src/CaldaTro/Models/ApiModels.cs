/*
 * Plain data classes that Newtonsoft.Json serializes into the JSON sent by ApiManager.
 * UpdateMainfileChallanJson_Request is the root: it holds an EKyc block, a net total, a CustInfo
 * block with a Payment and its PayMode list, and a list of ItemsDetail lines. Each JsonProperty
 * string sets the exact key the server receives. Renaming a C# property therefore changes nothing
 * on the wire, but editing an attribute string does.
 */
using System.Collections.Generic;
using Newtonsoft.Json;

namespace CaldaTro.Models
{
    /// <summary>
    /// This class has no members of its own and only groups the models. Callers name them as
    /// ApiModels.X, so moving a class out of it changes every one of those references.
    /// </summary>
    public class ApiModels
    {
        public class UpdateMainfileChallanJson_Request
        {
            [JsonProperty("eKyc")]
            public EKyc EKyc { get; set; }

            /// <summary>
            /// Totals, quantities, rates and amounts here and below are strings, so they are sent
            /// as JSON strings such as "1250.00" and not as numbers. Their format is exactly what
            /// the caller puts in.
            /// </summary>
            [JsonProperty("netTotal")]
            public string NetTotal { get; set; }

            [JsonProperty("custInfo")]
            public CustInfo CustInfo { get; set; }

            [JsonProperty("itemsDetail")]
            public List<ItemsDetail> ItemsDetail { get; set; }
        }

        /// <summary>
        /// With Newtonsoft's default settings, a property left unset is still written, with the
        /// value null, so the server sees every key of this block on every request.
        /// </summary>
        public class EKyc
        {
            [JsonProperty("A")] public string A { get; set; }
            [JsonProperty("B")] public string B { get; set; }
            [JsonProperty("C")] public string C { get; set; }
            [JsonProperty("D")] public string D { get; set; }
            [JsonProperty("E")] public string E { get; set; }
            [JsonProperty("userId")] public string UserId { get; set; }
            [JsonProperty("userType")] public string UserType { get; set; }
            [JsonProperty("F")] public string F { get; set; }
            /// <summary>
            /// dType and dtype are two separate keys that differ only in case. Each comes from its
            /// own property, and both are written on every serialization.
            /// </summary>
            [JsonProperty("dType")] public string DType { get; set; }
            [JsonProperty("dtype")] public string DtypeSmall { get; set; }
            [JsonProperty("username")] public string Username { get; set; }
            [JsonProperty("appInstanceId")] public string AppInstanceId { get; set; }
            [JsonProperty("usermobile")] public string Usermobile { get; set; }
            [JsonProperty("mainName")] public string MainName { get; set; }
            [JsonProperty("ltype")] public string Ltype { get; set; }
        }

        public class CustInfo
        {
            /// <summary>
            /// This and IsChallan are bools and cannot be null, so if the caller never sets them
            /// they are sent as false.
            /// </summary>
            [JsonProperty("isBachat")] public bool IsBachat { get; set; }
            [JsonProperty("cardNo")]  public string CardNo { get; set; }
            [JsonProperty("custName")] public string CustName { get; set; }
            [JsonProperty("custMobile")] public string CustMobile { get; set; }
            [JsonProperty("custAdd")] public string CustAdd { get; set; }
            [JsonProperty("eDate")] public string EDate { get; set; }
            [JsonProperty("eOrder")] public string EOrder { get; set; }
            [JsonProperty("eScanCode")] public string EScanCode { get; set; }
            [JsonProperty("eCustId")] public string ECustId { get; set; }
            [JsonProperty("salManId")] public string SalManId { get; set; }
            [JsonProperty("ledId")] public string LedId { get; set; }
            /// <summary>
            /// The nested Payment block is where the list of PayMode entries lives, each carrying
            /// its own ledger name and amount string.
            /// </summary>
            [JsonProperty("payment")] public Payment Payment { get; set; }
            [JsonProperty("sType")] public string SType { get; set; }
            [JsonProperty("store")] public string Store { get; set; }
            [JsonProperty("storeTo")] public string StoreTo { get; set; }
            [JsonProperty("orderno")] public string Orderno { get; set; }
            [JsonProperty("isChallan")] public bool IsChallan { get; set; }
            [JsonProperty("sMode")] public string SMode { get; set; }
            [JsonProperty("remark")] public string Remark { get; set; }
        }

        public class Payment
        {
            [JsonProperty("partyCode")] public string PartyCode { get; set; }
            [JsonProperty("payMode")] public List<PayMode> PayMode { get; set; }
        }

        public class PayMode
        {
            [JsonProperty("id")] public string Id { get; set; }
            [JsonProperty("ordNo")] public string OrdNo { get; set; }
            [JsonProperty("ledgerName")] public string LedgerName { get; set; }
            [JsonProperty("amount")] public string Amount { get; set; }
        }

        public class ItemsDetail
        {
            /// <summary>
            /// SrNo is the only integer field in the models, so if it is left unset it is sent as 0
            /// and not null.
            /// </summary>
            [JsonProperty("srNo")] public int SrNo { get; set; }
            [JsonProperty("id")] public string Id { get; set; }
            [JsonProperty("qty")] public string Qty { get; set; }
            [JsonProperty("freeQty")] public string FreeQty { get; set; }
            [JsonProperty("rate")] public string Rate { get; set; }
            [JsonProperty("narration")] public string Narration { get; set; }
            [JsonProperty("cost")] public string Cost { get; set; }
            [JsonProperty("box")] public string Box { get; set; }
            [JsonProperty("enterAmount")] public string EnterAmount { get; set; }
            [JsonProperty("enterStatus")] public string EnterStatus { get; set; }
            [JsonProperty("itemRemark")] public string ItemRemark { get; set; }
            [JsonProperty("conversion")] public string Conversion { get; set; }
            [JsonProperty("size")] public string Size { get; set; }
            [JsonProperty("disc")] public string Disc { get; set; }
        }
    }
}
