/*
 * Plain data holders: an accounting group with id, name and code, and a category paired with a
 * value.
 */
using System;

namespace Garrofen.Lightspeed
{
    public class AccountingGroup
    {
        public int accountingGroupId { get; set; }
        public String name { get; set; }
        public String code { get; set; }
    }

    public class Category
    {
        public String category { get; set; }
        public String value { get; set; }
    }
}
