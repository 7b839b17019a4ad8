/*
 * Carries the item that GarrofenList is about to remove, passed to its BeforeDelete handlers.
 */
namespace Garrofen.Data
{
    using System;

    public class BeforeDeleteEventArgs<T> : EventArgs
    {
        public BeforeDeleteEventArgs(T deletedItem)
        {
            this.DeletedItem = deletedItem;
        }

        public T DeletedItem { get; set; }
    }
}
