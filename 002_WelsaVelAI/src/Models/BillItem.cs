/*
 * Plain data holder for one invoice line item. The invoice parsers fill it, and any value they
 * could not read stays null.
 */
namespace WelsaVel.AI.Models
{
    public class BillItem
    {
        public string BrandName { get; set; }
        public string Size { get; set; }
        public double? QtyCases { get; set; }
        public double? QtyBottles { get; set; }
        public double? MRP { get; set; }
        public double? UnitPrice { get; set; }
        public double? Amount { get; set; }
    }
}
