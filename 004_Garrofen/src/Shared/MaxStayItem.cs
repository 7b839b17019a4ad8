/*
 * Plain settable data holding a MaxStay value for one Date and RoomId, with no logic.
 */
using System;

namespace Garrofen.Shared
{
    public class MaxStayItem
    {
        public DateTime Date
        {
            get;
            set;
        }
        public int MaxStay
        {
            get;
            set;
        }
        public string RoomId
        {
            get;
            set;
        }

    }
}
