/*
 * A BindingList that raises BeforeDelete with the item while it is still in the list, before each
 * RemoveItem call removes it.
 */
namespace Garrofen.Data
{
    using System;
    using System.ComponentModel;

    public class GarrofenList<T> : BindingList<T>
    {
        public event EventHandler<BeforeDeleteEventArgs<T>> BeforeDelete;

        protected override void RemoveItem(int index)
        {
            if (BeforeDelete != null)
            {
                BeforeDelete(this, new BeforeDeleteEventArgs<T>(this[index]));
            }

            base.RemoveItem(index);
        }
    }
}
