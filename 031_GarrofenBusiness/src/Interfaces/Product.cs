/*
 * Plain product record: name, description, decimal price, and an Amount kept as text.
 */
namespace Garrofen.Business.Interfaces
{
    public class Product
    {
        public string Name { get; set; }
        public string Description { get; set; }
        public decimal Price { get; set; }
        public string Amount { get; set; }
    }
}
