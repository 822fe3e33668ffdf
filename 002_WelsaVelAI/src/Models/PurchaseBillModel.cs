using System;
using System.Collections.Generic;

namespace WelsaVel.AI.Models
{
    /// <summary>
    /// A scanned purchase bill as InvoiceParserService reads it: the header fields, the totals,
    /// the IML figures read from the bill's cells, and the item rows. A value the scan did not
    /// find stays null; Items starts empty.
    /// </summary>
    public class PurchaseBillModel
    {
        public string VendorName { get; set; }
        public string InvoiceNumber { get; set; }
        public DateTime? InvoiceDate { get; set; }
        public double? TotalAmount { get; set; }
        public double? TotalTax { get; set; }
        public double? GuaranteeFulfilled { get; set; }
        public double? ValueOfITP { get; set; }
        public List<BillItem> Items { get; set; } = new List<BillItem>();
    }
}
